' Triangulates a polygon by ear clipping: aPoints lists vertex indices in boundary order, and
' aCoords holds x values in row 0 and y values in row 1. Each pass tests three consecutive
' vertices, accepts them when their centroid lies inside the polygon and the chord from first to
' third vertex crosses no other edge, records the triple and removes the middle vertex.
Option Compare Text
Namespace VOBJTool
Public Class clsTriangulation

    ''' <summary>
    ''' Returns an array of three-index arrays. n vertices give n − 2 triangles; for a square 0..3
    ''' at (0,0),(1,0),(1,1),(0,1), triple 0,1,2 is clipped first, then 0,2,3 remains.
    ''' </summary>
    Public Function triangulate(aPoints, aCoords)
        Dim Tri(2)
        Dim result()

        Dim intTotalPoints, intTry, i, intPos
        Dim xPT1, xPT2, xPT3
        Dim EarCenterX, EarCenterY
        Dim intLeftPoint, intRightPoint, intCounter, halfSegLength
        Dim xAU, xBV, xCW, yAU, yBV, yCW, rAmount, sAmount, VecULen, VecVLen, VecWLen
        Dim x1Length, y1Length, x2Length, y2Length

        ' The live length of aPoints, which shrinks by one per clipped ear; every wrap-around
        ' below uses it as modulus.
        intTotalPoints = UBound(aPoints) + 1
        Do While intTotalPoints > 3
            intPos = 0
            intTry = 0
            ' intTry is 0 while searching, 1 when the current triple passes, and -1 when every
            ' start position failed; either nonzero value clips the last examined triple.
            Do While intTry = 0
                'Find subsequent points that form an ear
                xPT1 = aPoints(intPos)
                xPT2 = aPoints((intPos + 1) Mod intTotalPoints)
                xPT3 = aPoints((intPos + 2) Mod intTotalPoints)
                EarCenterX = Math.Round((aCoords(0, xPT1) + aCoords(0, xPT2) + aCoords(0, xPT3)) / 3, 4)
                EarCenterY = Math.Round((aCoords(1, xPT1) + aCoords(1, xPT2) + aCoords(1, xPT3)) / 3, 4)
                'Find left most point of line on center line
                i = 0
                ' Ray casting: count edges that straddle the centroid's horizontal line and cross
                ' it left of the centroid. In the square, only edge 3-0 crosses, at x = 0 <
                ' 0.6667, so the count is 1.
                For intLeftPoint = 0 To intTotalPoints - 1
                    xAU = aCoords(0, aPoints(intLeftPoint))
                    yAU = aCoords(1, aPoints(intLeftPoint))
                    xBV = aCoords(0, aPoints((intLeftPoint + 1) Mod intTotalPoints))
                    yBV = aCoords(1, aPoints((intLeftPoint + 1) Mod intTotalPoints))
                    'check for any line crossing center line only, not both. The Check for two signs should not equal one. 
                    If (yAU - EarCenterY) * (yBV - EarCenterY) < 0 Then

                        ' The straddle test guarantees yBV ≠ yAU, so this interpolation never
                        ' divides by zero.
                        rAmount = Math.Round(xAU + ((xBV - xAU) * (EarCenterY - yAU)) / (yBV - yAU), 4)
                        If rAmount < EarCenterX Then
                            'Collect count of line segments on left side of line that are cut by that line segment
                            i = i + 1
                        End If
                    End If
                Next intLeftPoint
                'If the number of cuts on left then line is in middle the continue, and not totally outside tag structure therefore triangle in is good
                If i Mod 2 Then
                    ' An odd count puts the centroid inside the polygon; next the chord P1→P3 is
                    ' tested against the boundary.
                    xAU = aCoords(0, xPT1)
                    yAU = aCoords(1, xPT1)
                    xBV = aCoords(0, xPT3)
                    yBV = aCoords(1, xPT3)
                    x1Length = xBV - xAU
                    y1Length = yBV - yAU
                    'Not colinear
                    intTry = 1
                    'Check all points for a point inside
                    intCounter = (intPos + 3) Mod intTotalPoints
                    ' Each step forms an edge from (xBV, yBV) to (xCW, yCW), starting at P3.
                    Do While intCounter <> intPos
                        xCW = aCoords(0, aPoints(intCounter))
                        yCW = aCoords(1, aPoints(intCounter))
                        x2Length = xCW - xBV
                        y2Length = yCW - yBV
                        If nodupe(xAU, yAU, xBV, yBV, xCW, yCW) = True AndAlso ((x1Length <> x2Length Or xAU <> xBV Or y1Length <> y2Length Or yAU <> yBV) And x2Length <> 0 And (y1Length - x1Length * y2Length) <> 0) Then
                            ' Solving P1 + t·(P3−P1) = B + s·(C−B) gives t here and s on the next
                            ' line.
                            halfSegLength = Math.Round(((yBV - yAU) + (y2Length * (xAU - xBV)) / x2Length) / (y1Length - (x1Length * y2Length) / x2Length), 4)
                            sAmount = Math.Round(((xAU - xBV) + (halfSegLength * x1Length)) / x2Length, 4)
                            ' A hit strictly inside the chord and anywhere on the edge rejects the
                            ' triple. In the square, edge 2-3 gives t = 1, so the ear stands.
                            If (halfSegLength > 0 And halfSegLength < 1) AndAlso (sAmount >= 0 And sAmount <= 1) Then
                                intTry = 0
                            End If
                        ElseIf nodupe(xAU, yAU, xBV, yBV, xCW, yCW) = True AndAlso x2Length = 0 AndAlso x1Length <> 0 AndAlso y2Length <> 0 Then
                            halfSegLength = Math.Round((xBV - xAU) / x1Length, 4)
                            sAmount = Math.Round(((yAU - yBV) + (halfSegLength * y1Length)) / y2Length, 4)
                            If (halfSegLength > 0 And halfSegLength < 1) AndAlso (sAmount >= 0 And sAmount <= 1) Then
                                intTry = 0
                            End If
                        End If
                        xBV = xCW
                        yBV = yCW
                        intCounter = (intCounter + 1) Mod intTotalPoints
                    Loop
                    'End of Triangle finding program
                End If
                ' Wrapping back to 0 means no position passed.
                If intTry = 0 Then
                    intPos = (intPos + 1) Mod intTotalPoints
                    If intPos = 0 Then
                        intTry = -1
                    End If
                End If
            Loop
            Tri(0) = xPT1
            Tri(1) = xPT2
            Tri(2) = xPT3

            addtolist(result, Tri)
            ' P1 and P3 become adjacent, so the chord is a boundary edge next pass.
            RemovePoint(aPoints, xPT2)
            intTotalPoints = intTotalPoints - 1
            My.Application.DoEvents()
        Loop
        Tri(0) = aPoints(0)
        Tri(1) = aPoints(1)
        Tri(2) = aPoints(2)
        addtolist(result, Tri)
        triangulate = result
    End Function

    ''' <summary>
    ''' False when any two points share both coordinates.
    ''' </summary>
    Private Function nodupe(x1, y1, x2, y2, x3, y3)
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
    ''' Clone keeps later writes to the reused Tri from altering stored triangles.
    ''' </summary>
    Private Sub addtolist(ByRef aList, ByVal aTri)
        Dim x
        If ArrayIsInit(aList) = True Then
            ReDim aList(0)
        Else
            ReDim Preserve aList(UBound(aList) + 1)
        End If
        aList(UBound(aList)) = aTri.Clone()
    End Sub

    ''' <summary>
    ''' Shifts later entries down over the first match, then drops the last slot; triangulate only
    ''' passes values taken from aPoints.
    ''' </summary>
    Private Sub RemovePoint(ByRef aPoints, ByVal point)
        Dim i, x
        For i = 0 To UBound(aPoints)
            If aPoints(i) = point Then
                Exit For
            End If
        Next i

        aPoints(i) = Nothing
        If i < UBound(aPoints) Then
            For x = i + 1 To UBound(aPoints)
                aPoints(x - 1) = aPoints(x)
            Next x
        End If
        ReDim Preserve aPoints(UBound(aPoints) - 1)
    End Sub

    ''' <summary>
    ''' UBound raises an error on an undimensioned array, which the handler turns into True; a
    ''' dimensioned array gives False.
    ''' </summary>
    Private Function ArrayIsInit(ta)
        On Error Resume Next
        If Not String.IsNullOrEmpty(UBound(ta)) Then ArrayIsInit = False
        If Err.Number Then Err.Clear() : ArrayIsInit = True
        On Error GoTo 0
    End Function

End Class
End Namespace
