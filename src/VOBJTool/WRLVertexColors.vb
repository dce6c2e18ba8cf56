' Holds one averaged color per polygon. Add records a polygon's point indices, and UpdateColors
' later fills each polygon's color by averaging the ColList colors at those indices. Polygons and
' Colors grow together, so index Count is always a blank entry waiting for the next polygon, and
' only indices 0 to Count - 1 hold data.
Option Compare Text

Namespace VOBJTool
    Public Class WRLVertexColors
        Public Count As Integer = 0
        Public Colors(0) As Structures.RGBColorDBL
        Public Polygons(0) As AnyPolygon

        Public Sub New()
            Me.Colors(0) = New Structures.RGBColorDBL
            Me.Colors(0).R = Math.Round(Me.Colors(0).R, 0)
            Me.Colors(0).G = Math.Round(Me.Colors(0).G, 0)
            Me.Colors(0).B = Math.Round(Me.Colors(0).B, 0)
            Me.Polygons(0) = New AnyPolygon
        End Sub

        Public Sub Terminate()
            Erase Me.Colors
            Erase Me.Polygons
        End Sub

        ''' <summary>
        ''' Takes a comma list of point indices and ignores lists with fewer than three entries;
        ''' empty or non-numeric entries still count in NumPoints but leave their Points slot unset.
        ''' </summary>
        Public Sub Add(ByVal sPoints As String)
            Dim PList() As String
            Dim a As Integer
            If InStr(sPoints, ",", CompareMethod.Text) = 0 Then Return
            PList = Split(sPoints, ",", , CompareMethod.Text)

            If UBound(PList) < 2 Then Return
            Me.Polygons(Me.Count).NumPoints = UBound(PList) + 1
            For a = 0 To UBound(PList)
                If PList(a) <> "" And IsNumeric(PList(a)) Then
                    Me.Polygons(Me.Count).Points(a) = CInt(PList(a))
                End If
            Next
            Me.Count = Me.Count + 1
            ReDim Preserve Me.Polygons(Me.Count)
            Me.Polygons(Me.Count) = New AnyPolygon
            ReDim Preserve Me.Colors(Me.Count)
            Me.Colors(Me.Count) = New Structures.RGBColorDBL
        End Sub

        Private Function ColorInp(ByVal R As Double, ByVal G As Double, ByVal B As Double) As Structures.RGBColorDBL
            Dim C As Object = New Structures.RGBColorDBL
            C.R = Math.Round(R, 0)
            C.G = Math.Round(G, 0)
            C.B = Math.Round(B, 0)

            Return CType(C, Structures.RGBColorDBL)
        End Function

        ''' <summary>
        ''' Averages and rounds to whole numbers at every step, so the running average in
        ''' UpdateColors weights later vertices more: values 0, 0 and 90 give 0, then 45, not 30.
        ''' Halves round to even, so 0 and 1 average to 0.
        ''' </summary>
        Public Function ColorAvg(ByVal A As Structures.RGBColorDBL, ByVal B As Structures.RGBColorDBL) As Structures.RGBColorDBL
            ColorAvg = A
            ColorAvg.R = Math.Round((ColorAvg.R + B.R) / 2, 0)
            ColorAvg.G = Math.Round((ColorAvg.G + B.G) / 2, 0)
            ColorAvg.B = Math.Round((ColorAvg.B + B.B) / 2, 0)
        End Function

        ''' <summary>
        ''' Each stored point index must be a valid index into ColList.Colors; the averaged result
        ''' overwrites the polygon's entry in Colors.
        ''' </summary>
        Public Sub UpdateColors(ByRef ColList As ColorList)
            Dim a As Integer
            Dim a2 As Integer
            Dim T As Structures.RGBColorDBL
            Dim tn As Structures.RGBColorDBL

            If Me.Count = 0 Then Return
            For a = 0 To Me.Count - 1
                For a2 = 0 To Me.Polygons(a).NumPoints - 1
                    tn = Me.ColorInp(ColList.Colors(Me.Polygons(a).Points(a2)).R, ColList.Colors(Me.Polygons(a).Points(a2)).G, ColList.Colors(Me.Polygons(a).Points(a2)).B)
                    If a2 = 0 Then
                        T = tn
                    Else
                        T = ColorAvg(T, tn)
                    End If
                Next
                Me.Colors(a).R = T.R
                Me.Colors(a).G = T.G
                Me.Colors(a).B = T.B
            Next
        End Sub
    End Class
End Namespace
