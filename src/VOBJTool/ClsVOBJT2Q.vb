' Merges pairs of right triangles in the VOBJ object into single quads. Triangles are active
' polygons whose fourth point index repeats the first. Their corner angles are measured in the XY
' plane, and those with a whole-degree 90° corner go into a candidate table. Two candidates
' sharing a hypotenuse, with complementary acute angles and matching color, alpha and shadow
' unless ignored, are paired: the first is rewritten as a quad and the second deleted. VOBJ must
' be set first, and the object is compacted at the end when requested.
Option Compare Text

Namespace VOBJTool
Public Class ClsVOBJT2Q

    'Constructor
    Public Sub New()

    End Sub

    Private PI = Math.PI

    'Clase que Maneja la informaicon del VOBJECT
    Private oV

    ''' <summary>
    ''' Holds the object whose PolygonIndex and PointIndex are read and edited in place; every step
    ''' of the conversion goes through it, so it must be assigned before TriangularPoly2QUads runs.
    ''' </summary>
    Public Property VOBJ() As Object
        Get
            VOBJ = oV
        End Get
        Set(ByVal Value As Object)
            oV = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns how many helper triangles were deleted; with fewer than two candidates nothing is
    ''' changed and 0 is returned.
    ''' </summary>
    Public Function TriangularPoly2QUads(ByVal bCompact, ByVal bIgnoreColor, ByVal bIgnoreAlpha, ByVal bIgnoreShadow)
        Dim res = "", LastI, AnteriorIndex, i, j, x1, x2, y1, y2, z1, z2, a1, a2, b1, Angulo1, Angulo2, Angulo3, newPoints
        AnteriorIndex = oV.SWapDupesWrongPos

        Dim InvalidPolygons = 0
        'convierte triangulares a Quads
        If oV.PolyCount > 0 Then
            ' Rows: 0 polygon index, 1 right-angle vertex, 2 and 3 hypotenuse ends, 4 and 5 their
            ' angles, 6 to 8 color, alpha, shadow, 9 state (-1 unpaired, -2 to delete, otherwise
            ' the partner's right-angle vertex). Candidates start at column 1, so PolyCount+1
            ' columns fit them all.
            ReDim newPoints(9, oV.PolyCount) 'indice del poligono, puntos, angulos, color, alpha, shadow, estado
            LastI = 0
            For i = 0 To oV.PolyCount - 1 Step 1
                If oV.PolygonIndex(i).StatusFlag = 1 And oV.PolygonIndex(i).P1 = oV.PolygonIndex(i).P4 Then
                    x1 = oV.PointIndex(oV.PolygonIndex(i).P1).X
                    y1 = oV.PointIndex(oV.PolygonIndex(i).P1).y
                    z1 = oV.PointIndex(oV.PolygonIndex(i).P1).z
                    x2 = oV.PointIndex(oV.PolygonIndex(i).P2).x
                    y2 = oV.PointIndex(oV.PolygonIndex(i).P2).y
                    z2 = oV.PointIndex(oV.PolygonIndex(i).P2).z

                    a1 = oV.PointIndex(oV.PolygonIndex(i).P3).x
                    b1 = oV.PointIndex(oV.PolygonIndex(i).P3).y
                    a2 = oV.PointIndex(oV.PolygonIndex(i).P3).z
                    ' When the three rounded crossproduct values sum to exactly zero, the X and Y
                    ' coordinates are replaced by CalcXTransRot and CalcYTransRot results using 45
                    ' before any angle is measured, since the angle tests use only X and Y.
                    Dim p = Math.Round(oV.crossproduct(a1, x1, x2, b1, y1, y2), 2)
                    Dim p2 = Math.Round(oV.crossproduct(x1, x2, a1, y1, y2, b1), 2)
                    Dim p3 = Math.Round(oV.crossproduct(x2, a1, x1, y2, b1, y1), 2)
                    If p + p2 + p3 = 0 Then
                        ' The new X waits in rx1 until Y is computed, so CalcYTransRot still
                        ' receives the original X; the same order holds for the other two points.
                        Dim rx1 = oV.CalcXTransRot(x1, y1, z1, 45, 0, 0, 1, 1, 1, 0)
                        y1 = oV.CalcYTransRot(x1, y1, z1, 45, 0, 0, 1, 1, 1, 0)
                        x1 = rx1
                        Dim rx2 = oV.CalcXTransRot(x2, y2, z2, 45, 0, 0, 1, 1, 1, 0)
                        y2 = oV.CalcYTransRot(x2, y2, z2, 45, 0, 0, 1, 1, 1, 0)
                        x2 = rx2
                        Dim ra1 = oV.CalcXTransRot(a1, b1, a2, 45, 0, 0, 1, 1, 1, 0)
                        b1 = oV.CalcYTransRot(a1, b1, a2, 45, 0, 0, 1, 1, 1, 0)
                        a1 = ra1
                    End If

                    'Calcula si el triangulo se esta deformando del que realmente es para convertirlo a Quad
                    Angulo1 = getAngleBetweenLinesVect(x1, y1, a1, b1, x2, y2)
                    ' Angulo1, Angulo2 and Angulo3 are the angles at P1, P2 and P3 in whole
                    ' degrees, so a corner counts as right when it rounds to 90.
                    Angulo2 = getAngleBetweenLinesVect(x2, y2, x1, y1, a1, b1)
                    Angulo3 = getAngleBetweenLinesVect(a1, b1, x2, y2, x1, y1)

                    ' With the right angle at P2, the vertices are stored rotated as P2, P3, P1,
                    ' which keeps the winding. Row 4 then holds the angle at P3 and row 5 the
                    ' angle at P1, so row 4 always belongs to row 2's vertex.
                    If Angulo1 = 90 Or Angulo2 = 90 Or Angulo3 = 90 Then

                        'Guarada los puntos
                        LastI += 1
                        newPoints(0, LastI) = i
                        newPoints(6, LastI) = oV.PolygonIndex(i).color
                        newPoints(7, LastI) = oV.PolygonIndex(i).alpha
                        newPoints(8, LastI) = oV.PolygonIndex(i).shadow
                        newPoints(9, LastI) = -1 ' posiciones de puntual
                        If Angulo1 = 90 Then
                            newPoints(1, LastI) = oV.PolygonIndex(i).P1
                            newPoints(2, LastI) = oV.PolygonIndex(i).P2
                            newPoints(3, LastI) = oV.PolygonIndex(i).P3
                            newPoints(4, LastI) = Angulo2
                            newPoints(5, LastI) = Angulo3
                        ElseIf Angulo2 = 90 Then
                            newPoints(1, LastI) = oV.PolygonIndex(i).P2
                            newPoints(2, LastI) = oV.PolygonIndex(i).P3
                            newPoints(3, LastI) = oV.PolygonIndex(i).P1
                            newPoints(4, LastI) = Angulo3
                            newPoints(5, LastI) = Angulo1
                        ElseIf Angulo3 = 90 Then
                            newPoints(1, LastI) = oV.PolygonIndex(i).P3
                            newPoints(2, LastI) = oV.PolygonIndex(i).P1
                            newPoints(3, LastI) = oV.PolygonIndex(i).P2
                            newPoints(4, LastI) = Angulo1
                            newPoints(5, LastI) = Angulo2
                        End If
                    End If
                End If
            Next
        End If

        ' Pairs i with a later j that shares its hypotenuse in either direction. Example: i has 30
        ' and 60 at its hypotenuse ends and j has 60 and 30; the sums 30+60 and 60+30 are both 90,
        ' so they form a rectangle.
        If LastI > 1 Then
            For i = 1 To LastI - 1
                For j = i + 1 To LastI
                    'Si son puntualmente iguales del mismo tipo
                    If newPoints(9, i) = -1 And newPoints(9, j) = -1 And _
                       ((newPoints(2, i) = newPoints(2, j) And newPoints(3, i) = newPoints(3, j)) Or _
                       (newPoints(2, i) = newPoints(3, j) And newPoints(3, i) = newPoints(2, j))) _
                       And (newPoints(6, i) = newPoints(6, j) Or bIgnoreColor = True) _
                       And (newPoints(7, i) = newPoints(7, j) Or bIgnoreAlpha = True) _
                       And (newPoints(8, i) = newPoints(8, j) Or bIgnoreShadow = True) Then

                        'Si los angulos pueden hacer un Quad entonces
                        If (newPoints(4, i) + newPoints(4, j) = 90 Or newPoints(4, i) + newPoints(5, j) = 90) And _
                           (newPoints(5, i) + newPoints(4, j) = 90 Or newPoints(5, i) + newPoints(5, j) = 90) Then
                            ' The partner's right-angle vertex becomes i's fourth corner. Marking
                            ' j as -2 drops it from later comparisons, and Exit For leaves only
                            ' the inner loop, so each i takes at most one partner.
                            newPoints(9, i) = newPoints(1, j)
                            newPoints(9, j) = -2 'posiciones de helper triangle a quad
                            Exit For
                        End If
                    End If

                Next
            Next

            'compact de 2do round
            For i = 1 To LastI
                ' Edits are applied only after all pairing is finished, so the comparisons above
                ' never see a changed polygon.
                Select Case newPoints(9, i)
                    Case -1 'it isnt a quad

                    Case -2 'helper triangle, se borra
                        oV.DelVPolygon(newPoints(0, i))
                        InvalidPolygons += 1
                    Case Else 'it is a quad
                        ' The corners run: i's right-angle vertex, one hypotenuse end, the
                        ' partner's right-angle vertex, then the other hypotenuse end. This traces
                        ' the perimeter instead of crossing the diagonal.
                        oV.UpdatePolygonPoints(newPoints(0, i), newPoints(1, i), newPoints(2, i), newPoints(9, i), newPoints(3, i))
                End Select
            Next
        End If


        ' Compact runs only when something was deleted and the caller asks for it.
        If InvalidPolygons > 0 And bCompact = True Then
            oV.Compact()
        End If

        TriangularPoly2QUads = InvalidPolygons
    End Function


    ''' <summary>
    ''' Gets the angle at the common point from the dot product divided by the product of the
    ''' lengths. Example: common (0,0) with (1,0) and (0,1) gives dot 0, invCos(0) = π/2, so 90.
    ''' When any two points coincide, no angle is assigned, which avoids dividing by a zero length.
    ''' </summary>
    Private Function getAngleBetweenLinesVect(ByVal commonX, ByVal commonY, ByVal X1, ByVal Y1, ByVal X2, ByVal Y2)
        Dim v1x As Double
        Dim v2x As Double
        Dim v1y As Double
        Dim v2y As Double
        Dim Angle As Object
        If (commonY = Y1 And commonX = X1) Or (commonY = Y2 And commonX = X2) Or (Y1 = Y2 And X1 = X2) Then
        Else
            v1x = commonX - X1
            v1y = commonY - Y1

            v2x = commonX - X2
            v2y = commonY - Y2

            Angle = Math.Round(RadianToDegree(invCos(((v1x * v2x) + (v1y * v2y)) / (Math.Sqrt((v1x ^ 2) + (v1y ^ 2)) * Math.Sqrt((v2x ^ 2) + (v2y ^ 2))))), 0)
        End If
        getAngleBetweenLinesVect = Angle

    End Function

    ''' <summary>
    ''' Computes arccosine as atan(-x/sqrt(1-x²)) + π/2, where 2*Atan(1) is π/2. The cases x = 1 and
    ''' x ≤ -1 are answered directly because the square root there would be zero or negative, and
    ''' values below -1 from rounding give π.
    ''' </summary>
    Private Function invCos(ByVal X)

        If X > 1 Then

        ElseIf X = 1 Then
            invCos = 0
        ElseIf X <= -1 Then
            invCos = Math.PI
        Else
            invCos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
        End If

    End Function

    Private Function RadianToDegree(ByVal AngleRadian) As Object
        ' Example: π/2 gives 90.
        RadianToDegree = (AngleRadian * 180) / Math.PI
    End Function

    Private Function DegreeToRadian(ByVal AngleDegree) As Object
        ' Example: 180 gives π.
        DegreeToRadian = (AngleDegree * Math.PI) / 180
    End Function

End Class
End Namespace
