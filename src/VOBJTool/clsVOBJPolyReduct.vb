' Merges pairs of four-point polygons of a ClsVOBJ that share an edge into single quadrilaterals,
' which lowers the object's polygon count. PolygonReduction first measures every polygon into a
' table whose row 0 holds the polygon index. The measures are edge lengths, diagonals, two area
' estimates and the area relative to the object's bounding-box faces. VectorMath then reorders
' that table, and the method walks the polygons in that order, looking for a later polygon that
' shares a directed edge. If the four corners off that edge form a convex quad, the first polygon
' is rewritten with them and the second is deleted, until the requested percentage of the starting
' count has been merged. The private QuickSort sorts the columns of such a table ascending by one
' row.
Option Compare Text
Option Strict Off
Option Explicit On

Namespace VOBJTool
Public Class clsVOBJPolyReduct
	
	
	'**************************************************************************************
	'Function Name    : PolygonReduction
	'Return           : Integer
	'Parameters       : (ByVal percent As Integer, ByVal bCompact As Boolean, ByRef oV As ClsVOBJ) (I)
	'Date             : 09 Nov 2001
	'Note             : Dont chnange the order of the edges
	'**************************************************************************************
	Public Function PolygonReduction(ByVal percent As Integer, ByVal bCompact As Boolean, ByRef oV As ClsVOBJ) As Integer
		Dim edgelen1 As Double
		Dim edgelen2 As Double
		Dim edgelen3 As Double
		Dim edgelen4 As Double
		Dim diag13 As Double
		Dim diag24 As Double
		Dim Ptemp(,) As Integer
		Dim Ptemp2(,) As Integer
		Dim dup As Integer
		Dim i, j, k As Integer
		Dim isquad As Boolean
		Dim edgelen12 As Double
		Dim edgelen22 As Double
		Dim edgelen32 As Double
		Dim edgelen42 As Double
		Dim diag1 As Double
		Dim diag2 As Double
		Dim ToParZide As Double
		Dim l As Integer
		Dim isimilar1, isimilar2 As Integer
		Dim Ax, Ay, Az, Bx, By, Bz, Cx, Cy, Cz, Dx, Dy, Dz As Double
		Dim ExA, ExB, ExC, EyA, EyB As Integer
		Dim objarea, objareawid, objareahgt As Double
		Dim lenarr(,) As Double
		Dim maxpolycount As Integer
		Dim polycont As Integer
		Dim VMath As New VectorMath

		
		' Both tables are used 1-based, rows and columns 1 to 4. Row k holds edge k of a polygon
		' in columns 1 and 2 (P1-P2, P2-P3, P3-P4, P4-P1) and the two corners off that edge in
		' columns 3 and 4.
		ReDim Ptemp(4, 4)
		ReDim Ptemp2(4, 4)
		
		' With no polygons the function returns its default of 0 without touching the object.
		If oV.PolyCount <= 0 Then Exit Function
		' Merge limit: 200 polygons at 25 percent give 50. Math.Round rounds halves to even, so 10
		' polygons at 25 percent give 2.
		maxpolycount = System.Math.Round(oV.PolyCount * (percent / 100), 0)
		' Bounding-box face areas for XY, XZ and YZ. A flat object makes one of them 0, and the
		' matching relative-area row below is then left at 0.
		objarea = (oV.MaxX - oV.MinX) * (oV.MaxY - oV.MinY)
		objareahgt = (oV.MaxX - oV.MinX) * (oV.MaxZ - oV.MinZ)
		objareawid = (oV.MaxY - oV.MinY) * (oV.MaxZ - oV.MinZ)
		' One column per polygon: row 0 is the polygon index, rows 1-4 edges AB, BC, CD and DA,
		' rows 5-6 diagonals AC and BD, rows 7-8 two area estimates, rows 9-11 area as a percent
		' of each box face, row 12 their average and row 13 the absorbed partner.
		ReDim lenarr(13, oV.PolyCount)

		For i = 0 To oV.PolyCount - 1
			Ax = oV.PointIndex(oV.PolygonIndex(i).P1).X
			Ay = oV.PointIndex(oV.PolygonIndex(i).P1).y
			Az = oV.PointIndex(oV.PolygonIndex(i).P1).z
			Bx = oV.PointIndex(oV.PolygonIndex(i).P2).x
			By = oV.PointIndex(oV.PolygonIndex(i).P2).y
			Bz = oV.PointIndex(oV.PolygonIndex(i).P2).z
			Cx = oV.PointIndex(oV.PolygonIndex(i).P3).x
			Cy = oV.PointIndex(oV.PolygonIndex(i).P3).y
			Cz = oV.PointIndex(oV.PolygonIndex(i).P3).z
			Dx = oV.PointIndex(oV.PolygonIndex(i).P4).x
			Dy = oV.PointIndex(oV.PolygonIndex(i).P4).y
			Dz = oV.PointIndex(oV.PolygonIndex(i).P4).z

			lenarr(0, i) = i
			edgelen12 = ((Bx - Ax) ^ 2) + ((By - Ay) ^ 2) + ((Bz - Az) ^ 2)
			If edgelen12 >= 0 Then
				edgelen1 = System.Math.Sqrt(edgelen12)
			Else
				edgelen1 = 1000000
			End If
			lenarr(1, i) = edgelen1

			edgelen22 = ((Cx - Bx) ^ 2) + ((Cy - By) ^ 2) + ((Cz - Bz) ^ 2)
			If edgelen22 >= 0 Then
				edgelen2 = System.Math.Sqrt(edgelen22)
			Else
				edgelen2 = 1000000
			End If
			lenarr(2, i) = edgelen2

			edgelen32 = ((Dx - Cx) ^ 2) + ((Dy - Cy) ^ 2) + ((Dz - Cz) ^ 2)
			If edgelen32 >= 0 Then
				edgelen3 = System.Math.Sqrt(edgelen32)
			Else
				edgelen3 = 1000000
			End If
			lenarr(3, i) = edgelen3

			edgelen42 = ((Ax - Dx) ^ 2) + ((Ay - Dy) ^ 2) + ((Az - Dz) ^ 2)
			If edgelen42 >= 0 Then
				edgelen4 = System.Math.Sqrt(edgelen42)
			Else
				edgelen4 = 1000000
			End If
			lenarr(4, i) = edgelen4

			diag1 = ((Cx - Ax) ^ 2) + ((Cy - Ay) ^ 2) + ((Cz - Az) ^ 2)
			If diag1 >= 0 Then
				diag13 = System.Math.Sqrt(diag1)
			Else
				diag13 = 1000000
			End If
			lenarr(5, i) = diag13

			diag2 = ((Dx - Bx) ^ 2) + ((Dy - By) ^ 2) + ((Dz - Bz) ^ 2)
			If diag2 >= 0 Then
				diag24 = System.Math.Sqrt(diag2)
			Else
				diag24 = 1000000
			End If
			lenarr(6, i) = diag24
			' Multiplies the means of opposite edges: edges 2, 3, 2, 3 give ((2+2)/2)*((3+3)/2) =
			' 6.
			lenarr(7, i) = (((edgelen1 + edgelen3) / 2) * ((edgelen2 + edgelen4) / 2)) 'Area
			' Quadrilateral area from diagonals p, q and sides: 0.25*Sqrt(4p²q² - (b²+d²-a²-c²)²).
			' A negative radicand, which comes from inconsistent lengths, stores 1000000 instead.
			ToParZide = 4 * (diag13 ^ 2) * (diag24 ^ 2) - (((edgelen2 ^ 2) + (edgelen4 ^ 2) - (edgelen1 ^ 2) - (edgelen3 ^ 2)) ^ 2)
			If ToParZide >= 0 Then
				lenarr(8, i) = 0.25 * System.Math.Sqrt(ToParZide)
			Else
				lenarr(8, i) = 1000000
			End If
			If objarea <> 0 Then
				' With row 7 equal to 6 and an XY face of 100, this stores 6 percent.
				lenarr(9, i) = (100 * (lenarr(7, i))) / objarea
			End If
			If objareawid <> 0 Then
				lenarr(10, i) = 100 * lenarr(7, i) / objareawid
			End If
			If objareahgt <> 0 Then
				lenarr(11, i) = 100 * lenarr(7, i) / objareahgt
			End If
			' Sort key is the average of the three percentages, so 6, 3 and 0 give 3.
			lenarr(12, i) = (lenarr(9, i) + lenarr(10, i) + lenarr(11, i)) / 3
		Next i

		' Reorders whole columns with 12 as its field argument; afterwards the polygon at sorted
		' position i is reached through lenarr(0, i).
		Call VMath.QuickSort(lenarr, 0, oV.PolyCount - 1, 12, 0)
		For i = 0 To oV.PolyCount - 1
			' Only quads with StatusFlag 1 and four distinct point indices take part, so no edge
			' has zero length.
			If oV.PolygonIndex(lenarr(0, i)).StatusFlag = 1 And oV.PolygonIndex(lenarr(0, i)).P1 <> oV.PolygonIndex(lenarr(0, i)).P2 And oV.PolygonIndex(lenarr(0, i)).P1 <> oV.PolygonIndex(lenarr(0, i)).P3 And oV.PolygonIndex(lenarr(0, i)).P1 <> oV.PolygonIndex(lenarr(0, i)).P4 And oV.PolygonIndex(lenarr(0, i)).P2 <> oV.PolygonIndex(lenarr(0, i)).P3 And oV.PolygonIndex(lenarr(0, i)).P2 <> oV.PolygonIndex(lenarr(0, i)).P4 And oV.PolygonIndex(lenarr(0, i)).P3 <> oV.PolygonIndex(lenarr(0, i)).P4 Then


				Ptemp(1, 1) = oV.PolygonIndex(lenarr(0, i)).P1
				Ptemp(1, 2) = oV.PolygonIndex(lenarr(0, i)).P2
				Ptemp(1, 3) = oV.PolygonIndex(lenarr(0, i)).P3
				Ptemp(1, 4) = oV.PolygonIndex(lenarr(0, i)).P4

				Ptemp(2, 1) = oV.PolygonIndex(lenarr(0, i)).P2
				Ptemp(2, 2) = oV.PolygonIndex(lenarr(0, i)).P3
				Ptemp(2, 3) = oV.PolygonIndex(lenarr(0, i)).P1
				Ptemp(2, 4) = oV.PolygonIndex(lenarr(0, i)).P4

				Ptemp(3, 1) = oV.PolygonIndex(lenarr(0, i)).P3
				Ptemp(3, 2) = oV.PolygonIndex(lenarr(0, i)).P4
				Ptemp(3, 3) = oV.PolygonIndex(lenarr(0, i)).P1
				Ptemp(3, 4) = oV.PolygonIndex(lenarr(0, i)).P2

				Ptemp(4, 1) = oV.PolygonIndex(lenarr(0, i)).P4
				Ptemp(4, 2) = oV.PolygonIndex(lenarr(0, i)).P1
				Ptemp(4, 3) = oV.PolygonIndex(lenarr(0, i)).P2
				Ptemp(4, 4) = oV.PolygonIndex(lenarr(0, i)).P3
				' Stays -1 if no later polygon passes the filter, and then no merge is tried.
				isimilar1 = -1
				' Only positions after i are searched, so a polygon already handled as i is never
				' picked again as a partner.
				For j = i + 1 To oV.PolyCount - 1
					dup = lenarr(0, j)
					If dup <> lenarr(0, i) And oV.PolygonIndex(dup).StatusFlag = 1 And oV.PolygonIndex(dup).P1 <> oV.PolygonIndex(dup).P2 And oV.PolygonIndex(dup).P1 <> oV.PolygonIndex(dup).P3 And oV.PolygonIndex(dup).P1 <> oV.PolygonIndex(dup).P4 And oV.PolygonIndex(dup).P2 <> oV.PolygonIndex(dup).P3 And oV.PolygonIndex(dup).P2 <> oV.PolygonIndex(dup).P4 And oV.PolygonIndex(dup).P3 <> oV.PolygonIndex(dup).P4 Then

						Ptemp2(1, 1) = oV.PolygonIndex(dup).P1
						Ptemp2(1, 2) = oV.PolygonIndex(dup).P2
						Ptemp2(1, 3) = oV.PolygonIndex(dup).P3
						Ptemp2(1, 4) = oV.PolygonIndex(dup).P4

						Ptemp2(2, 1) = oV.PolygonIndex(dup).P2
						Ptemp2(2, 2) = oV.PolygonIndex(dup).P3
						Ptemp2(2, 3) = oV.PolygonIndex(dup).P1
						Ptemp2(2, 4) = oV.PolygonIndex(dup).P4

						Ptemp2(3, 1) = oV.PolygonIndex(dup).P3
						Ptemp2(3, 2) = oV.PolygonIndex(dup).P4
						Ptemp2(3, 3) = oV.PolygonIndex(dup).P1
						Ptemp2(3, 4) = oV.PolygonIndex(dup).P2

						Ptemp2(4, 1) = oV.PolygonIndex(dup).P4
						Ptemp2(4, 2) = oV.PolygonIndex(dup).P1
						Ptemp2(4, 3) = oV.PolygonIndex(dup).P2
						Ptemp2(4, 4) = oV.PolygonIndex(dup).P3

						isimilar1 = -1
						isimilar2 = -1
						k = 1
						Do 
							l = 1
							Do 
								' Edges match only when both point indices agree in the same
								' direction; an edge stored in reverse order does not count.
								If Ptemp(k, 1) = Ptemp2(l, 1) And Ptemp(k, 2) = Ptemp2(l, 2) Then
									isimilar1 = k
									isimilar2 = l
									Exit Do
								End If
								If isimilar1 <> - 1 Then Exit Do
								l = l + 1
							Loop While l <= 4
							k = k + 1
						Loop While k <= 4
						' Leaving the For here keeps dup pointing at the partner that was found.
						If isimilar1 <> - 1 Then Exit For
					End If
				Next j

				If isimilar1 <> - 1 Then
					isquad = False

					' The corners off the shared edge, ExA and EyA from polygon i and ExB and EyB
					' from the partner, form the candidate merged quad.
					ExA = Ptemp(isimilar1, 3)
					EyA = Ptemp(isimilar1, 4)
					ExB = Ptemp2(isimilar2, 3)
					EyB = Ptemp2(isimilar2, 4)

					' Three corner orders are tried. Each swap below rearranges the variables into
					' the order that passed, so the third test leaves ExA, old ExB, old EyA, EyB.
					If oV.isConvex(ExA, EyA, ExB, EyB, 0, False) = True Then
						isquad = True
					ElseIf oV.isConvex(ExA, EyA, EyB, ExB, 0, False) = True Then
						ExC = ExB
						ExB = EyB
						EyB = ExC
						isquad = True
					ElseIf oV.isConvex(ExA, ExB, EyA, EyB, 0, False) = True Then
						ExC = ExB
						ExB = EyA
						EyA = ExC
						isquad = True
					End If
					If isquad Then
						' Polygon i is rewritten in place with the new corners, then the partner
						' is removed; row 13 records which partner was absorbed.
						Call oV.UpdatePolyGonPoints(lenarr(0, i), ExA, EyA, ExB, EyB)
						Call oV.DelVPolygon(dup)
						lenarr(13, i) = dup
						polycont = polycont + 1
					End If
					' Checked after every found pair, whether merged or not. With percent 0 the
					' limit is 0, so the loop stops at the first pair found.
					If maxpolycount <= polycont Then Exit For
				End If
			End If
		Next i
		' Compact runs only when at least one merge happened and the caller asked for it.
		If polycont > 0 And bCompact = True Then
			Call oV.Compact()
		End If
		VMath = Nothing
		' Returns the number of merges, which equals the number of polygons removed.
		PolygonReduction = polycont
	End Function
	''' <summary>
	''' Sorts columns loBound to hiBound of a two-dimensional array ascending by the value in row
	''' SortField, moving every row of a column together. The array is changed in place through its
	''' reference, and the sort recurses on the right part while looping on the left.
	''' </summary>
	Private Sub QuickSort(ByVal vec As Object, ByVal loBound As Object, ByVal hiBound As Object, ByVal SortField As Object)
		Dim loSwap As Object
		Dim hiSwap As Object
		Dim temp As Object
		Dim tarr(UBound(vec)) As Object
		Dim i As Object
		Dim j As Object
		Dim d As Object

		' Two items to sort.
		d = False
		Do 
			' A two-column range is put in order here, but the general pass still runs after it.
			If hiBound - loBound = 1 Then
				If vec(SortField, loBound) > vec(SortField, hiBound) Then
					For j = 0 To UBound(vec)
						temp = vec(j, hiBound)
						vec(j, hiBound) = vec(j, loBound)
						vec(j, loBound) = temp
					Next j
				End If
			End If

			' The middle column becomes the pivot: it is copied to tarr and swapped into loBound,
			' where it also stops the leftward scan below.
			For i = 0 To UBound(vec)
				tarr(i) = vec(i, Int((loBound + hiBound) / 2))
				vec(i, Int((loBound + hiBound) / 2)) = vec(i, loBound)
				vec(i, loBound) = tarr(i)
			Next i

			' Begin the search.
			hiSwap = loBound + 1
			loSwap = hiBound
			Do
				' hiSwap stops on the first key above the pivot and loSwap on the first key not
				' above it; such pairs are swapped until the two indexes cross.
				Do While hiSwap < loSwap And vec(SortField, hiSwap) <= tarr(SortField)
					hiSwap = hiSwap + 1
				Loop
				Do While vec(SortField, loSwap) > tarr(SortField)
					loSwap = loSwap - 1
				Loop
				If hiSwap < loSwap Then
					For j = 0 To UBound(vec)
						temp = vec(j, hiSwap)
						vec(j, hiSwap) = vec(j, loSwap)
						vec(j, loSwap) = temp
					Next j
				End If
			Loop While hiSwap < loSwap

			' Move the pivot value to the vector.
			For i = 0 To UBound(vec)
				' loSwap ends at the last position not above the pivot, so the pivot lands there
				' with smaller or equal keys to its left.
				vec(i, loBound) = vec(i, loSwap)
				vec(i, loSwap) = tarr(i)
			Next i

			' See which part of the vector we need to sort next.
			If loBound < loSwap - 1 Then
				' With keys 5, 1, 4, pivot 1 ends at position 0 and nothing remains on its left.
				' The next pass then sorts 5, 4 as a two-item range, giving 1, 4, 5.
				If loSwap + 1 < hiBound Then QuickSort(vec, loSwap + 1, hiBound, SortField)
				hiBound = loSwap - 1
			ElseIf loSwap + 1 < hiBound Then 
				loBound = loSwap + 1
			Else
				' Both parts hold at most one column, so sorting ends.
				d = True
			End If
		Loop While d = False
	End Sub
End Class
End Namespace
