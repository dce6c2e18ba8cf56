' Merges one model object into another and makes full copies of such objects. Both use point,
' colour, polygon and animation records, and Option Compare Text makes checks such as FX =
' "Vector" ignore case. MergeVOBJs appends the second object's records onto the first. It shifts
' point references by the first object's earlier point count and remaps colour IDs through
' aColorMap, which getNewColor reads back while polygons are added. cloneVOBJ copies every record
' into a new object with no shifting or remapping. Both methods reuse the instance counters idx
' and intCount.
Option Compare Text
Namespace VOBJTool
Public Class clsVOBJMerge

    ''' <summary>
    ''' Colour lookup built by MergeVOBJs, with one column per source colour. Row 1 holds the source
    ''' colour ID and row 2 the destination colour number; row 0 is never written.
    ''' </summary>
    Dim aColorMap(,) As Integer = Nothing
    ''' <summary>
    ''' Shared working values. intCount is the loop counter in every loop of both public methods.
    ''' </summary>
    Dim idx, intCount, ColorOffset, PointOffset, NewColor As Integer
    Sub New()

        idx = 0
        intCount = 0
        ColorOffset = 0
        PointOffset = 0
        NewColor = 1

    End Sub
    ''' <summary>
    ''' oV1 is changed in place and also returned. Because of On Error Resume Next, any failing call
    ''' is skipped and the merge carries on, so a partly merged object can come back without an
    ''' error.
    ''' </summary>
    Public Function MergeVOBJs(ByRef oV1 As ClsVOBJ, ByRef oV2 As ClsVOBJ) As ClsVOBJ
        On Error Resume Next


        'Check that the two objects are both vector or both vertex.
        If oV1.FX = oV2.FX Then

            ' This block runs only when FX matches. Otherwise oV1 is returned with no changes, not
            ' even to its name.
            oV1.Name = oV1.Name & " & " & oV2.Name
            ' This is captured before any point is added, so it equals oV1's original point count.
            ' Polygon and animation point references from oV2 are shifted by it. For example, with
            ' 8 existing points, source point 3 becomes 11.
            PointOffset = oV1.PointCount
            idx = oV2.PointCount

            'first, add the points
            For intCount = 0 To idx - 1
                ' Only non-vector points carry BallID, Size and Alpha. Vector points are added
                ' with zeros for those three.
                If oV2.FX <> "Vector" Then
                    oV1.aDDVPoint(oV2.PointIndex(intCount).X, oV2.PointIndex(intCount).Y, oV2.PointIndex(intCount).Z, oV2.PointIndex(intCount).Comment, oV2.PointIndex(intCount).BallID, oV2.PointIndex(intCount).Size, oV2.PointIndex(intCount).Alpha)
                Else
                    oV1.aDDVPoint(oV2.PointIndex(intCount).X, oV2.PointIndex(intCount).Y, oV2.PointIndex(intCount).Z, oV2.PointIndex(intCount).Comment, 0, 0, 0)
                End If
                ' Yields to the message loop on each pass so long merges don't freeze the UI.
                My.Application.DoEvents()
            Next
            'respository if the new colours
            If oV1.FX = "Vector" Then
                ' Renumbering runs before ColorCount is read, so new colours are numbered on from
                ' the renumbered count. With 5 colours, the first new colour gets 6 and the next
                ' gets 7.
                oV1.RenumberColors(True)
                ColorOffset = oV1.ColorCount
                aColorMap = Nothing
                If oV2.ColorCount > 0 Then
                    ' Sized from zero to ColorCount - 1 in the second dimension, which matches the
                    ' loop below.
                    ReDim aColorMap(2, oV2.ColorCount - 1)
                    'Create a colour lookup table of rgb values, detect for existing colours and add new ones if not found.    
                    'Source object passed to this function should have any duplicate colours removed.

                    For intCount = 0 To oV2.ColorCount - 1

                        Dim R, G, B, ID, ColIdx As Integer
                        R = oV2.ColorIndex(intCount).R
                        G = oV2.ColorIndex(intCount).G
                        B = oV2.ColorIndex(intCount).B
                        ID = oV2.ColorIndex(intCount).ID

                        'we know the RGB value of the polygons colour, so use this and look for a match
                        ColIdx = oV1.FindColor(R, G, B)
                        ' FindColor returns -1 when no colour has this RGB. A matching colour is
                        ' reused, so equal RGB values collapse onto one destination colour.
                        If ColIdx = -1 Then
                            'Colour in source not found in destination, so add new
                            ColorOffset += 1    '<- Colour not found in background
                            oV1.addColor(ColorOffset, R, G, B, oV2.ColorIndex(intCount).Comment)
                            ColIdx = ColorOffset
                        End If

                        ' Every source colour gets a column, whether it was found or newly added.
                        aColorMap(1, intCount) = ID
                        aColorMap(2, intCount) = ColIdx

                        My.Application.DoEvents()

                    Next

                End If

                'add the polygons
                If oV2.PolyCount > 0 Then
                    For intCount = 0 To oV2.PolyCount - 1
                        Dim a, b, c, d, al, Sh, idxx, ColNum As Integer
                        Dim c1 As String
                        a = oV2.PolygonIndex(intCount).P1 + PointOffset
                        b = oV2.PolygonIndex(intCount).P2 + PointOffset
                        c = oV2.PolygonIndex(intCount).P3 + PointOffset
                        d = oV2.PolygonIndex(intCount).P4 + PointOffset
                        al = oV2.PolygonIndex(intCount).Alpha
                        Sh = oV2.PolygonIndex(intCount).Shadow

                        c1 = oV2.PolygonIndex(intCount).Comment

                        ColNum = oV2.PolygonIndex(intCount).Color

                        ' Translates the source colour ID through aColorMap. Unmapped IDs fall
                        ' back to colour 1.
                        idxx = getNewColor(ColNum)

                        oV1.aDDPoly(a, b, c, d, idxx, al, Sh, c1)

                        My.Application.DoEvents()

                    Next

                End If
            End If

            'add the any animations
            If oV2.AnimCount > 0 Then
                For intCount = 0 To oV2.AnimCount - 1

                    ' A source animation record adds one record per axis whose size is nonzero, so
                    ' it can add up to three. Each record's point is shifted by PointOffset like
                    ' polygon points. This step runs for vector and non-vector objects alike.
                    If oV2.AnimIndex(intCount).XSize <> 0 Then oV1.addAnim("X", oV2.AnimIndex(intCount).Point + PointOffset, oV2.AnimIndex(intCount).XSize, oV2.AnimIndex(intCount).XSpeed, oV2.AnimIndex(intCount).XOffset, oV2.AnimIndex(intCount).XAType, oV2.AnimIndex(intCount).XComment)
                    If oV2.AnimIndex(intCount).YSize <> 0 Then oV1.addAnim("Y", oV2.AnimIndex(intCount).Point + PointOffset, oV2.AnimIndex(intCount).YSize, oV2.AnimIndex(intCount).YSpeed, oV2.AnimIndex(intCount).YOffset, oV2.AnimIndex(intCount).YAType, oV2.AnimIndex(intCount).YComment)
                    If oV2.AnimIndex(intCount).ZSize <> 0 Then oV1.addAnim("Z", oV2.AnimIndex(intCount).Point + PointOffset, oV2.AnimIndex(intCount).ZSize, oV2.AnimIndex(intCount).ZSpeed, oV2.AnimIndex(intCount).ZOffset, oV2.AnimIndex(intCount).ZAType, oV2.AnimIndex(intCount).ZComment)
                    My.Application.DoEvents()

                Next
            End If


        End If

        On Error GoTo 0
        ' The error trap was switched off just before, so later code in the caller gets normal
        ' exceptions again.
        Return oV1

    End Function
    ''' <summary>
    ''' Linear search of row 1 of aColorMap, comparing values as strings; the first match wins.
    ''' Returns 1 when the map is Nothing or no column matches. For example, with columns (4→6) and
    ''' (9→2), OldColor 9 gives 2 and OldColor 5 gives 1.
    ''' </summary>
    Private Function getNewColor(ByVal OldColor As Integer) As Integer
        Dim ic, newC As Integer
        newC = 1
        If aColorMap Is Nothing Then Return newC
        For ic = 0 To UBound(aColorMap, 2)
            If CStr(aColorMap(1, ic)) = CStr(OldColor) Then
                newC = aColorMap(2, ic)
                Exit For
            End If
            My.Application.DoEvents()
        Next

        getNewColor = newC

    End Function
    ''' <summary>
    ''' Builds a new object and fills it from ov2 using only reads. Indices are copied as they are,
    ''' because ov1 starts empty. Errors are skipped as in MergeVOBJs, so a partial copy can be
    ''' returned.
    ''' </summary>
    Public Function cloneVOBJ(ByVal ov2 As ClsVOBJ) As ClsVOBJ

        'return a copy of the passed object.
        Dim R, G, B, ID, a, b2, c, d, al, Sh, ColNum As Integer
        Dim c1 As String
        Dim ov1 As New ClsVOBJ

        On Error Resume Next
        ov1.FX = ov2.FX
        ov1.Name = ov2.Name

        'first, add the points
        idx = ov2.PointCount
        ' This loop and the ones after it share intCount and idx with MergeVOBJs through the
        ' instance fields.
        For intCount = 0 To idx - 1
            If ov2.FX <> "Vector" Then
                ov1.aDDVPoint(ov2.PointIndex(intCount).X, ov2.PointIndex(intCount).Y, ov2.PointIndex(intCount).Z, ov2.PointIndex(intCount).Comment, ov2.PointIndex(intCount).BallID, ov2.PointIndex(intCount).Size, ov2.PointIndex(intCount).Alpha)
            Else
                ov1.aDDVPoint(ov2.PointIndex(intCount).X, ov2.PointIndex(intCount).Y, ov2.PointIndex(intCount).Z, ov2.PointIndex(intCount).Comment, 0, 0, 0)
            End If
            My.Application.DoEvents()
        Next
        'respository if the new colours
        If ov2.FX = "Vector" Then
            If ov2.ColorCount > 0 Then

                For intCount = 0 To ov2.ColorCount - 1

                    R = ov2.ColorIndex(intCount).R
                    G = ov2.ColorIndex(intCount).G
                    B = ov2.ColorIndex(intCount).B
                    ID = ov2.ColorIndex(intCount).ID

                    ' Source colour IDs are kept. Polygon Color values therefore stay valid
                    ' without a lookup table.
                    ov1.addColor(ID, R, G, B, ov2.ColorIndex(intCount).Comment)
                    My.Application.DoEvents()

                Next

            End If

            'add the polygons
            If ov2.PolyCount > 0 Then
                For intCount = 0 To ov2.PolyCount - 1
                    a = ov2.PolygonIndex(intCount).P1
                    b2 = ov2.PolygonIndex(intCount).P2
                    c = ov2.PolygonIndex(intCount).P3
                    d = ov2.PolygonIndex(intCount).P4
                    al = ov2.PolygonIndex(intCount).Alpha
                    Sh = ov2.PolygonIndex(intCount).Shadow

                    c1 = ov2.PolygonIndex(intCount).Comment

                    ColNum = ov2.PolygonIndex(intCount).Color

                    ' ColNum is passed unchanged, since colours were copied with their original
                    ' IDs.
                    ov1.aDDPoly(a, b2, c, d, ColNum, al, Sh, c1)

                    My.Application.DoEvents()

                Next

            End If
        End If


        'add the any animations
        If ov2.AnimCount > 0 Then
            For intCount = 0 To ov2.AnimCount - 1

                ' As in the merge, a nonzero size on an axis decides whether that axis gets an
                ' animation record. Points are not shifted here.
                If ov2.AnimIndex(intCount).XSize <> 0 Then ov1.addAnim("X", ov2.AnimIndex(intCount).Point, ov2.AnimIndex(intCount).XSize, ov2.AnimIndex(intCount).XSpeed, ov2.AnimIndex(intCount).XOffset, ov2.AnimIndex(intCount).XAType, ov2.AnimIndex(intCount).XComment)
                If ov2.AnimIndex(intCount).YSize <> 0 Then ov1.addAnim("Y", ov2.AnimIndex(intCount).Point, ov2.AnimIndex(intCount).YSize, ov2.AnimIndex(intCount).YSpeed, ov2.AnimIndex(intCount).YOffset, ov2.AnimIndex(intCount).YAType, ov2.AnimIndex(intCount).YComment)
                If ov2.AnimIndex(intCount).ZSize <> 0 Then ov1.addAnim("Z", ov2.AnimIndex(intCount).Point, ov2.AnimIndex(intCount).ZSize, ov2.AnimIndex(intCount).ZSpeed, ov2.AnimIndex(intCount).ZOffset, ov2.AnimIndex(intCount).ZAType, ov2.AnimIndex(intCount).ZComment)
                My.Application.DoEvents()

            Next
        End If
        ' Object-level comment fields are copied last, in one call, after all records exist.
        ov1.UpdateObjComments(ov2.Comments.CommentsObj, ov2.Comments.CommentsC, ov2.Comments.CommentsD, ov2.Comments.CommentsP, ov2.Comments.CommentsAX, ov2.Comments.CommentsAY, ov2.Comments.CommentsAZ, ov2.Comments.CommentsName, ov2.Comments.CommentsFX, ov2.Comments.CommentsColors, ov2.Comments.CommentsPoints, ov2.Comments.CommentsSurfaces, ov2.Comments.CommentsAnimPoints)

        On Error GoTo 0
        Return ov1

    End Function

End Class
End Namespace
