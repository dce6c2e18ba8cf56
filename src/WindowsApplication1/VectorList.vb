' Keeps a growable list of 3D vertices that are offset and scaled as they are added, and writes
' them out as "Data x,y,z" text lines. Add and Rotate both go through Update, which stores a unit
' direction per vertex, applies optional rounding and widens the shared bounding-box fields.
' CalcGeneralProperties derives sizes, centering offsets and extremes from those bounds.
' CenterTheObject and AutoScaleObject depend on those derived fields, so vertices must be added
' before either is called.
Option Compare Text

Namespace WindowsApplication1
Public Class VectorList

    ''' <summary>
    ''' Always holds one spare slot past the last vertex, at index Count, which the next Add fills
    ''' before growing the array.
    ''' </summary>
    Public Vectors() As Structures.Vertex
    Public Count As Integer = 0
    ''' <summary>
    ''' -1 turns rounding off; any other value is the number of decimal places passed to Math.Round.
    ''' </summary>
    Public Precision As Integer = -1
    ''' <summary>
    ''' Comments are written by DataDef only when this equals 1.
    ''' </summary>
    Public PreserveCmts As Integer = 1
    Public SF As Double = 1
    Public OffX As Double = 0
    Public OffY As Double = 0
    Public OffZ As Double = 0
    ''' <summary>
    ''' Within this class these two flags are only reported by DebugDump.
    ''' </summary>
    Public Centerobject As Integer = 0
    Public AutoScale As Integer = 0

    ''' <summary>
    ''' Bounding box of the stored coordinates, reset from vertex 0 whenever Update runs for index
    ''' 0.
    ''' </summary>
    Public MaxX As Double
    Public MinX As Double
    Public MaxY As Double
    Public MinY As Double
    Public MaxZ As Double
    Public MinZ As Double
    Public SizeX As Double
    Public SizeY As Double
    Public SizeZ As Double
    Public CenterOffX As Double
    Public CenterOffY As Double
    Public CenterOffZ As Double
    Public MaxSize As Double
    Public MinSize As Double

    Public Sub New()
        ReDim Vectors(0)
        Vectors(0) = New Structures.Vertex
    End Sub

    Public Sub Terminate()
        Vectors = Nothing
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Comment As String)
        ' The offset is applied before the scale factor, so X=2, OffX=3, SF=10 stores 50.
        Vectors(Count).X = (X + OffX) * SF
        Vectors(Count).Y = (Y + OffY) * SF
        Vectors(Count).Z = (Z + OffZ) * SF
        Vectors(Count).Comment = Comment
        Update(Count)
        Count = Count + 1
        ' Grows by one so the spare slot exists again for the next call.
        ReDim Preserve Vectors(Count)
        Vectors(Count) = New Structures.Vertex
    End Sub

    Private Sub Update(ByVal ID As Integer)
        Dim Leng As Double
        ' Index 0 starts the bounds afresh; later indices can only widen them.
        If ID = 0 Then
            MaxX = Vectors(ID).X
            MinX = Vectors(ID).X
            MaxY = Vectors(ID).Y
            MinY = Vectors(ID).Y
            MaxZ = Vectors(ID).Z
            MinZ = Vectors(ID).Z
        End If

        CheckMinMax(Vectors(ID).X, Vectors(ID).Y, Vectors(ID).Z)

        Leng = Math.Sqrt(Math.Pow(Vectors(ID).X, 2) + Math.Pow(Vectors(ID).Y, 2) + Math.Pow(Vectors(ID).Z, 2))

        ' A vertex at the origin keeps its zero coordinates as its normal rather than dividing by
        ' zero.
        If Leng = 0 Then
            Vectors(ID).NX = Vectors(ID).X
            Vectors(ID).NY = Vectors(ID).Y
            Vectors(ID).NZ = Vectors(ID).Z
        Else
            ' Unit vector from the origin: (3,4,0) has length 5 and gives (0.6,0.8,0).
            Vectors(ID).NX = Vectors(ID).X / Leng
            Vectors(ID).NY = Vectors(ID).Y / Leng
            Vectors(ID).NZ = Vectors(ID).Z / Leng
        End If
        ' Rounding comes after the normal, so the normal is computed from the unrounded
        ' coordinates.
        If Precision <> -1 Then
            Vectors(ID).X = Math.Round(Vectors(ID).X, Precision)
            Vectors(ID).Y = Math.Round(Vectors(ID).Y, Precision)
            Vectors(ID).Z = Math.Round(Vectors(ID).Z, Precision)
            Vectors(ID).NX = Math.Round(Vectors(ID).NX, Precision)
            Vectors(ID).NY = Math.Round(Vectors(ID).NY, Precision)
            Vectors(ID).NZ = Math.Round(Vectors(ID).NZ, Precision)
        End If
    End Sub

    Private Sub CheckMinMax(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If x > MaxX Then MaxX = x
        If x < MinX Then MinX = x
        If y > MaxY Then MaxY = y
        If y < MinY Then MinY = y
        If z > MaxZ Then MaxZ = z
        If z < MinZ Then MinZ = z

        ' Calculate all general properties
        CalcGeneralProperties()
    End Sub


    Private Sub CalcGeneralProperties()
        SizeX = MaxX - MinX
        SizeY = MaxY - MinY
        SizeZ = MaxZ - MinZ
        ' The amount to add so the box straddles the origin: MinX=2, MaxX=10 gives SizeX=8 and
        ' offset 4-10=-6, moving the range to -4..4.
        CenterOffX = (SizeX / 2) - MaxX
        CenterOffY = (SizeY / 2) - MaxY
        CenterOffZ = (SizeZ / 2) - MaxZ
        ' MinSize and MaxSize are the smallest and largest extents over the three axes.
        MinSize = SizeX
        If SizeY < MinSize Then MinSize = SizeY
        If SizeZ < MinSize Then MinSize = SizeZ
        MaxSize = SizeX
        If SizeY > MaxSize Then MaxSize = SizeY
        If SizeZ > MaxSize Then MaxSize = SizeZ
    End Sub

    Public Function DataDef() As String
        Dim i As Integer
        Dim temp As String = ""
        If Count > 0 Then
            For i = 0 To Count - 1
                temp = temp & "Data " & Vectors(i).X & "," & Vectors(i).Y & "," & Vectors(i).Z
                ' Option Compare Text governs this string comparison.
                If Vectors(i).Comment <> "" And PreserveCmts = 1 Then temp = temp & "; " & Vectors(i).Comment
                temp = temp & vbCrLf
                ' Pumps pending window messages so the UI stays responsive during long loops.
                My.Application.DoEvents()
            Next
        End If
        DataDef = temp
    End Function

    Public Sub Translate(ByVal XVal As Double, ByVal YVal As Double, ByVal ZVal As Double)
        ' Translate, Scale and CenterTheObject change coordinates only; normals and bounds keep
        ' the values from the last Update.
        If Count = 0 Then Exit Sub
        Dim i As Integer

        For i = 0 To Count - 1
            Vectors(i).X = Vectors(i).X + XVal
            Vectors(i).Y = Vectors(i).Y + YVal
            Vectors(i).Z = Vectors(i).Z + ZVal
            If Precision <> -1 Then
                Vectors(i).X = Math.Round(Vectors(i).X, Precision)
                Vectors(i).Y = Math.Round(Vectors(i).Y, Precision)
                Vectors(i).Z = Math.Round(Vectors(i).Z, Precision)
            End If
            My.Application.DoEvents()
        Next   ' Translate
    End Sub

    Public Sub Rotate(ByVal XRot As Double, ByVal YRot As Double, ByVal ZRot As Double)
        If Count = 0 Then Exit Sub
        Dim i As Integer
        Dim PX As Double, PY As Double, PZ As Double
        Dim RX As Double, RY As Double, RZ As Double

        ' Declared as Object, so the VectorMath methods are bound late at run time.
        Dim Rot As Object
        Rot = New VectorMath

        For i = 0 To Count - 1
            PX = Vectors(i).X
            PY = Vectors(i).Y
            PZ = Vectors(i).Z
            ' All three calls take PX, PY, PZ captured before any write, so the new X cannot feed
            ' into the Y or Z results.
            RX = Rot.CalcXTransRot(PX, PY, PZ, XRot, YRot, ZRot, 1, 1, 1, 0)
            RY = Rot.CalcYTransRot(PX, PY, PZ, XRot, YRot, ZRot, 1, 1, 1, 0)
            RZ = Rot.CalcZTransRot(PX, PY, PZ, XRot, YRot, ZRot, 1, 1, 1, 0)

            Vectors(i).X = RX
            Vectors(i).Y = RY
            Vectors(i).Z = RZ
            ' Recomputes the normal and rounding. Because the loop starts at index 0, it also
            ' rebuilds the bounds from the rotated vertices.
            Update(i)
            My.Application.DoEvents()
        Next   ' Rotate
        Rot.Terminate()
        Rot = Nothing
    End Sub

    Public Sub Scale(ByVal Xf As Double, ByVal Yf As Double, ByVal Zf As Double)
        If Count = 0 Then Exit Sub
        Dim i As Integer

        For i = 0 To Count - 1
            Vectors(i).X = Vectors(i).X * Xf
            Vectors(i).Y = Vectors(i).Y * Yf
            Vectors(i).Z = Vectors(i).Z * Zf
            If Precision <> -1 Then
                Vectors(i).X = Math.Round(Vectors(i).X, Precision)
                Vectors(i).Y = Math.Round(Vectors(i).Y, Precision)
                Vectors(i).Z = Math.Round(Vectors(i).Z, Precision)
            End If
            My.Application.DoEvents()
        Next   ' Scale
    End Sub

    Public Sub AutoScaleObject()
        Dim factor As Double
        factor = 1
        ' Check if the object is too large
        If MaxSize > 10000 Then
            ' Shrinks the largest extent to 10000. MinSize is scaled too, so the small-object test
            ' below sees the shrunken size.
            factor = (10000 / MaxSize)
            factor = Math.Round(factor, 4)
            MinSize = MinSize * factor
        End If

        ' Check if the object is too small
        If MinSize < 100 And MinSize <> 0 Then
            factor = factor * (100 / MinSize)
            factor = Math.Round(factor, 4)
        End If
        If factor <> 1 Then Scale(factor, factor, factor)
    End Sub

    Public Sub CenterTheObject()
        Dim i
        ' Move all vertices so that the object is centered around the origin
        If CenterOffX <> 0 Or CenterOffY <> 0 Or CenterOffZ <> 0 Then
            For i = 0 To Count - 1
                Vectors(i).X = Vectors(i).X + CenterOffX
                Vectors(i).Y = Vectors(i).Y + CenterOffY
                Vectors(i).Z = Vectors(i).Z + CenterOffZ
                If Precision <> -1 Then
                    Vectors(i).X = Math.Round(Vectors(i).X, Precision)
                    Vectors(i).Y = Math.Round(Vectors(i).Y, Precision)
                    Vectors(i).Z = Math.Round(Vectors(i).Z, Precision)
                End If
                My.Application.DoEvents()
            Next
        End If

    End Sub

    Public Sub DeleteVector(ByVal ID As Integer)
        Dim i As Integer
        If Count = 0 Then Exit Sub
        ' Shifts every later vertex down one place. The array keeps its length, and the next Add
        ' overwrites the slot at the new Count.
        Vectors(ID) = Nothing
        If ID < Count - 1 Then
            For i = ID To Count - 2
                Vectors(i) = Vectors(i + 1)
            Next
        End If
        Count = Count - 1
    End Sub

    Public Function VectorExists(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Boolean
        Dim i As Integer
        If Count = 0 Then Return False
        For i = 0 To Count - 1
            ' Exact equality against stored values, which already include offset, scale and
            ' rounding, so callers must pass coordinates in that form.
            If Vectors(i).X = X And Vectors(i).Y = Y And Vectors(i).Z = Z Then
                Return True
            End If
            My.Application.DoEvents()
        Next i
        Return False
    End Function

    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim i As Integer
        Dim Res As String = ""

        ' Each line is prefixed by iIndent spaces so nested dumps line up.
        Res = Res & Space(iIndent) & "Count=" & Count & " | PreserveCmts=" & PreserveCmts & vbCrLf
        Res = Res & Space(iIndent) & "Precision=" & Precision & " | SF=" & SF & vbCrLf
        Res = Res & Space(iIndent) & "OffX=" & OffX & " | OffY=" & OffY & " | OffZ=" & OffZ & vbCrLf
        Res = Res & Space(iIndent) & "Centerobject=" & Centerobject & " | AutoScale=" & AutoScale & vbCrLf
        Res = Res & Space(iIndent) & "MaxX=" & MaxX & " | MaxY=" & MaxY & " | MaxZ=" & MaxZ & vbCrLf
        Res = Res & Space(iIndent) & "MinX=" & MinX & " | MinY=" & MinY & " | MinZ=" & MinZ & vbCrLf
        Res = Res & Space(iIndent) & "SizeX=" & SizeX & " | SizeY=" & SizeY & " | SizeZ=" & SizeZ & vbCrLf
        Res = Res & Space(iIndent) & "CenterOffX=" & CenterOffX & " | CenterOffY=" & CenterOffY & " | CenterOffZ=" & CenterOffZ & vbCrLf
        Res = Res & Space(iIndent) & "MaxSize=" & MaxSize & " | MinSize=" & MinSize & vbCrLf

        Res = Res & Space(iIndent) & vbCrLf
        Res = Res & Space(iIndent) & "Vectors:" & vbCrLf
        Res = Res & Space(iIndent) & "#    |x           |Y           |Z           |Comment " & vbCrLf
        ' A 77-dash rule built by turning spaces into dashes.
        Res = Res & Space(iIndent) & Replace(Space(77), " ", "-", , , CompareMethod.Text) & vbCrLf
        If Count = 0 Then
            Res = Res & Space(iIndent) & "no-data" & vbCrLf
        Else
            For i = 0 To Count - 1
                ' Fixed-width columns: padding, then Left, truncates the index to 5, each
                ' coordinate to 12 and the comment to 32 characters.
                Res = Res & Space(iIndent) & Left(i & Space(5), 5) & "|"
                Res = Res & Left(Vectors(i).X & Space(12), 12) & "|"
                Res = Res & Left(Vectors(i).Y & Space(12), 12) & "|"
                Res = Res & Left(Vectors(i).Z & Space(12), 12) & "|"
                Res = Res & Left(Vectors(i).Comment & Space(32), 32) & vbCrLf
                My.Application.DoEvents()
            Next i
        End If

        DebugDump = Res
    End Function
End Class
End Namespace
