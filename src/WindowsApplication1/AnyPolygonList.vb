' Holds polygons as lists of point indices and moves them through a conversion pipeline. Add
' parses comma-separated index text into the spare slot past Count, keeping one empty polygon at
' the end of the array and tracking the smallest and largest index and the distinct color IDs
' seen. AddCoordsFromVectorList then resolves each index against a VectorList, fills per-point
' coordinates, shifts and scales each polygon, and removes polygons it cannot use.
' AdjustPolyOrientation rotates those filled coordinates, so it depends on that earlier step.
' CreateQuadPolyList turns each polygon into four-corner entries, splitting larger ones by
' triangulation, and DebugDump renders the whole state as a text table.
Option Compare Text
Option Explicit On
Imports System.Math
Imports System.Drawing

Namespace WindowsApplication1
Public Class AnyPolygonList

    ''' <summary>
    ''' Number of stored polygons, which is also the index where the next Add writes.
    ''' </summary>
    Public Count As Integer
    ''' <summary>
    ''' Sized Count + 1: slots 0 to Count - 1 hold stored polygons, and slot Count holds an empty
    ''' polygon that Add fills in place before growing the array by one.
    ''' </summary>
    Public Polygons() As AnyPolygon

    ''' <summary>
    ''' -1 means no numeric index has been seen yet. The first one sets both values, so after
    ''' "4,9,2" MinPoint is 2 and MaxPoint is 9. AdjustOffset and the compaction in
    ''' AddCoordsFromVectorList leave both unchanged.
    ''' </summary>
    Public MinPoint As Integer = -1
    Public MaxPoint As Integer = -1

    ''' <summary>
    ''' Counts the distinct color IDs passed to Add. The matching text list holds them as "id|id|"
    ''' with a trailing bar. UpdatePolyColorID changes neither.
    ''' </summary>
    Public UsedColorsCount As Integer = 0
    Private UsedCOlorsList As String

    ''' <summary>
    ''' Starts with Count 0 and one spare slot, so the first Add can write to Polygons(0) without
    ''' resizing.
    ''' </summary>
    Public Sub New()

        Me.Count = 0
        ReDim Me.Polygons(0)
        Me.Polygons(0) = New AnyPolygon

    End Sub

    ''' <summary>
    ''' Erase leaves Polygons as Nothing, so any later member that indexes it, including Add,
    ''' throws.
    ''' </summary>
    Public Sub Terminate()

        Erase Me.Polygons

    End Sub

    ''' <summary>
    ''' Stores one polygon from text such as "4,9,2", with each field becoming one point index. Text
    ''' without a comma, or with fewer than three fields (e.g. "4,9"), is dropped silently and Count
    ''' stays the same.
    ''' </summary>
    Public Sub Add(ByVal sPoints As String, ByVal Comment As String, ByVal ColorID As Integer, ByVal Color As Structures.OColor, ByVal Alpha As Integer, ByVal Shadow As Integer, ByVal MatName As String)

        Dim lSpCount As Integer
        Dim s_a_VB() As String
        Dim lVal As Integer

        If InStr(sPoints, ",") = 0 Then Exit Sub

        s_a_VB = Split(sPoints, ",")
        If UBound(s_a_VB) < 2 Then Exit Sub

        ' NumPoints counts every field from Split, including empty or non-numeric ones that the
        ' loop below does not write.
        Me.Polygons(Me.Count).NumPoints = UBound(s_a_VB) + 1
        Me.Polygons(Me.Count).Comment = Comment
        Me.Polygons(Me.Count).ColorID = ColorID
        Me.Polygons(Me.Count).Alpha = Alpha
        Me.Polygons(Me.Count).Shadow = Shadow
        Me.Polygons(Me.Count).MatName = MatName
        Me.Polygons(Me.Count).Color = Color

        For lSpCount = 0 To UBound(s_a_VB)
            ' CInt rounds fractional text, so "3.6" becomes 4. The running minimum and maximum
            ' span all polygons added so far, not just this one.
            If s_a_VB(lSpCount) <> "" And IsNumeric(s_a_VB(lSpCount)) Then
                lVal = CInt(s_a_VB(lSpCount))
                If Me.MinPoint = -1 Then
                    Me.MinPoint = lVal
                    Me.MaxPoint = lVal
                Else
                    If Me.MinPoint > lVal Then Me.MinPoint = lVal
                    If Me.MaxPoint < lVal Then Me.MaxPoint = lVal
                End If
                Me.Polygons(Me.Count).Points(lSpCount) = lVal
            End If
            ' Lets the UI process pending messages between points during long inputs.
            My.Application.DoEvents()
        Next lSpCount

        ' Count advances only after all fields are written, and a new empty slot is appended to
        ' restore the one-spare-slot layout.
        Me.Count = Me.Count + 1
        ReDim Preserve Me.Polygons(Me.Count)
        Me.Polygons(Me.Count) = New AnyPolygon

        ' The ID is searched for as a whole "|"-delimited entry. It is added to the list and counted only
        ' when that entry is not already found.
        If InStr("|" & UsedCOlorsList, "|" & ColorID & "|", CompareMethod.Text) = 0 Then
            Me.UsedCOlorsList = Me.UsedCOlorsList & ColorID & "|"
            Me.UsedColorsCount = Me.UsedColorsCount + 1
        End If

    End Sub

    ''' <summary>
    ''' Sets only the ColorID of the polygon at array index ID. To target a stored polygon, ID must
    ''' be below Count.
    ''' </summary>
    Public Sub UpdatePolyColorID(ByVal ID As Integer, ByVal NewColorID As Integer)

        Me.Polygons(ID).ColorID = NewColorID

    End Sub

    ''' <summary>
    ''' Adds Off to every point index of every stored polygon. For example, Off 10 turns 4,9,2 into
    ''' 14,19,12. MinPoint and MaxPoint keep their old values.
    ''' </summary>
    Public Sub AdjustOffset(ByVal Off As Integer)

        Dim i As Integer
        Dim j As Integer

        If Me.Count = 0 Then Exit Sub

        For i = 0 To Me.Count - 1
            For j = 0 To Me.Polygons(i).NumPoints - 1
                Me.Polygons(i).Points(j) = Me.Polygons(i).Points(j) + Off
            Next
        Next

    End Sub

    ''' <summary>
    ''' Changes only the given quad list, not this list's polygons: all four corner indices of each
    ''' of its Count entries get Off added.
    ''' </summary>
    Public Sub AdjustOffsetQuads(ByVal Off As Integer, ByRef oQuadPolyLst As QuadPolyList)

        Dim i As Integer

        If oQuadPolyLst.Count = 0 Then Exit Sub

        For i = 0 To oQuadPolyLst.Count - 1
            oQuadPolyLst.Polygons(i).P1 = oQuadPolyLst.Polygons(i).P1 + Off
            oQuadPolyLst.Polygons(i).P2 = oQuadPolyLst.Polygons(i).P2 + Off
            oQuadPolyLst.Polygons(i).P3 = oQuadPolyLst.Polygons(i).P3 + Off
            oQuadPolyLst.Polygons(i).P4 = oQuadPolyLst.Polygons(i).P4 + Off
            My.Application.DoEvents()
        Next

    End Sub

    ''' <summary>
    ''' Resolves each polygon's point indices against Vectlist, then shifts and scales the
    ''' coordinates. It removes polygons that cannot be resolved or collapse to a point. It returns
    ''' their messages joined together, or an empty string when none fail. On an empty list the
    ''' early exit returns Nothing instead.
    ''' </summary>
    Public Function AddCoordsFromVectorList(ByRef Vectlist As VectorList) As String

        Dim bFirst As Boolean
        Dim bIgnore As Boolean
        Dim MinVal As Double
        Dim MinX As Double
        Dim MinY As Double
        Dim MinZ As Double
        Dim MaxX As Double
        Dim MaxY As Double
        Dim MaxZ As Double
        Dim TotX As Double
        Dim TotY As Double
        Dim TotZ As Double
        Dim Mult As Double
        Dim TmpX
        Dim TmpY
        Dim TmpZ
        Dim TmpDist
        Dim InvDist As Integer
        Dim SubX As Double
        Dim SubY As Double
        Dim SubZ As Double
        Dim NormX
        Dim NormY
        Dim NormZ
        Dim lPolyCount As Integer
        Dim lPointCount As Integer
        Dim lVecPointID As Integer
        Dim lIgnored As Integer
        Dim InvalidPoly As String

        InvalidPoly = ""

        If Me.Count = 0 Then Exit Function

        lIgnored = 0

        For lPolyCount = 0 To Me.Count - 1

            bFirst = True
            bIgnore = False

            For lPointCount = 0 To Me.Polygons(lPolyCount).NumPoints - 1

                ' An index resolves only when it is below Vectlist.Count. One unresolved index
                ' marks the whole polygon, but the remaining points are still read.
                lVecPointID = Me.Polygons(lPolyCount).Points(lPointCount)
                If Vectlist.Count > lVecPointID Then
                    TmpX = Vectlist.Vectors(lVecPointID).X
                    TmpY = Vectlist.Vectors(lVecPointID).Y
                    TmpZ = Vectlist.Vectors(lVecPointID).Z
                    NormX = Vectlist.Vectors(lVecPointID).NX
                    NormY = Vectlist.Vectors(lVecPointID).NY
                    NormZ = Vectlist.Vectors(lVecPointID).NZ
                    ' The first resolved point seeds the per-axis minimum and maximum, and later
                    ' points widen them.
                    If bFirst Then
                        MinVal = TmpX
                        MinX = TmpX
                        MinY = TmpY
                        MinZ = TmpZ
                        MaxX = TmpX
                        MaxY = TmpY
                        MaxZ = TmpZ
                        If TmpY < MinVal Then MinVal = TmpY
                        If TmpZ < MinVal Then MinVal = TmpZ
                        bFirst = False
                    Else
                        If TmpX < MinX Then MinX = TmpX
                        If TmpY < MinY Then MinY = TmpY
                        If TmpZ < MinZ Then MinZ = TmpZ
                        If TmpX > MaxX Then MaxX = TmpX
                        If TmpY > MaxY Then MaxY = TmpY
                        If TmpZ > MaxZ Then MaxZ = TmpZ
                        If MinX < MinVal Then MinVal = MinX
                        If MinY < MinVal Then MinVal = MinY
                        If MinZ < MinVal Then MinVal = MinZ
                    End If
                    ' At this stage Coords hold the vector's position and normal unchanged. The
                    ' block below may overwrite both.
                    Me.Polygons(lPolyCount).Coords(lPointCount).X = TmpX
                    Me.Polygons(lPolyCount).Coords(lPointCount).Y = TmpY
                    Me.Polygons(lPolyCount).Coords(lPointCount).Z = TmpZ
                    Me.Polygons(lPolyCount).Coords(lPointCount).NX = NormX
                    Me.Polygons(lPolyCount).Coords(lPointCount).NY = NormY
                    Me.Polygons(lPolyCount).Coords(lPointCount).NZ = NormZ
                Else
                    bIgnore = True
                End If
                My.Application.DoEvents()

            Next lPointCount

            If bIgnore Then
                lIgnored = lIgnored + 1
                Me.Polygons(lPolyCount).Ignore = 1
                ' Messages are appended with no separator. The ID is the polygon's index before
                ' the compaction below renumbers the list.
                InvalidPoly = InvalidPoly & "- A Data Point of Polygon ID: " & lPolyCount & " References to a None Existing Data Point Definiton. The Polygon will be ignored and NOT converted."
            Else

                ' Per-axis extents of this polygon's bounding box.
                TotX = MaxX - MinX
                TotY = MaxY - MinY
                TotZ = MaxZ - MinZ

                ' Mult becomes the smallest nonzero extent. And binds tighter than Or, so each
                ' test reads "smaller and nonzero, or Mult still zero". For extents X 0, Y 5, Z 2,
                ' Mult goes from 0 to 5, because Mult was zero, and then to 2.
                Mult = TotX
                If TotY < Mult And TotY <> 0 Or Mult = 0 Then Mult = TotY

                If TotZ < Mult And TotZ <> 0 Or Mult = 0 Then Mult = TotZ

                InvDist = 1
                ' All extents zero means every point coincides, so the polygon is flagged and
                ' skips the transform.
                If Mult = 0 Then
                    bIgnore = True
                    Me.Polygons(lPolyCount).Ignore = 1
                    lIgnored = lIgnored + 1
                    InvalidPoly = InvalidPoly & "- Polygon ID: " & lPolyCount & " is a POint."
                ElseIf Mult < 1000 Then
                    ' Integer scale factor that brings the smallest extent to roughly 1000. Mult 2
                    ' gives 500, Mult 3 gives 333, and Mult 400 gives 2, since CInt rounds 2.5 to
                    ' even. A Mult of 1000 or more keeps the factor at 1.
                    InvDist = CInt(1000 / Mult)
                End If

                SubX = 0
                SubY = 0
                SubZ = 0
                ' A negative axis minimum is shifted so it lands on 1: MinX -3 gives SubX 4, and
                ' -3 becomes 1. Axes with a non-negative minimum are not moved.
                If MinX < 0 Then SubX = Abs(MinX) + 1
                If MinY < 0 Then SubY = Abs(MinY) + 1
                If MinZ < 0 Then SubZ = Abs(MinZ) + 1

                If bIgnore = False Then
                    ' Points are rewritten only when a shift or scale applies. Otherwise the
                    ' coordinates and the normals copied from Vectlist stay as read.
                    If InvDist <> 1 Or SubX <> 0 Or SubY <> 0 Or SubZ <> 0 Then
                        For lPointCount = 0 To Me.Polygons(lPolyCount).NumPoints - 1
                            ' The shift comes before the scale: with SubX 4 and InvDist 500, X -3
                            ' becomes (-3 + 4) * 500 = 500. Each polygon gets its own factor, so
                            ' the list's polygons can end up at different scales.
                            TmpX = (Me.Polygons(lPolyCount).Coords(lPointCount).X + SubX) * InvDist
                            TmpY = (Me.Polygons(lPolyCount).Coords(lPointCount).Y + SubY) * InvDist
                            TmpZ = (Me.Polygons(lPolyCount).Coords(lPointCount).Z + SubZ) * InvDist
                            ' The normal is replaced by the unit vector from the origin to the new
                            ' position, not derived from the surface. A position at the origin
                            ' keeps the zero vector as its normal.
                            TmpDist = Sqrt(CDbl(TmpX) ^ 2 + CDbl(TmpY) ^ 2 + CDbl(TmpZ) ^ 2)
                            If TmpDist <> 0 Then
                                NormX = CDbl(TmpX) / TmpDist
                                NormY = CDbl(TmpY) / TmpDist
                                NormZ = CDbl(TmpZ) / TmpDist
                            Else
                                NormX = TmpX
                                NormY = TmpY
                                NormZ = TmpZ
                            End If
                            Me.Polygons(lPolyCount).Coords(lPointCount).X = TmpX
                            Me.Polygons(lPolyCount).Coords(lPointCount).Y = TmpY
                            Me.Polygons(lPolyCount).Coords(lPointCount).Z = TmpZ
                            Me.Polygons(lPolyCount).Coords(lPointCount).NX = NormX
                            Me.Polygons(lPolyCount).Coords(lPointCount).NY = NormY
                            Me.Polygons(lPolyCount).Coords(lPointCount).NZ = NormZ
                        Next lPointCount
                    End If
                End If
            End If
            My.Application.DoEvents()

        Next lPolyCount

        If lIgnored > 0 Then
            ' The loop walks backwards, so each removal only moves entries that were already
            ' checked. Every later entry moves down one slot field by field. The slot past the new
            ' Count is then replaced by a fresh empty polygon.
            For lPolyCount = Me.Count - 1 To 0 Step -1
                If Me.Polygons(lPolyCount).Ignore = 1 Then
                    If lPolyCount < (Me.Count - 1) Then
                        For lPointCount = lPolyCount + 1 To Me.Count - 1
                            Me.Polygons(lPointCount - 1).Coords = Me.Polygons(lPointCount).Coords
                            Me.Polygons(lPointCount - 1).Points = Me.Polygons(lPointCount).Points
                            Me.Polygons(lPointCount - 1).Color = Me.Polygons(lPointCount).Color
                            Me.Polygons(lPointCount - 1).Comment = Me.Polygons(lPointCount).Comment
                            Me.Polygons(lPointCount - 1).ColorID = Me.Polygons(lPointCount).ColorID
                            Me.Polygons(lPointCount - 1).Alpha = Me.Polygons(lPointCount).Alpha
                            Me.Polygons(lPointCount - 1).Shadow = Me.Polygons(lPointCount).Shadow
                            Me.Polygons(lPointCount - 1).MatName = Me.Polygons(lPointCount).MatName
                            Me.Polygons(lPointCount - 1).Ignore = Me.Polygons(lPointCount).Ignore
                            Me.Polygons(lPointCount - 1).NumPoints = Me.Polygons(lPointCount).NumPoints
                        Next lPointCount
                    End If
                    Me.Count = Me.Count - 1
                End If
                My.Application.DoEvents()
            Next lPolyCount
            Me.Polygons(Me.Count) = New AnyPolygon
        End If

        Return InvalidPoly

    End Function

    ''' <summary>
    ''' Rotates each polygon's normals and positions by angles derived from its face normal and the
    ''' vector from VectorInput(0, 0, 1). It reads Coords, so AddCoordsFromVectorList must have
    ''' filled them first.
    ''' </summary>
    Public Sub AdjustPolyOrientation()

        Dim i As Integer
        Dim j As Integer
        Dim DotProd As Double
        Dim RotX As Double
        Dim RotY As Double
        Dim RotZ As Double
        Dim Nor As Structures.Vertex
        Dim Angle As Double
        ' Declared As Object, so every call on VecMath is late bound and checked only at run time.
        Dim VecMath As Object = New VectorMath
        Dim Nor2 As Structures.Vertex
        Dim NX1 As Double
        Dim Ang1 As Double
        Dim NY1 As Double
        Dim Ang2 As Double
        Dim NZ1 As Double
        Dim Vec As Structures.Vertex

        If Me.Count = 0 Then Exit Sub

        Vec = VecMath.VectorInput(0, 0, 1)

        For i = 0 To Me.Count - 1

            Angle = 0
            Ang1 = 0
            Ang2 = 0

            ' For a polygon not reported flat, the angle comes from the arccos of the dot product
            ' of its face normal with Vec, converted to degrees.
            If VecMath.isPolyFlat(Me.Polygons(i).Coords, Me.Polygons(i).NumPoints) = False Then

                Nor = VecMath.FaceNormal(Me.Polygons(i).Coords, Me.Polygons(i).NumPoints)
                Nor2 = VecMath.VectorCrossProduct(Nor, Vec)
                DotProd = VecMath.VectorDotProduct(Nor, Vec)
                Angle = VecMath.RadianToDegree(VecMath.ArcCos(DotProd))

                ' The X and Y parts of the cross product decide which angle slots receive the
                ' angle. If both are zero, Ang1 and Ang2 stay 0 here. For example, an angle of 90
                ' with a nonzero X only gives Ang1 90 and Ang2 0.
                If Abs(Nor2.X) <> 0 Then
                    Ang1 = Angle
                End If
                If Abs(Nor2.Y) <> 0 Then
                    Ang2 = Angle
                End If

                ' A polygon not reported clockwise gets an extra 180 degrees on Ang1, so 90
                ' becomes 270.
                If VecMath.isPolyClockWise(Me.Polygons(i).Coords, Me.Polygons(i).NumPoints) = False Then
                    Ang1 = Ang1 + 180
                End If
            Else
                ' A flat polygon gets no normal-based angle and is turned by 180 on Ang1 only when
                ' it is not reported clockwise.
                If VecMath.isPolyClockWise(Me.Polygons(i).Coords, Me.Polygons(i).NumPoints) = False Then
                    Ang1 = 180
                End If
            End If

            ' Polygons with both angles zero are left exactly as they were.
            If Ang1 <> 0 Or Ang2 <> 0 Then

                ' The components are copied into NX1, NY1 and NZ1 before any write-back, so all
                ' three rotation calls see the same unrotated values.
                For j = 0 To Me.Polygons(i).NumPoints - 1
                    NX1 = Me.Polygons(i).Coords(j).NX
                    NY1 = Me.Polygons(i).Coords(j).NY
                    NZ1 = Me.Polygons(i).Coords(j).NZ
                    ' The results pass through Double variables, so fractions are kept.
                    ' The position is then rotated the same way as the normal.
                    RotX = VecMath.CalcXTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    RotY = VecMath.CalcYTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    RotZ = VecMath.CalcZTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    Me.Polygons(i).Coords(j).NX = RotX
                    Me.Polygons(i).Coords(j).NY = RotY
                    Me.Polygons(i).Coords(j).NZ = RotZ
                    NX1 = Me.Polygons(i).Coords(j).X
                    NY1 = Me.Polygons(i).Coords(j).Y
                    NZ1 = Me.Polygons(i).Coords(j).Z
                    RotX = VecMath.CalcXTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    RotY = VecMath.CalcYTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    RotZ = VecMath.CalcZTransRot(NX1, NY1, NZ1, Ang1, Ang2, 0, 1, 1, 1, 0)
                    Me.Polygons(i).Coords(j).X = RotX
                    Me.Polygons(i).Coords(j).Y = RotY
                    Me.Polygons(i).Coords(j).Z = RotZ
                Next j

            End If
            My.Application.DoEvents()

        Next i

        ' Releases the helper once all polygons are done. The early exit on an empty list skips
        ' this.
        VecMath.Terminate()
        VecMath = Nothing

    End Sub

    ''' <summary>
    ''' Builds a new QuadPolyList in which every entry has four corner indices, repeating indices so
    ''' that shorter polygons fill all four. ColorID, Alpha, Shadow and Comment carry over, but
    ''' Color and MatName do not. An empty list returns an empty QuadPolyList.
    ''' </summary>
    Public Function CreateQuadPolyList() As QuadPolyList

        Dim i As Integer
        Dim j As Integer
        Dim Tri As Triangulation
        Dim TriaLst As TriList
        Dim p1, p2, p3, p1a As Object
        ' Declared As Object, so the Add calls below are late bound.
        Dim QuadPolyLst As Object = New QuadPolyList

        If Me.Count = 0 Then Return QuadPolyLst

        For i = 0 To Me.Count - 1

            Select Case Me.Polygons(i).NumPoints

                ' A single point fills all four corners.
                Case 1
                    QuadPolyLst.Add(Me.Polygons(i).Points(0), Me.Polygons(i).Points(0), Me.Polygons(i).Points(0), Me.Polygons(i).Points(0), Me.Polygons(i).ColorID, Me.Polygons(i).Alpha, Me.Polygons(i).Shadow, Me.Polygons(i).Comment)

                Case 2
                    ' Two points become P0, P0, P1, P1.
                    QuadPolyLst.Add(Me.Polygons(i).Points(0), Me.Polygons(i).Points(0), Me.Polygons(i).Points(1), Me.Polygons(i).Points(1), Me.Polygons(i).ColorID, Me.Polygons(i).Alpha, Me.Polygons(i).Shadow, Me.Polygons(i).Comment)

                Case 3
                    ' A triangle is closed by repeating its first index as the fourth corner.
                    QuadPolyLst.Add(Me.Polygons(i).Points(0), Me.Polygons(i).Points(1), Me.Polygons(i).Points(2), Me.Polygons(i).Points(0), Me.Polygons(i).ColorID, Me.Polygons(i).Alpha, Me.Polygons(i).Shadow, Me.Polygons(i).Comment)

                Case 4
                    QuadPolyLst.Add(Me.Polygons(i).Points(0), Me.Polygons(i).Points(1), Me.Polygons(i).Points(2), Me.Polygons(i).Points(3), Me.Polygons(i).ColorID, Me.Polygons(i).Alpha, Me.Polygons(i).Shadow, Me.Polygons(i).Comment)

                ' Five or more points, and also a NumPoints of zero, go to Triangulation. Each
                ' triangle it returns becomes one entry whose fourth corner repeats its first.
                Case Else
                    Tri = New Triangulation
                    TriaLst = Tri.triangulate(Me.Polygons(i))

                    For j = 0 To TriaLst.Count - 1
                        p1 = TriaLst.Triangles(j).P1
                        p2 = TriaLst.Triangles(j).P2
                        p3 = TriaLst.Triangles(j).P3
                        p1a = p1
                        QuadPolyLst.Add(p1, p2, p3, p1a, Me.Polygons(i).ColorID, Me.Polygons(i).Alpha, Me.Polygons(i).Shadow, Me.Polygons(i).Comment)
                    Next

                    Tri.Terminate()
                    TriaLst = Nothing
                    Tri = Nothing

            End Select
            My.Application.DoEvents()

        Next

        Return QuadPolyLst

    End Function

    ''' <summary>
    ''' Renders Count, MinPoint and MaxPoint, each polygon's fields, and one fixed-width row per
    ''' point. With a writer object in oDmp, text is passed to its Write method in chunks as it is
    ''' built, and the function returns Nothing. Without one, the whole text is returned.
    ''' </summary>
    Public Function DebugDump(ByVal iIndent As Integer, ByVal oDmp As Object) As String

        Dim bFile As Boolean
        Dim iPg As Integer
        Dim iPt As Integer
        Dim sDbg As String

        bFile = True
        ' Not on a number is bitwise, so 0 gives -1 (True) and is cleared to Nothing. -1 gives 0
        ' and is kept, so it would then be called as a writer.
        If IsNumeric(oDmp) AndAlso Not oDmp Then oDmp = Nothing
        If oDmp Is Nothing Then bFile = False

        sDbg = ""
        sDbg = sDbg & Space(iIndent) & "Count=" & CStr(Me.Count) & vbCrLf
        sDbg = sDbg & Space(iIndent) & "MinPoint=" & CStr(Me.MinPoint) & " | MaxPoint=" & CStr(Me.MaxPoint) & vbCrLf
        sDbg = sDbg & Space(iIndent) & vbCrLf
        sDbg = sDbg & Space(iIndent) & "============================================================" & vbCrLf
        sDbg = sDbg & Space(iIndent) & "Polygons" & vbCrLf
        sDbg = sDbg & Space(iIndent) & "============================================================" & vbCrLf

        If Me.Count = 0 Then
            sDbg = sDbg & Space(iIndent) & "no-data" & vbCrLf
            If bFile Then
                oDmp.Write(sDbg)
                sDbg = ""
            End If
        Else

            If bFile Then
                oDmp.Write(sDbg)
                sDbg = ""
            End If

            For iPg = 0 To Me.Count - 1
                ' Left(value & Space(n), n) pads or cuts a value to a fixed width. Index 7 becomes
                ' "7" plus nine spaces, and a longer value is cut to the column width.
                sDbg = sDbg & Space(iIndent) & "Record: " & Left(CStr(iPg) & Space(10), 10) & vbCrLf
                sDbg = sDbg & Space(iIndent) & "==================" & vbCrLf
                sDbg = sDbg & Space(iIndent) & "NumPoints=" & CStr(Me.Polygons(iPg).NumPoints) & " | Comment=" & Me.Polygons(iPg).Comment & vbCrLf
                sDbg = sDbg & Space(iIndent) & "ColorID=" & CStr(Me.Polygons(iPg).ColorID) & " | Alpha=" & CStr(Me.Polygons(iPg).Alpha) & vbCrLf
                sDbg = sDbg & Space(iIndent) & "Shadow=" & CStr(Me.Polygons(iPg).Shadow) & " | MatName=" & Me.Polygons(iPg).MatName & " | Ignore=" & CStr(Me.Polygons(iPg).Ignore) & vbCrLf
                sDbg = sDbg & Space(iIndent) & "Color.R=" & CStr(Me.Polygons(iPg).Color.R) & " | Color.G=" & CStr(Me.Polygons(iPg).Color.G) & " | Color.B=" & CStr(Me.Polygons(iPg).Color.B) & vbCrLf
                sDbg = sDbg & Space(iIndent) & vbCrLf
                sDbg = sDbg & Space(iIndent + 3) & "Points & Coords:" & vbCrLf
                ' Header rows carry no indent, unlike the indented data rows and dash line below
                ' them.
                sDbg = sDbg & "#    | Points Value|       Coords |x           |Y           |Z           "
                sDbg = sDbg & "|Nx          |NY          |NZ          |Vx          |VY          |VZ          "
                sDbg = sDbg & "|DX      |DY      |StatusFlag  |Repl    |OldID   |Comment " & vbCrLf
                sDbg = sDbg & Space(iIndent + 3) & Replace(Space(233), " ", "-") & vbCrLf
                If bFile Then
                    oDmp.Write(sDbg)
                    sDbg = ""
                End If
                ' Add never stores fewer than three points, but a NumPoints of zero set elsewhere
                ' prints "no-data" instead of rows.
                If Me.Polygons(iPg).NumPoints = 0 Then
                    sDbg = sDbg & Space(iIndent) & "no-data" & vbCrLf
                    If bFile Then
                        oDmp.Write(sDbg)
                        sDbg = ""
                    End If
                Else
                    For iPt = 0 To Me.Polygons(iPg).NumPoints - 1
                        sDbg = sDbg & Space(iIndent + 3) & Left(iPt & Space(5), 5) & "|"
                        ' Point indices are right-aligned in 13 characters, followed by an empty
                        ' column 14 wide.
                        sDbg = sDbg & Right(Space(13) & Me.Polygons(iPg).Points(iPt), 13) & "|" & Space(14) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).X & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).Y & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).Z & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).NX & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).NY & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).NZ & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).VX & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).VY & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).VZ & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).DX & Space(8), 8) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).DY & Space(8), 8) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).StatusFlag & Space(12), 12) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).Repl & Space(8), 8) & "|"
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).OldID & Space(8), 8) & "|"
                        ' The point's Comment is cut to 32 characters.
                        sDbg = sDbg & Left(Me.Polygons(iPg).Coords(iPt).Comment & Space(32), 32) & vbCrLf
                    Next
                End If
                If bFile Then
                    oDmp.Write(sDbg)
                    sDbg = ""
                End If

            Next

        End If

        ' When a writer was used, the return value stays Nothing, because all the text has already
        ' gone to it.
        If Not bFile Then DebugDump = sDbg

    End Function

End Class
End Namespace
