Option Compare Text
Option Strict Off
Option Explicit On

Imports SourceLibrary
Namespace VOBJTool
''' <summary>
''' Splits a simple polygon into triangles by ear clipping. Triangles are appended to one list that
''' lives as long as the instance.
''' </summary>
Public Class Triangulation

    Private oTriList As New TriList

    Public Sub Terminate()

        oTriList = Nothing

    End Sub

    ''' <summary>
    ''' Each pass cuts one ear and removes its middle vertex, so n points give n-2 triangles. For
    ''' example, 5 points give two loop passes plus the final triangle, 3 in all. The polygon is
    ''' left with three points.
    ''' </summary>
    Public Function triangulate(ByVal oAnyPolygon As AnyPolygon) As TriList
        Dim numTris As Integer
        Dim ax, bx, ay, by As Double
        Dim Found As Integer
        Dim NumIntersections As Integer
        Dim shift As Integer
        Dim q1 As Integer
        Dim r As Double
        Dim mua, denom, cx, cy, mub As Double
        Dim loopIndex As Integer
        Dim p1, p2, P3 As Integer
        Dim x1, x2, x3, y1, y2, y3

        ' This process should remove as many verticies as there are triangles.  Each pass
        ' through the remains of the polygon adds a triangle and removes a vertex
        ' it will continue in this way until only three vertices remain (thus resulting
        ' in the addition of the last triangle.

        For numTris = oAnyPolygon.NumPoints To 4 Step -1

            shift = 0
            Found = 0

            '  Cycle through the polygon looking for a vertex which when combined with adjacent
            '  vertices produces an "ear" to cut.

            While Found = 0

                ' Points holds vertex ids for the triangle list, while Coords holds the matching
                ' positions used for the geometry tests.
                p1 = oAnyPolygon.Points(shift)
                p2 = oAnyPolygon.Points((shift + 1) Mod numTris)
                P3 = oAnyPolygon.Points((shift + 2) Mod numTris)

                ' At this stage p1, p2 and p3 are the verticies of the triangle to be tested.
                ' The centre of the triangle is the point tested against the polygon.

                cx = Math.Round((oAnyPolygon.Coords(shift).NX + oAnyPolygon.Coords((shift + 1) Mod numTris).NX + oAnyPolygon.Coords((shift + 2) Mod numTris).NX) / 3, 4)
                ' The centroid is rounded to 4 decimals, and the crossing points below are rounded
                ' the same way so the comparisons use equal precision.
                cy = Math.Round((oAnyPolygon.Coords(shift).NY + oAnyPolygon.Coords((shift + 1) Mod numTris).NY + oAnyPolygon.Coords((shift + 2) Mod numTris).NY) / 3, 4)

                '  Count the polygon edges that a line from the centre to the left crosses.

                NumIntersections = 0

                For q1 = 0 To numTris - 1

                    x1 = oAnyPolygon.Coords(q1).NX
                    y1 = oAnyPolygon.Coords(q1).NY
                    x2 = oAnyPolygon.Coords((q1 + 1) Mod numTris).NX
                    y2 = oAnyPolygon.Coords((q1 + 1) Mod numTris).NY

                    ' Only edges whose ends lie on opposite sides of cy count, with an endpoint
                    ' exactly at cy treated as lying below it, so y2 - y1 cannot be zero here.
                    If (y1 > cy) <> (y2 > cy) Then
                        r = Math.Round(x1 + (x2 - x1) * (cy - y1) / (y2 - y1), 4)
                        If r < cx Then
                            NumIntersections = NumIntersections + 1
                        End If
                    End If

                Next

                If NumIntersections Mod 2 <> 0 Then

                    '  If the number of intersections was odd then we know that the mid point
                    '  is inside the polygon.  If this is so then we need to test the remaining
                    '  edges of the polygon to see whether any of them crosses the new side of
                    '  the triangle.  If this is not the case then we know that the new
                    '  triangle is OK.

                    x1 = oAnyPolygon.Coords(shift).NX
                    y1 = oAnyPolygon.Coords(shift).NY
                    x2 = oAnyPolygon.Coords((shift + 2) Mod numTris).NX
                    y2 = oAnyPolygon.Coords((shift + 2) Mod numTris).NY

                    ax = x2 - x1
                    ay = y2 - y1

                    Found = 1

                    loopIndex = (shift + 3) Mod numTris
                    ' Walks the edges from vertex shift+2 round to vertex shift-1, testing each
                    ' against the diagonal from shift to shift+2.
                    While loopIndex <> shift

                        x3 = oAnyPolygon.Coords(loopIndex).NX
                        y3 = oAnyPolygon.Coords(loopIndex).NY

                        bx = x3 - x2
                        by = y3 - y2

                        ' Edges with coincident points would make the intersection maths
                        ' degenerate, so they cannot reject the ear.
                        If nodupe(x1, y1, x2, y2, x3, y3) Then

                            '  The ear is rejected if the polygon edge crosses the new side
                            '  of the triangle.

                            denom = bx * ay - ax * by

                            If denom <> 0 Then
                                mua = Math.Round((bx * (y2 - y1) - by * (x2 - x1)) / denom, 4)
                                mub = Math.Round((ax * (y2 - y1) - ay * (x2 - x1)) / denom, 4)
                            Else
                                mua = 0
                                mub = 0
                            End If

                            ' mua must be strictly inside (0,1), so an edge touching the diagonal
                            ' only at its ends does not reject the ear.
                            If mua > 0 And mua < 1 Then
                                If mub >= 0 And mub <= 1 Then
                                    Found = 0
                                End If
                            End If

                        End If

                        x2 = x3
                        y2 = y3
                        loopIndex = (loopIndex + 1) Mod numTris

                    End While

                End If

                If Found = 0 Then
                    shift = (shift + 1) Mod numTris

                    ' After a full cycle with no ear, the loop stops and the last tested triangle
                    ' is cut anyway, so the loop always ends.
                    If shift = 0 Then
                        Found = -1
                    End If

                End If

                ' Keeps the window responsive during long searches on large polygons.
                My.Application.DoEvents()

            End While

            oTriList.Add(p1, p2, P3)
            RemovePoint(oAnyPolygon, p2)

        Next

        ' The three remaining points form the last triangle. A polygon that starts with three
        ' points skips the loop and yields just this one.
        oTriList.Add(oAnyPolygon.Points(0), oAnyPolygon.Points(1), oAnyPolygon.Points(2))
        triangulate = oTriList

    End Function

    Private Function nodupe(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double) As Boolean

        nodupe = True

        If x1 = x2 And y1 = y2 Then
            nodupe = False
        End If

        If x2 = x3 And y2 = y3 Then
            nodupe = False
        End If

        If x1 = x3 And y1 = y3 Then
            nodupe = False
        End If


    End Function

    ''' <summary>
    ''' Looks the vertex up by its id, not its position, and shifts Coords and Points together so
    ''' they stay index-aligned.
    ''' </summary>
    Private Sub RemovePoint(ByRef oAnyPolygon As AnyPolygon, ByVal point As Integer)

        Dim n, i As Integer

        ' Delete the tested point, this finds the point in the list and copies the remaining
        ' to overwrite it.  

        For n = 0 To oAnyPolygon.NumPoints - 1
            If oAnyPolygon.Points(n) = point Then Exit For
        Next n

        ' If the match is already the last entry, there is nothing to shift and only the count
        ' drops.
        If n < (oAnyPolygon.NumPoints - 1) Then
            For i = n + 1 To oAnyPolygon.NumPoints - 1
                ' Assign the elements
                oAnyPolygon.Coords(i - 1) = oAnyPolygon.Coords(i)
                oAnyPolygon.Points(i - 1) = oAnyPolygon.Points(i)
            Next i
        End If

        oAnyPolygon.NumPoints = oAnyPolygon.NumPoints - 1

    End Sub

End Class
End Namespace
