' Holds the vertex list of one object and keeps its bounding box, per-axis sizes, centring offsets
' and unit direction vectors current as points are added or transformed. Add applies the export
' offset and scale factor, stores the point, then calls Update, which sets the direction vector,
' widens the bounds through CheckMinMax and CalcGeneralProperties, and rounds to Precision. Rotate
' and Scale call Update for every point starting at index 0, which resets the bounds, so the whole
' box is rebuilt. Translate, CenterTheObject and DeleteVector change points without touching the
' bounds. DataDef writes the points as Data lines, and DebugDump renders every field and point as
' a text table.
Option Compare Text

Namespace VOBJTool
Public Class VectorList

    ''' <summary>
    ''' Always sized Count+1 after Add: entries 0..Count-1 are real points and the last slot is a
    ''' blank Vertex that the next Add fills.
    ''' </summary>
    Public Vectors() As Structures.Vertex 'stores the Vectors for this Object
    Public Count As Integer = 0 'total nr of vectors stored
    ''' <summary>
    ''' -1 turns rounding off; any other value is passed to Math.Round as the digit count, so it
    ''' must lie in 0..15 or Math.Round throws.
    ''' </summary>
    Public Precision As Integer = -1 'the number of DEC places after the decimal point
    ''' <summary>
    ''' SF and the Off fields are applied only inside Add, as (value + offset) * SF; e.g. X=1,
    ''' OffX=2, SF=10 stores 30. Points moved later are not offset or rescaled again.
    ''' </summary>
    Public SF As Double = 1 'Scale factor for this Vertlist during export
    ''' <summary>
    ''' Only the value 1 makes DataDef append comments; any other value drops them.
    ''' </summary>
    Public PreserveCmts As Integer = 1 'set to 1 if comments have to be Exportet
    Public OffX As Double = 0 'ExportOffset
    Public OffY As Double = 0 'ExportOffset
    Public OffZ As Double = 0 'ExportOffset
    Public Centerobject As Integer = 0 'Export with centered object
    Public AutoScale As Integer = 0 'Export with automatic Scale factor ?

    'General Coordinate Properties
    Public MaxX As Double
    Public MinX As Double
    Public MaxY As Double
    Public MinY As Double
    Public MaxZ As Double
    Public MinZ As Double
    Public SizeX As Double
    Public SizeY As Double
    Public SizeZ As Double
    ''' <summary>
    ''' Amount to add on each axis to move the box centre to the origin, set by
    ''' CalcGeneralProperties.
    ''' </summary>
    Public CenterOffX As Double
    Public CenterOffY As Double
    Public CenterOffZ As Double
    Public MaxSize As Double
    Public MinSize As Double

    ''' <summary>
    ''' Starts with the single blank slot that the first Add writes into.
    ''' </summary>
    Public Sub New()
        ReDim Vectors(0)
        Vectors(0) = New Structures.Vertex
    End Sub

    Public Sub Terminate()
        'clean up the array
        Erase Vectors
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Comment As String)
        'Adds a Vector to the Array
        Vectors(Count).X = (CDbl(X) + Me.OffX) * Me.SF
        Vectors(Count).Y = (CDbl(Y) + Me.OffY) * Me.SF
        Vectors(Count).Z = (CDbl(Z) + Me.OffZ) * Me.SF
        Vectors(Count).Comment = Comment
        ' Update runs while Count still indexes the new entry, so the first point (ID 0) resets
        ' the bounds to itself.
        Update(Count)
        'finally
        Count = Me.Count + 1
        'make room for the next point
        ReDim Preserve Vectors(Count)
        Vectors(Count) = New Structures.Vertex
    End Sub

    Private Sub Update(ByVal ID As Integer)
        'updates normals and withditional infos for (ID)
        If ID = 0 Then
            Me.MaxX = CDbl(Me.Vectors(ID).X)
            Me.MinX = CDbl(Me.Vectors(ID).X)
            Me.MaxY = CDbl(Me.Vectors(ID).Y)
            Me.MinY = CDbl(Me.Vectors(ID).Y)
            Me.MaxZ = CDbl(Me.Vectors(ID).Z)
            Me.MinZ = CDbl(Me.Vectors(ID).Z)
        End If

        ' Bounds are taken from the unrounded coordinates, before the Precision step below.
        CheckMinMax(CDbl(Me.Vectors(ID).X), CDbl(Me.Vectors(ID).Y), CDbl(Me.Vectors(ID).Z))
        'Update Normals
        Dim R As Double = CDbl(Math.Sqrt(CDbl(Me.Vectors(ID).X ^ 2) + CDbl(Me.Vectors(ID).Y ^ 2) + CDbl(Me.Vectors(ID).Z ^ 2)))
        If R <> 0 Then
            Me.Vectors(ID).NX = CDbl(Me.Vectors(ID).X / R)
            Me.Vectors(ID).NY = CDbl(Me.Vectors(ID).Y / R)
            Me.Vectors(ID).NZ = CDbl(Me.Vectors(ID).Z / R)
        Else
            ' Only the origin reaches this branch, so its normal stays (0,0,0) instead of dividing
            ' by zero.
            Me.Vectors(ID).NX = CDbl(Me.Vectors(ID).X)
            Me.Vectors(ID).NY = CDbl(Me.Vectors(ID).Y)
            Me.Vectors(ID).NZ = CDbl(Me.Vectors(ID).Z)
        End If
        'Checks with Precision
        If Me.Precision <> -1 Then
            Me.Vectors(ID).X = CDbl(Math.Round(CDbl(Me.Vectors(ID).X), Me.Precision))
            Me.Vectors(ID).Y = CDbl(Math.Round(CDbl(Me.Vectors(ID).Y), Me.Precision))
            Me.Vectors(ID).Z = CDbl(Math.Round(CDbl(Me.Vectors(ID).Z), Me.Precision))
            Me.Vectors(ID).NX = CDbl(Math.Round(CDbl(Me.Vectors(ID).NX), Me.Precision))
            Me.Vectors(ID).NY = CDbl(Math.Round(CDbl(Me.Vectors(ID).NY), Me.Precision))
            Me.Vectors(ID).NZ = CDbl(Math.Round(CDbl(Me.Vectors(ID).NZ), Me.Precision))
        End If
    End Sub

    Private Sub CheckMinMax(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If x > Me.MaxX Then Me.MaxX = x
        If x < Me.MinX Then Me.MinX = x
        If y > Me.MaxY Then Me.MaxY = y
        If y < Me.MinY Then Me.MinY = y
        If z > Me.MaxZ Then Me.MaxZ = z
        If z < Me.MinZ Then Me.MinZ = z
        CalcGeneralProperties()
    End Sub

    Private Sub CalcGeneralProperties()
        'calcs…
        Me.SizeX = Me.MaxX - Me.MinX
        Me.SizeY = Me.MaxY - Me.MinY
        Me.SizeZ = Me.MaxZ - Me.MinZ
        ' E.g. X from 2 to 10 gives SizeX=8 and CenterOffX=4-10=-6; adding -6 moves the range to
        ' -4..4, centred on 0.
        Me.CenterOffX = CDbl(Me.SizeX / 2) - Me.MaxX
        Me.CenterOffY = CDbl(Me.SizeY / 2) - Me.MaxY
        Me.CenterOffZ = CDbl(Me.SizeZ / 2) - Me.MaxZ
        'Find Min/Max Size
        Me.MinSize = Me.SizeX
        If Me.SizeY < Me.MinSize Then Me.MinSize = Me.SizeY
        If Me.SizeZ < Me.MinSize Then Me.MinSize = Me.SizeZ
        Me.MaxSize = Me.SizeX
        If Me.SizeY > Me.MaxSize Then Me.MaxSize = Me.SizeY
        If Me.SizeZ > Me.MaxSize Then Me.MaxSize = Me.SizeZ
    End Sub


    Public Function DataDef() As String
        'writes the Data Def in the VOBJ Style, Gets preserved
        'comments from the VectorList, No Logging here
        Dim i As Integer, sOut As String = ""
        ' Only the first Count entries are written, so the trailing blank slot never appears; an
        ' empty list returns an empty string.
        If Me.Count > 0 Then
            For i = 0 To Me.Count - 1
                ' The numbers are written in the invariant number format.
                sOut &= "Data " & Me.Vectors(i).X.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & Me.Vectors(i).Y.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & Me.Vectors(i).Z.ToString(System.Globalization.CultureInfo.InvariantCulture)
                ' A comment is written after "; " only when it is non-empty and PreserveCmts is 1.
                If Me.Vectors(i).Comment <> "" And Me.PreserveCmts = 1 Then sOut &= "; " & Me.Vectors(i).Comment
                sOut &= vbCrLf
                ' Yields to the message loop on every point so the UI stays responsive on long
                ' lists; the other loops do the same.
                My.Application.DoEvents()
            Next
        End If
        Return sOut
    End Function

    Public Sub Translate(ByVal XVal As Double, ByVal YVal As Double, ByVal ZVal As Double)
        'translates all vectors as specified 
        If Me.Count = 0 Then Exit Sub
        Dim i As Integer
        For i = 0 To Me.Count - 1
            Me.Vectors(i).X = CDbl(Me.Vectors(i).X + XVal)
            Me.Vectors(i).Y = CDbl(Me.Vectors(i).Y + YVal)
            Me.Vectors(i).Z = CDbl(Me.Vectors(i).Z + ZVal)
            'Check Precision
            If Me.Precision <> -1 Then
                Me.Vectors(i).X = CDbl(Math.Round(CDbl(Me.Vectors(i).X), Me.Precision))
                Me.Vectors(i).Y = CDbl(Math.Round(CDbl(Me.Vectors(i).Y), Me.Precision))
                Me.Vectors(i).Z = CDbl(Math.Round(CDbl(Me.Vectors(i).Z), Me.Precision))
            End If
            My.Application.DoEvents()
        Next
    End Sub

    Public Sub Rotate(ByVal XRot As Double, ByVal YRot As Double, ByVal ZRot As Double)
        'rotates all vectors as specified
        If Me.Count = 0 Then Exit Sub
        ' VM is typed Object, so the CalcXTransRot, CalcYTransRot and CalcZTransRot calls below
        ' are late-bound and resolved at run time.
        Dim i As Integer, VM As Object = New VectorMath
        Dim X As Double, NewX As Double, Y As Double, NewY As Double, Z As Double, NewZ As Double
        For i = 0 To Me.Count - 1
            ' The original coordinates are held in locals so all three new values come from the
            ' same unrotated point before any is written back.
            X = Me.Vectors(i).X : Y = Me.Vectors(i).Y : Z = Me.Vectors(i).Z
            'Angles only mode
            NewX = VM.CalcXTransRot(X, Y, Z, XRot, YRot, ZRot, 1, 1, 1, 0)
            NewY = VM.CalcYTransRot(X, Y, Z, XRot, YRot, ZRot, 1, 1, 1, 0)
            NewZ = VM.CalcZTransRot(X, Y, Z, XRot, YRot, ZRot, 1, 1, 1, 0)
            Me.Vectors(i).X = NewX
            Me.Vectors(i).Y = NewY
            Me.Vectors(i).Z = NewZ
            ' Refreshes the normal, rounding and bounds for the rotated point; at index 0 the
            ' bounds restart.
            Update(i)
            My.Application.DoEvents()
        Next
        VM.Terminate()
        VM = Nothing
    End Sub

    Public Sub Scale(ByVal Xf As Double, ByVal Yf As Double, ByVal Zf As Double)
        'scales all vectors as specified
        If Me.Count = 0 Then Exit Sub
        Dim i As Integer
        For i = 0 To Me.Count - 1
            Me.Vectors(i).X = CDbl(Me.Vectors(i).X * Xf)
            Me.Vectors(i).Y = CDbl(Me.Vectors(i).Y * Yf)
            Me.Vectors(i).Z = CDbl(Me.Vectors(i).Z * Zf)
            'Check Precision
            If Me.Precision <> -1 Then
                Me.Vectors(i).X = CDbl(Math.Round(CDbl(Me.Vectors(i).X), Me.Precision))
                Me.Vectors(i).Y = CDbl(Math.Round(CDbl(Me.Vectors(i).Y), Me.Precision))
                Me.Vectors(i).Z = CDbl(Math.Round(CDbl(Me.Vectors(i).Z), Me.Precision))
            End If
            ' Update rounds again and rebuilds the bounds, so after the loop MaxSize and MinSize
            ' describe the scaled object.
            Update(i)
            My.Application.DoEvents()
        Next
    End Sub

    Public Sub AutoScaleObject()
        ' The original sizes are kept for the report, because Me.MinSize is changed below.
        Dim rScale As Double = 1, OMaxSize As Double = Me.MaxSize, OMinSize As Double = Me.MinSize

        'Find the SF first
        If Me.MaxSize > 10000 Then
            ' Shrinks so the largest extent becomes 10000; MinSize is scaled too so the
            ' small-object test below sees the shrunk size.
            rScale = Math.Round(10000 / CDbl(Me.MaxSize), 4)
            Me.MinSize = CDbl(Me.MinSize * rScale)
        End If
        'Check first
        If Me.MinSize < 250 And Me.MinSize <> 0 Then
            'then Min ( needed for small objects)
            rScale = rScale * Math.Round(250 / CDbl(Me.MinSize), 4)
        End If

        'apply calculated SF 
        If rScale <> 1 Then
            ' Reports old and new sizes as HTML-marked text; Scale then recomputes all bounds,
            ' replacing the temporary MinSize set above.
            frmProcessing.IEMessage("- Object Auto Scale by Factor: " & rScale & "" & vbCrLf & "<br>" & _
                     "&nbsp;&nbsp;&nbsp;Old Min/Max Size: " & Math.Round(OMinSize, 4).ToString & "/" & Math.Round(OMaxSize, 4).ToString & "" & vbCrLf & "<br>" & _
                     "&nbsp;&nbsp;&nbsp;New Min/Max Size: " & Math.Round(OMinSize * rScale, 4).ToString & "/" & Math.Round(OMaxSize * rScale, 4).ToString, False, "1", False, 1)
            Me.Scale(rScale, rScale, rScale)
        End If
    End Sub

    Public Sub CenterTheObject()
        Dim i
        'Center the Object in (0,0,0)
        If Me.CenterOffX <> 0 Or Me.CenterOffY <> 0 Or Me.CenterOffZ <> 0 Then
            For i = 0 To Me.Count - 1
                Me.Vectors(i).X += Me.CenterOffX
                Me.Vectors(i).Y += Me.CenterOffY
                Me.Vectors(i).Z += Me.CenterOffZ
                'Check Precision
                If Me.Precision <> -1 Then
                    Me.Vectors(i).X = CDbl(Math.Round(CDbl(Me.Vectors(i).X), Me.Precision))
                    Me.Vectors(i).Y = CDbl(Math.Round(CDbl(Me.Vectors(i).Y), Me.Precision))
                    Me.Vectors(i).Z = CDbl(Math.Round(CDbl(Me.Vectors(i).Z), Me.Precision))
                End If
                My.Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' ID must lie in 0..Count-1; it is not checked.
    ''' </summary>
    Public Sub DeleteVector(ByVal ID As Integer)
        Dim i As Integer
        'Deletes a Vector from the Vertlist, no SecurityCheck
        If Me.Count = 0 Then Exit Sub
        Me.Vectors(ID) = New Structures.Vertex
        'squash array down
        If ID < Me.Count - 1 Then
            For i = ID To Me.Count - 2
                Me.Vectors(i) = Me.Vectors(i + 1)
            Next
        End If
        Me.Count -= 1
    End Sub

    Public Function VectorExists(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Boolean
        Dim i As Integer
        If Me.Count = 0 Then
            Return False
        Else
            For i = 0 To Me.Count - 1
                ' The comparison is exact on stored values, which already carry the Add offset,
                ' scale factor and any rounding, so the caller must pass coordinates in that same
                ' form.
                If Me.Vectors(i).X = X And Me.Vectors(i).Y = Y And Me.Vectors(i).Z = Z Then Return True
                My.Application.DoEvents()
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Every line is prefixed with iIndent spaces.
    ''' </summary>
    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim sRet As String = "", idx As Integer
        ' Any exception writes a message to the console, and the text built so far is still
        ' returned.
        Try
            'List common informations…
            sRet &= Space(iIndent) & "Count=" & Me.Count.ToString & " | PreserveCmts=" & Me.PreserveCmts.ToString & vbCrLf
            ' ToString here uses the current culture, unlike DataDef, so decimal separators may
            ' differ.
            sRet &= Space(iIndent) & "Precision=" & Me.Precision.ToString & " | SF=" & Me.SF.ToString & vbCrLf
            sRet &= Space(iIndent) & "OffX=" & Me.OffX.ToString & " | OffY=" & Me.OffY.ToString & " | OffZ=" & Me.OffZ.ToString & vbCrLf
            sRet &= Space(iIndent) & "Centerobject=" & Me.Centerobject.ToString & " | AutoScale=" & Me.AutoScale.ToString & vbCrLf
            sRet &= Space(iIndent) & "MaxX=" & Me.MaxX.ToString & " | MaxY=" & Me.MaxY.ToString & " | MaxZ=" & Me.MaxZ.ToString & vbCrLf
            sRet &= Space(iIndent) & "MinX=" & Me.MinX.ToString & " | MinY=" & Me.MinY.ToString & " | MinZ=" & Me.MinZ.ToString & vbCrLf
            sRet &= Space(iIndent) & "SizeX=" & Me.SizeX.ToString & " | SizeY=" & Me.SizeY.ToString & " | SizeZ=" & Me.SizeZ.ToString & vbCrLf
            sRet &= Space(iIndent) & "CenterOffX=" & Me.CenterOffX.ToString & " | CenterOffY=" & Me.CenterOffY.ToString & " | CenterOffZ=" & Me.CenterOffZ.ToString & vbCrLf
            sRet &= Space(iIndent) & "MaxSize=" & Me.MaxSize.ToString & " | MinSize=" & Me.MinSize.ToString & vbCrLf
            'And finally list the vectors
            sRet &= Space(iIndent) & vbCrLf
            sRet &= Space(iIndent) & "Vectors:" & vbCrLf
            'create a nice header
            sRet &= Space(iIndent) & "#    |x           |Y           |Z           |Comment " & vbCrLf
            sRet &= Space(iIndent) & Replace(Space(77), " ", "-") & vbCrLf
            If Me.Count = 0 Then
                sRet &= Space(iIndent) & "no-data" & vbCrLf
            Else
                For idx = 0 To Me.Count - 1
                    ' Left pads and cuts each cell to a fixed width: the index to 5 characters,
                    ' coordinates to 12, the comment to 32, so longer values are truncated.
                    sRet &= Space(iIndent) & Left(idx.ToString & Space(5), 5) & "|"
                    sRet &= Left(Me.Vectors(idx).X.ToString & Space(12), 12) & "|"
                    sRet &= Left(Me.Vectors(idx).Y.ToString & Space(12), 12) & "|"
                    sRet &= Left(Me.Vectors(idx).Z.ToString & Space(12), 12) & "|"
                    sRet &= Left(Me.Vectors(idx).Comment & Space(32), 32) & vbCrLf
                    My.Application.DoEvents()
                Next
            End If
        Catch ex As Exception : Console.WriteLine("Error During DebugDump of VectorList")
        End Try
        Return sRet
    End Function

End Class
End Namespace
