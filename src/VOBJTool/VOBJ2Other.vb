' Converts a ClsVOBJ model into Wavefront OBJ text with a companion MTL material file, or into RWX
' text, and passes the result to WriteFile. Generate first copies the model's palette into
' aColorMap, which getColor searches by ID. For OBJ, each polygon's colour and alpha become a
' material number through AddOSDMAlphaColor, QuickSort orders the polygons by that number, and one
' group is written per material. The material table, its count and OutMessage live on the
' instance, and Generate does not reset them, so repeated calls keep adding to them. Option
' Compare Text makes the format names match regardless of case.
Option Compare Text

Imports System.IO
Imports SourceLibrary.VOBJ

Namespace VOBJTool
Public Class VOBJ2Other

    ''' <summary>
    ''' Table of distinct RGB plus alpha combinations. The index of an entry is the OBJ material
    ''' number written as "matN".
    ''' </summary>
    Private AOSDMColors() As ColorAlphaOSDM
    ''' <summary>
    ''' Number of used entries in AOSDMColors. It is also the index the next new combination will
    ''' take.
    ''' </summary>
    Private iNumAlphaCols As Integer
    Private CColorNumber As Integer
    ''' <summary>
    ''' Palette copy laid out as 4 rows by N colours: row 0 is the colour ID and rows 1 to 3 are R,
    ''' G and B. The constructor sets it to Nothing, and Generate re-dimensions it before any
    ''' lookup.
    ''' </summary>
    Private aColorMap(,) As Integer = New Integer(3, 0) {}
    ''' <summary>
    ''' Accumulates result and error text across calls, with lines separated by &lt;br&gt; and CRLF.
    ''' </summary>
    Public OutMessage As String = ""

    ''' <summary>
    ''' Releases both arrays. The colour table is allocated only in the constructor, so the instance
    ''' has no table afterwards.
    ''' </summary>
    Public Sub Terminate()
        'Clear memory
        AOSDMColors = Nothing
        aColorMap = Nothing

    End Sub
    ''' <summary>
    ''' Preallocates 10001 empty colour entries, indices 0 to 10000, so AddOSDMAlphaColor can fill
    ''' slots without resizing.
    ''' </summary>
    Public Sub New()
        aColorMap = Nothing
        iNumAlphaCols = 0

        ReDim AOSDMColors(10000)
        For i As Integer = 0 To 10000
            AOSDMColors(i) = New ColorAlphaOSDM
        Next


    End Sub
    ''' <summary>
    ''' Builds the whole output as one string in mData (and mMatData for OBJ), then writes it. Any
    ''' format other than obj or rwx leaves mData empty, and WriteFile is still called with it.
    ''' </summary>
    Public Function Generate(ByRef oV As ClsVOBJ, ByVal sFmt As String, ByVal strPath As String)

        'Generate each item based on sFmt
        Dim mData As String, mMatData As String
        Dim sMtlPath As String
        Dim i As Integer
        Dim PolyList(6, 0) As Integer
        ' With ColorCount 0 this gives an empty second dimension, and getColor's loop then never
        ' runs.
        ReDim aColorMap(3, oV.ColorCount - 1)
        For i = 0 To oV.ColorCount - 1
            aColorMap(0, i) = oV.ColorIndex(i).ID
            aColorMap(1, i) = oV.ColorIndex(i).R
            aColorMap(2, i) = oV.ColorIndex(i).G
            aColorMap(3, i) = oV.ColorIndex(i).B

        Next
        mData = ""
        mMatData = ""
        Select Case sFmt
            Case "obj"
                Dim sMtlFile As String = Path.GetFileNameWithoutExtension(strPath) & ".mtl"
                sMtlPath = Path.Combine(Path.GetDirectoryName(strPath), sMtlFile)

                mData = mData & "#Produced by VOBJ Tool by Sam/XYZ" & vbCrLf
                mData = mData & "mtllib " & sMtlFile & vbCrLf
                mData = mData & "o " & oV.Name & vbCrLf
                mData = mData & "#" & oV.PointCount & " vertices, " & oV.PolyCount & " faces" & vbCrLf
                For i = 0 To oV.PointCount - 1
                    mData = mData & "v " & oV.PointIndex(i).X & " " & oV.PointIndex(i).y & " " & oV.PointIndex(i).z & vbCrLf

                    ' Yields to the message loop so the UI stays responsive while long models are
                    ' converted.
                    My.Application.DoEvents()

                Next
                ' Each column holds one polygon: rows 0 to 3 are vertex indices, row 4 is the
                ' colour ID, row 5 is the alpha, and row 6 is the material number used as the sort
                ' key.
                ReDim PolyList(6, oV.PolyCount - 1)
                For i = 0 To oV.PolyCount - 1
                    PolyList(0, i) = oV.PolygonIndex(i).P1
                    PolyList(1, i) = oV.PolygonIndex(i).P2
                    PolyList(2, i) = oV.PolygonIndex(i).P3
                    PolyList(3, i) = oV.PolygonIndex(i).P4
                    PolyList(4, i) = oV.PolygonIndex(i).Color
                    PolyList(5, i) = oV.PolygonIndex(i).Alpha
                    ' Polygons whose colours have the same RGB and the same alpha share a material
                    ' number even if their colour IDs differ.
                    PolyList(6, i) = AddOSDMAlphaColor(PolyList(4, i), PolyList(5, i))
                    My.Application.DoEvents()
                Next
                'order by color
                'mData gets populated with object name and data
                If oV.PolyCount > 0 Then QuickSort(PolyList, 0, oV.PolyCount - 1, 6)
                Dim iCol As Integer = -1

                For i = 0 To UBound(PolyList, 2)

                    ' iCol starts at -1, below any material index, so the first face always opens
                    ' a group.
                    If iCol <> PolyList(6, i) Then
                        mData = mData & "g " & oV.Name & "_m" & PolyList(6, i) & vbCrLf
                        mData = mData & "usemtl mat" & PolyList(6, i) & vbCrLf
                        iCol = PolyList(6, i)
                    End If

                    ' OBJ indices are 1-based, so stored vertex 0 is written as 1. All four
                    ' corners are always written, so every face is a quad.
                    mData = mData & "f " & PolyList(0, i) + 1 & " " & PolyList(1, i) + 1 & " " & PolyList(2, i) + 1 & " " & PolyList(3, i) + 1 & vbCrLf

                    My.Application.DoEvents()

                Next


                ' Writes every material in the table, including any added by earlier calls on this
                ' instance.
                For i = 0 To iNumAlphaCols - 1

                    mMatData = mMatData & "# Exported from VOBJ Tool by Sam/XYZ" & vbCrLf
                    mMatData = mMatData & "newmtl mat" & i & vbCrLf
                    ' Alpha maps to dissolve in the range 0 to 1. For example, alpha 128 gives
                    ' 128/255 = 0.50196, which rounds to 0.5.
                    mMatData = mMatData & "d " & Math.Round(CDbl(AOSDMColors(i).Alpha) / 255, 2) & vbCrLf
                    mMatData = mMatData & "Ns 1.0" & vbCrLf
                    mMatData = mMatData & "illum 2" & vbCrLf
                    mMatData = mMatData & "Kd " & Math.Round(CDbl(AOSDMColors(i).R) / 255, 2) & " " & Math.Round(CDbl(AOSDMColors(i).G) / 255, 2) & " " & Math.Round(CDbl(AOSDMColors(i).B) / 255, 2) & vbCrLf
                    mMatData = mMatData & "Ka 1.0 1.0 1.0" & vbCrLf
                    mMatData = mMatData & "Ks 1.0 1.0 1.0" & vbCrLf
                    mMatData = mMatData & "Ke 0.0 0.0 0.0" & vbCrLf & vbCrLf

                Next


            Case "rwx"
                mData = mData & "#Produced by VOBJ Tool by Sam/XYZ" & ControlChars.NewLine
                mData = mData & "modelbegin " & vbCrLf
                mData = mData & "clumpbegin " & vbCrLf
                mData = mData & "#Object name " & oV.Name & vbCrLf
                mData = mData & "clumpbegin " & vbCrLf
                mData = mData & "LightSampling Vertex " & vbCrLf

                'Generate mesh data
                For i = 0 To oV.PointCount - 1
                    mData = mData & "Vertex " & oV.PointIndex(i).X & " " & oV.PointIndex(i).y & " " & oV.PointIndex(i).z & vbCrLf
                    My.Application.DoEvents()
                Next

                Dim CurMaterial As String = ""
                Dim NewMaterial As String

                For i = 0 To oV.PolyCount - 1
                    ' The key is the last three digits of the colour and of the alpha. For
                    ' example, colour 7 and alpha 255 give "M007255".
                    NewMaterial = "M" & Right("000" & oV.PolygonIndex(i).Color, 3) & Right("000" & oV.PolygonIndex(i).Alpha, 3)
                    ' Polygons are not sorted here, so a material block is written again whenever
                    ' the key changes from the previous polygon.
                    If NewMaterial <> CurMaterial Then
                        mData = mData & "Surface 0.580000 0.150000 0.150000" & vbCrLf
                        Dim rpColor As Integer = oV.PolygonIndex(i).Color
                        mData = mData & "Color " & Math.Round(CDbl(getColor(rpColor).R) / 255, 2) & " " & Math.Round(CDbl(getColor(rpColor).G) / 255, 2) & " " & Math.Round(CDbl(getColor(rpColor).B) / 255, 2) & vbCrLf
                        mData = mData & "Opacity " & Math.Round(oV.PolygonIndex(i).Alpha / 255, 2) & vbCrLf
                        mData = mData & "Texture Null" & vbCrLf
                        CurMaterial = NewMaterial
                    End If
                    ' RWX vertex indices are 1-based, so stored index 0 becomes 1.
                    mData = mData & "Quad " & oV.PolygonIndex(i).P1 + 1 & " " & oV.PolygonIndex(i).P2 + 1 & " " & oV.PolygonIndex(i).P3 + 1 & " " & oV.PolygonIndex(i).P4 + 1 & vbCrLf
                    My.Application.DoEvents()
                Next

                mData = mData & "clumpend " & vbCrLf
                mData = mData & "clumpend " & vbCrLf
                mData = mData & "modelend " & vbCrLf
        End Select
        Dim retVal() As String
        ReDim retVal(2)
        ' The result array is read as follows: element 1 is the name of the file written, element
        ' 0 is a status where "0" adds no message, and element 2 is the message text.
        retVal = WriteFile(strPath, mData, False)
        If retVal(1) <> "" Then
            OutMessage = OutMessage & "Output Files Generated:<br>" & vbCrLf
            OutMessage = OutMessage & " - " & retVal(1) & "<br>" & vbCrLf
        End If
        If retVal(0) <> "0" Then
            OutMessage = OutMessage & retVal(2) & "<br>" & vbCrLf
        End If
        ' sMtlPath is set only in the obj branch, and this check uses the same case-insensitive
        ' match.
        If sFmt = "obj" Then
            retVal = WriteFile(sMtlPath, mMatData, False)
            If retVal(1) <> "" Then
                OutMessage = OutMessage & "Material File Generated:<br>" & vbCrLf
                OutMessage = OutMessage & " - " & retVal(1) & "<br>" & vbCrLf
            End If
            If retVal(0) <> "0" Then
                OutMessage = OutMessage & retVal(2) & "<br>" & vbCrLf
            End If
        End If
    End Function


    ''' <summary>
    ''' Finds or adds the table entry for a colour ID and alpha pair and returns its index. Matching
    ''' compares the looked-up R, G and B values plus the alpha, not the ID.
    ''' </summary>
    Private Function AddOSDMAlphaColor(ByVal ColID As Integer, ByVal Alpha As Integer)
        Dim bFound As Boolean = False

        ' The search covers indices 0 to iNumAlphaCols, one slot beyond the used entries.
        For i As Integer = 0 To iNumAlphaCols

            If AOSDMColors(i).R = getColor(ColID).R And AOSDMColors(i).G = getColor(ColID).G And AOSDMColors(i).B = getColor(ColID).B And AOSDMColors(i).Alpha = Alpha Then
                bFound = True
                AddOSDMAlphaColor = i
                Exit For
            End If

        Next
        If bFound = False Then
            ' A new combination takes the next free slot, and then the count advances.
            AOSDMColors(iNumAlphaCols).ID = ColID
            AOSDMColors(iNumAlphaCols).R = getColor(ColID).R
            AOSDMColors(iNumAlphaCols).G = getColor(ColID).G
            AOSDMColors(iNumAlphaCols).B = getColor(ColID).B
            AOSDMColors(iNumAlphaCols).Alpha = Alpha
            AddOSDMAlphaColor = iNumAlphaCols
            iNumAlphaCols = iNumAlphaCols + 1
        End If
    End Function

    ''' <summary>
    ''' In-place quicksort of the columns of a two-dimensional array, keyed on row SortField. Every
    ''' swap moves all rows of a column together, so polygon data stays aligned.
    ''' </summary>
    Private Sub QuickSort(ByVal vec As System.Array, ByVal loBound As Integer, ByVal hiBound As Integer, ByVal SortField As Integer)
        ' Array vec() is sorted on return.
        ' loBound is typically 0, is the subscript of the low 
        ' boundary of the array, and hiBound is the subscript of 
        ' the high boundary. In most cases, these are 0 and 
        ' UBound(vec), but the method permits other settings. 

        ' array to hold the pivot value 
        Dim pivot(UBound(vec)) As String
        Dim loSwap, hiSwap As Integer
        Dim i As Integer
        Dim done As Boolean
        Dim tmp As String
        ' initialize variables 
        done = False
        ' loop until the flag is set 
        Do

            ' iff there are only two elements to the subarray... 
            If hiBound - loBound = 1 Then
                ' then swap them if they're out of order 
                If vec(SortField, loBound) > vec(SortField, hiBound) Then
                    For i = 0 To UBound(vec)
                        tmp = vec(i, hiBound)
                        vec(i, hiBound) = vec(i, loBound)
                        vec(i, loBound) = tmp
                    Next i
                End If
            End If
            ' copy the pivot value to a safe place 
            For i = 0 To UBound(vec)
                ' The middle column is used as the pivot, parked at loBound while partitioning,
                ' and copied into pivot.
                pivot(i) = vec(i, Int((loBound + hiBound) / 2))
                vec(i, Int((loBound + hiBound) / 2)) = vec(i, loBound)
                vec(i, loBound) = pivot(i)
            Next i
            ' set the low and high swap pointers to one off the left 
            ' and right ends of the array. 
            loSwap = loBound + 1
            hiSwap = hiBound
            Do
                ' Search the upper and lower subarrays, working towards 
                ' the center, and swapping pairs which are out of order. 
                Do While loSwap < hiSwap AndAlso vec(SortField, loSwap) <= pivot(SortField)
                    loSwap = loSwap + 1
                Loop
                Do While vec(SortField, hiSwap) > pivot(SortField)
                    hiSwap = hiSwap - 1
                Loop
                ' don't swap pointers which have crossed 
                If loSwap < hiSwap Then
                    For i = 0 To UBound(vec)
                        tmp = vec(i, loSwap)
                        vec(i, loSwap) = vec(i, hiSwap)
                        vec(i, hiSwap) = tmp
                    Next i
                End If
            Loop While loSwap < hiSwap
            ' Swap the pivot element back into the center in place of 
            ' whatever element is currently occupying this location. 
            For i = 0 To UBound(vec)
                vec(i, loBound) = vec(i, hiSwap)
                vec(i, hiSwap) = pivot(i)
            Next i
            ' if the loSwap pointer is to the right of the low 
            ' boundary of the current subarray, execute this 
            ' subarray, if needed. 
            If loBound < hiSwap - 1 Then
                If hiSwap + 1 < hiBound Then QuickSort(vec, hiSwap + 1, hiBound, SortField)
                hiBound = hiSwap - 1
            Else
                ' otherwise, if the high swap pointer is to the right 
                ' of one element beyond the high boundary of the 
                ' current subarray, execute this subarray, if needed.
                If hiSwap + 1 < hiBound Then
                    ' The left side has at most one element, so only the right side remains and is
                    ' handled by the loop.
                    loBound = hiSwap + 1
                Else
                    ' indicate the entire array is sorted.
                    done = True
                End If
            End If
        Loop While Not done

    End Sub

    ''' <summary>
    ''' Linear search of aColorMap by ID, comparing both values as strings. If no ID matches, a
    ''' fresh OColor is returned without any fields set.
    ''' </summary>
    Private Function getColor(ByVal ColorID)
        Dim Color As New OColor
        Dim i

        For i = 0 To UBound(aColorMap, 2)
            If CStr(aColorMap(0, i)) = CStr(ColorID) Then
                Color.ID = aColorMap(0, i)
                Color.R = aColorMap(1, i)
                Color.G = aColorMap(2, i)
                Color.B = aColorMap(3, i)
                Exit For
            End If
        Next
        Return Color
    End Function
End Class

''' <summary>
''' Plain holder for one colour plus alpha combination. The fields are untyped, and all start at 0.
''' </summary>
Friend Class ColorAlphaOSDM
    Public ID
    Public R
    Public G
    Public B
    Public Alpha
    Public Sub New()
        ID = 0
        R = 0
        G = 0
        B = 0
        Alpha = 0
    End Sub
End Class
End Namespace
