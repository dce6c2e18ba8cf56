' Merges pairs of four-point faces of a mesh object, held late-bound in oV, into single faces
' until a requested share of the face count has been merged. PolygonReduction first scores every
' face by a size measure relative to the mesh's bounding box. It stores the scores column by
' column in a 14-row array and has QuickSort order the columns by score, so the smallest faces are
' tried first. For each face it then looks among later-ranked faces for one sharing an edge, asks
' the object's isConvex which ordering of the four non-shared points it accepts, rewrites the
' first face with those points and deletes the partner. The object must be set through VOBJ before
' any call, and Compact is called on it only after at least one merge and only when asked.
Option Compare Text

Namespace WindowsApplication1
Public Class clsVOBJPolyReduct

    ''' <summary>
    ''' Mesh object that receives every call in this class, late-bound; it must provide PolyCount,
    ''' the Min and Max bounds, PointIndex, PolygonIndex and the editing methods used below.
    ''' </summary>
    Private oV                  ' vobj class

    Public Property VOBJ() As Object
        Get
            VOBJ = oV
        End Get
        Set(ByVal value As Object)
            oV = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the number of merges done, which is 0 when the object has no faces or no pair could
    ''' be merged. The object is edited in place as faces merge; percent is a share of PolyCount,
    ''' and bCompact asks for a Compact afterwards.
    ''' </summary>
    Function PolygonReduction(ByVal percent, ByVal bCompact)

        Dim i, k, m, n, poscount, polyindex, pntdiff(4, 4), localdiag(4, 4)
        Dim rlength, dx, x1, x2, x3, x4, y1, y2, y3, y4, z1, z2, z3, z4, pntarray, dia1, dia2, dia3, dia4, dia5, dia6
        Dim a1, a2, minpntindex, bRep, pntindex, s12, s23, s34, s41, s13, s24, diag3, z

        poscount = 0
        ' calculate diagonals through polygons
        If oV.PolyCount > 0 Then

            ' Target merge count, rounded by Math.Round's default round-to-even rule: 25 faces at
            ' 10 percent give 2.5, which rounds to 2, while 250 faces give 25.
            dx = Math.Round(oV.PolyCount * (CDbl(percent) / 100), 0)
            ' Bounding-box areas in the XY, XZ and YZ planes; a flat mesh gives 0 for some of
            ' them, which the guards below skip.
            rlength = (oV.MaxX - oV.MinX) * (oV.MaxY - oV.MinY)
            a1 = (oV.MaxX - oV.MinX) * (oV.MaxZ - oV.MinZ)
            a2 = (oV.MaxY - oV.MinY) * (oV.MaxZ - oV.MinZ)
            ' Rows per face column: 0 face index, 1-4 edge lengths, 5-6 diagonals, 7 mean-side
            ' area, 8 area from sides and diagonals, 9-11 row 7 as a percent of each plane area,
            ' 12 their mean (the sort key), 13 the face merged into it. Columns run 0 to
            ' PolyCount, one more than are filled.
            ReDim pntarray(13, oV.PolyCount)

            For i = 0 To oV.PolyCount - 1
                ' Each face is read as exactly four point indices P1 to P4, looked up in
                ' PointIndex for coordinates.
                x1 = oV.PointIndex(oV.PolygonIndex(i).P1).X
                y1 = oV.PointIndex(oV.PolygonIndex(i).P1).y
                z1 = oV.PointIndex(oV.PolygonIndex(i).P1).z
                x2 = oV.PointIndex(oV.PolygonIndex(i).P2).x
                y2 = oV.PointIndex(oV.PolygonIndex(i).P2).y
                z2 = oV.PointIndex(oV.PolygonIndex(i).P2).z
                x3 = oV.PointIndex(oV.PolygonIndex(i).P3).x
                y3 = oV.PointIndex(oV.PolygonIndex(i).P3).y
                z3 = oV.PointIndex(oV.PolygonIndex(i).P3).z
                x4 = oV.PointIndex(oV.PolygonIndex(i).P4).x
                y4 = oV.PointIndex(oV.PolygonIndex(i).P4).y
                z4 = oV.PointIndex(oV.PolygonIndex(i).P4).z
                ' Row 0 keeps the original face index, so after sorting each column still knows
                ' which face it describes.
                pntarray(0, i) = i
                ' S1-2
                dia1 = ((x2 - x1) ^ 2) + ((y2 - y1) ^ 2) + ((z2 - z1) ^ 2)
                ' A sum of squares fails this test only when it is not a number, and then the
                ' length is set to 1000000.
                If dia1 >= 0 Then
                    s12 = Math.Sqrt(dia1)
                Else
                    s12 = 1000000
                End If
                pntarray(1, i) = s12
                ' S2-3
                dia2 = ((x3 - x2) ^ 2) + ((y3 - y2) ^ 2) + ((z3 - z2) ^ 2)
                If dia2 >= 0 Then
                    s23 = Math.Sqrt(dia2)
                Else
                    s23 = 1000000
                End If
                pntarray(2, i) = s23
                ' S3-4
                dia3 = ((x4 - x3) ^ 2) + ((y4 - y3) ^ 2) + ((z4 - z3) ^ 2)
                If dia3 >= 0 Then
                    s34 = Math.Sqrt(dia3)
                Else
                    s34 = 1000000
                End If
                pntarray(3, i) = s34
                ' S4-1
                dia4 = ((x1 - x4) ^ 2) + ((y1 - y4) ^ 2) + ((z1 - z4) ^ 2)
                If dia4 >= 0 Then
                    s41 = Math.Sqrt(dia4)
                Else
                    s41 = 1000000
                End If
                pntarray(4, i) = s41
                ' S1-3
                dia5 = ((x3 - x1) ^ 2) + ((y3 - y1) ^ 2) + ((z3 - z1) ^ 2)
                If dia5 >= 0 Then
                    s13 = Math.Sqrt(dia5)
                Else
                    s13 = 1000000
                End If
                pntarray(5, i) = s13
                ' S2-4
                dia6 = ((x4 - x2) ^ 2) + ((y4 - y2) ^ 2) + ((z4 - z2) ^ 2)
                If dia6 >= 0 Then
                    s24 = Math.Sqrt(dia6)
                Else
                    s24 = 1000000
                End If
                pntarray(6, i) = s24
                ' Mean S Triangle
                pntarray(7, i) = ((s12 + s34) / 2) * ((s23 + s41) / 2)
                'long diag from short diags        A=0.25 sqr [4 d1^2 d2^2 - (d1^2+d2^2-d3^2-d4^2)^2]
                diag3 = (4 * (s13 ^ 2) * (s24 ^ 2)) - (((s23 ^ 2) + (s41 ^ 2) - (s12 ^ 2) - (s34 ^ 2)) ^ 2)
                ' Area from four sides and two diagonals (Bretschneider's form): for a unit square
                ' the sides are 1 and the diagonals √2, so diag3 is 4·2·2 − 0 = 16 and the area is
                ' 0.25·4 = 1. A negative value, from lengths no real quadrilateral has, gives
                ' 1000000.
                If diag3 >= 0 Then
                    pntarray(8, i) = 0.25 * (Math.Sqrt(diag3))
                Else
                    pntarray(8, i) = 1000000
                End If

                ' Row 7 is the product of the mean opposite sides: sides 2, 3, 2, 3 give 2 × 3 =
                ' 6, and with an XY area of 60 row 9 becomes 10. A zero plane area leaves its row
                ' unwritten.
                If rlength <> 0 Then
                    pntarray(9, i) = 100 * pntarray(7, i) / rlength
                End If
                If a2 <> 0 Then
                    pntarray(10, i) = 100 * pntarray(7, i) / a2
                End If
                If a1 <> 0 Then
                    pntarray(11, i) = 100 * pntarray(7, i) / a1
                End If
                pntarray(12, i) = (pntarray(9, i) + pntarray(10, i) + pntarray(11, i)) / 3
            Next i

            ' Sorts columns 0 to PolyCount-1 ascending by row 12; the scores are computed once and
            ' are not refreshed after merges.
            QuickSort(pntarray, 0, oV.PolyCount - 1, 12)

            For i = 0 To oV.PolyCount - 1

                ' Only an active face (StatusFlag 1) with four distinct point indices is a merge
                ' candidate.
                If oV.PolygonIndex(pntarray(0, i)).StatusFlag = 1 And
                    oV.PolygonIndex(pntarray(0, i)).P1 <> oV.PolygonIndex(pntarray(0, i)).P2 And
                    oV.PolygonIndex(pntarray(0, i)).P1 <> oV.PolygonIndex(pntarray(0, i)).P3 And
                    oV.PolygonIndex(pntarray(0, i)).P1 <> oV.PolygonIndex(pntarray(0, i)).P4 And
                    oV.PolygonIndex(pntarray(0, i)).P2 <> oV.PolygonIndex(pntarray(0, i)).P3 And
                    oV.PolygonIndex(pntarray(0, i)).P2 <> oV.PolygonIndex(pntarray(0, i)).P4 And
                    oV.PolygonIndex(pntarray(0, i)).P3 <> oV.PolygonIndex(pntarray(0, i)).P4 Then

                    ' x1
                    localdiag(1, 1) = oV.PolygonIndex(pntarray(0, i)).P1
                    ' Each row m of localdiag holds one edge in columns 1 and 2 and the face's
                    ' other two points in columns 3 and 4: row 1 is edge P1-P2 with P3, P4; row 2
                    ' is P2-P3 with P1, P4; row 3 is P3-P4 with P1, P2; row 4 is P4-P1 with P2,
                    ' P3. pntdiff uses the same layout for the candidate face.
                    localdiag(1, 2) = oV.PolygonIndex(pntarray(0, i)).P2
                    localdiag(1, 3) = oV.PolygonIndex(pntarray(0, i)).P3
                    localdiag(1, 4) = oV.PolygonIndex(pntarray(0, i)).P4

                    ' x2
                    localdiag(2, 1) = oV.PolygonIndex(pntarray(0, i)).P2
                    localdiag(2, 2) = oV.PolygonIndex(pntarray(0, i)).P3
                    localdiag(2, 3) = oV.PolygonIndex(pntarray(0, i)).P1
                    localdiag(2, 4) = oV.PolygonIndex(pntarray(0, i)).P4

                    ' x3
                    localdiag(3, 1) = oV.PolygonIndex(pntarray(0, i)).P3
                    localdiag(3, 2) = oV.PolygonIndex(pntarray(0, i)).P4
                    localdiag(3, 3) = oV.PolygonIndex(pntarray(0, i)).P1
                    localdiag(3, 4) = oV.PolygonIndex(pntarray(0, i)).P2

                    ' x4
                    localdiag(4, 1) = oV.PolygonIndex(pntarray(0, i)).P4
                    localdiag(4, 2) = oV.PolygonIndex(pntarray(0, i)).P1
                    localdiag(4, 3) = oV.PolygonIndex(pntarray(0, i)).P2
                    localdiag(4, 4) = oV.PolygonIndex(pntarray(0, i)).P3
                    ' Stays -1 when no later face shares an edge, which skips the merge step
                    ' below.
                    minpntindex = -1

                    ' Only faces ranked after i are searched, so face i is paired with one of
                    ' equal or larger score; polyindex keeps the face being tested.
                    For k = i + 1 To oV.PolyCount - 1

                        polyindex = pntarray(0, k)

                        If polyindex <> pntarray(0, i) And
                            oV.PolygonIndex(polyindex).StatusFlag = 1 And
                            oV.PolygonIndex(polyindex).P1 <> oV.PolygonIndex(polyindex).P2 And
                            oV.PolygonIndex(polyindex).P1 <> oV.PolygonIndex(polyindex).P3 And
                            oV.PolygonIndex(polyindex).P1 <> oV.PolygonIndex(polyindex).P4 And
                            oV.PolygonIndex(polyindex).P2 <> oV.PolygonIndex(polyindex).P3 And
                            oV.PolygonIndex(polyindex).P2 <> oV.PolygonIndex(polyindex).P4 And
                            oV.PolygonIndex(polyindex).P3 <> oV.PolygonIndex(polyindex).P4 Then

                            ' x1
                            pntdiff(1, 1) = oV.PolygonIndex(polyindex).P1
                            pntdiff(1, 2) = oV.PolygonIndex(polyindex).P2
                            pntdiff(1, 3) = oV.PolygonIndex(polyindex).P3
                            pntdiff(1, 4) = oV.PolygonIndex(polyindex).P4

                            ' x2
                            pntdiff(2, 1) = oV.PolygonIndex(polyindex).P2
                            pntdiff(2, 2) = oV.PolygonIndex(polyindex).P3
                            pntdiff(2, 3) = oV.PolygonIndex(polyindex).P1
                            pntdiff(2, 4) = oV.PolygonIndex(polyindex).P4

                            ' x3
                            pntdiff(3, 1) = oV.PolygonIndex(polyindex).P3
                            pntdiff(3, 2) = oV.PolygonIndex(polyindex).P4
                            pntdiff(3, 3) = oV.PolygonIndex(polyindex).P1
                            pntdiff(3, 4) = oV.PolygonIndex(polyindex).P2

                            ' x4
                            pntdiff(4, 1) = oV.PolygonIndex(polyindex).P4
                            pntdiff(4, 2) = oV.PolygonIndex(polyindex).P1
                            pntdiff(4, 3) = oV.PolygonIndex(polyindex).P2
                            pntdiff(4, 4) = oV.PolygonIndex(polyindex).P3

                            ' Reset for each candidate, so a value other than -1 after the m loop
                            ' means this candidate shares an edge.
                            minpntindex = -1
                            pntindex = -1
                            ' Compares every edge row of face i with every edge row of the
                            ' candidate; minpntindex and pntindex name the rows whose edges
                            ' matched.
                            For m = 1 To 4
                                For n = 1 To 4
                                    ' This matches when both faces list the shared edge with its
                                    ' points in the same or in the opposite order.
                                    If (localdiag(m, 1) = pntdiff(n, 1) And localdiag(m, 2) = pntdiff(n, 2)) Or
                                        (localdiag(m, 1) = pntdiff(n, 2) And localdiag(m, 2) = pntdiff(n, 1)) Then
                                        minpntindex = m
                                        pntindex = n
                                        Exit For
                                    End If
                                    If minpntindex <> -1 Then
                                        Exit For
                                    End If
                                Next n
                            Next m
                            ' Ends the k search at the first candidate sharing an edge, leaving
                            ' polyindex and pntdiff on that face.
                            If minpntindex <> -1 Then
                                Exit For
                            End If
                        End If
                    Next k
                    If minpntindex <> -1 Then
                        bRep = False
                        ' The names are reused: x1 and y1 now hold the point indices of face i
                        ' away from the shared edge, x2 and y2 those of the partner face; the two
                        ' shared points are left out of the merged face.
                        x1 = localdiag(minpntindex, 3)
                        y1 = localdiag(minpntindex, 4)
                        x2 = pntdiff(pntindex, 3)
                        y2 = pntdiff(pntindex, 4)
                        ' does it mean that the polygons can be replaced???
                        If oV.isConvex(x1, y1, x2, y2, 0, False) = True Then
                            bRep = True
                        Else
                            ' The second try swaps the partner's two points, and the swap below
                            ' puts x1, y1, x2, y2 into that same order, so UpdatePolygonPoints
                            ' gets the accepted order.
                            If oV.isConvex(x1, y1, y2, x2, 0, False) = True Then
                                z = x2
                                x2 = y2
                                y2 = z
                                bRep = True
                            Else
                                ' The third try interleaves the points as x1, x2, y1, y2; the swap
                                ' again rearranges the variables into the order passed.
                                If oV.isConvex(x1, x2, y1, y2, 0, False) = True Then
                                    z = x2
                                    x2 = y1
                                    y1 = z
                                    bRep = True
                                End If
                            End If
                        End If
                        If bRep = True And poscount < dx Then
                            ' A merge needs an accepted order and must stay within dx; face i
                            ' takes the four points, row 13 records the partner, and DelVPolygon
                            ' is called on it.
                            oV.UpdatePolygonPoints(pntarray(0, i), x1, y1, x2, y2)
                            oV.DelVPolygon(polyindex)
                            pntarray(13, i) = polyindex
                            poscount = poscount + 1
                        End If
                        ' This is checked only after a neighbour was found. With dx 0, the loop
                        ' ends at the first such face, without any merge.
                        If poscount >= dx Then
                            Exit For
                        End If
                    End If
                End If
            Next i
            ' Compact runs once, after all merges, and only when at least one merge happened.
            If poscount > 0 And bCompact = True Then
                oV.Compact()
            End If
        End If
        ' At most dx, since a merge is only made while poscount is below dx.
        PolygonReduction = poscount
    End Function

    ''' <summary>
    ''' Sorts columns loBound to hiBound of the two-dimensional vec ascending by row SortField,
    ''' moving whole columns so every row stays with its key. vec is an array reference, so the
    ''' caller's array is sorted in place.
    ''' </summary>
    Private Sub QuickSort(ByVal vec, ByVal loBound, ByVal hiBound, ByVal SortField)
        ' /* Sorts elements from `lo' to `hi' (inclusive) of array `vec'.  Uses a recursive
        '   *  Quicksort algorithm.
        '         */
        Dim loSwap, hiSwap As Object
        Dim temp As Object
        Dim i As Object
        ' Holds the pivot column; it is sized by the first dimension, the row count, and reused on
        ' each pass of the outer loop.
        Dim zz(UBound(vec)) As Object
        Dim j As Object
        Dim bStart As Object

        ' Set once the right part has fewer than two columns, which ends the loop.
        bStart = False

        Do

            ' /* Two items to sort */
            If (hiBound - loBound = 1) Then
                ' Orders a two-column range directly; the partition below still runs and leaves
                ' such a pair as it is.
                If vec(SortField, loBound) > vec(SortField, hiBound) Then
                    For i = 0 To UBound(vec)
                        temp = vec(i, hiBound)
                        vec(i, hiBound) = vec(i, loBound)
                        vec(i, loBound) = temp
                    Next i
                End If
            End If


            ' /* Three or more items to sort */
            For j = 0 To UBound(vec)
                ' The middle column, e.g. Int((0 + 9) / 2) = 4, is copied to zz and swapped into
                ' loBound, where it serves as the pivot.
                zz(j) = vec(j, Int((loBound + hiBound) / 2))
                vec(j, Int((loBound + hiBound) / 2)) = vec(j, loBound)
                vec(j, loBound) = zz(j)
            Next j

            loSwap = loBound + 1
            hiSwap = hiBound

            Do
                ' loSwap moves past columns whose key is not above the pivot.
                Do While (loSwap < hiSwap) And (vec(SortField, loSwap) <= zz(SortField))
                    loSwap = loSwap + 1
                Loop
                ' hiSwap moves past columns above the pivot and stops at loBound at the latest,
                ' since that column holds the pivot itself.
                Do While (vec(SortField, hiSwap) > zz(SortField))
                    hiSwap = hiSwap - 1
                Loop
                ' Swaps a left column above the pivot with a right column not above it.
                If (loSwap < hiSwap) Then
                    For i = 0 To UBound(vec)
                        temp = vec(i, loSwap)
                        vec(i, loSwap) = vec(i, hiSwap)
                        vec(i, hiSwap) = temp
                    Next i
                End If
            Loop While (loSwap < hiSwap)

            ' Put the pivot back in its proper place.

            For j = 0 To UBound(vec)
                ' The pivot goes to hiSwap: columns left of it are not above it and those right of
                ' it are above it, so equal keys end on the left.
                vec(j, loBound) = vec(j, hiSwap)
                vec(j, hiSwap) = zz(j)
            Next j

            ' Recurses only when the left part has two or more columns.
            If loBound < (hiSwap - 1) Then
                QuickSort(vec, loBound, hiSwap - 1, SortField)
            End If
            ' The right part is handled by the next pass of the Do loop instead of another call.
            If hiSwap + 1 < hiBound Then
                loBound = hiSwap + 1
            Else
                bStart = True
            End If

        Loop While (bStart = False)


    End Sub


End Class
End Namespace
