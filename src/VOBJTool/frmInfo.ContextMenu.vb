' Handles the form's context-menu commands, which add or delete rows in the polygon, animation,
' color and data-point grids while keeping per-row usage counts consistent. The clicked item is
' turned into a ContextMenuItems value and dispatched by one Select Case. Polygon and animation
' rows refer to rows of GridColor and GridData, whose usage columns (column 6 of GridColor, and
' iPolyU, iAnimXU, iAnimYU and iAnimZU of GridData) are decremented when a referring row is
' deleted. Colors, points and 3D balls are deleted only while the relevant counts are zero, and
' UpdateCounts runs after the Select on every click.
Option Compare Text
Imports System.ComponentModel
Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every context menu item, so everything it does depends on the text that
    ''' sender's ToString returns.
    ''' </summary>
    Private Sub SelectedChildMenu_OnClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Declared as Object, so DecrementValue and the .index members used below are resolved at
        ' run time through late binding.
        Dim objVirtGrid As Object
        ' The menu item's text, with spaces turned into underscores, must equal a ContextMenuItems
        ' member name. For example, "Delete Selected Polygon" becomes Delete_Selected_Polygon. Renaming a menu item
        ' without renaming the enum member breaks this lookup.
        Select Case CInt(TypeDescriptor.GetConverter(m_Enum).ConvertFrom(Replace(sender.ToString(), " ", "_")))
            Case ContextMenuItems.Delete_Selected_Polygon
                ' An empty selection does nothing and shows no prompt.
                If Me.GridPoly.Selection.SelectedRows.Length > 0 Then
                    If MsgBox("Are you sure that you would like to delete the " & Me.GridPoly.Selection.SelectedRows.Length & " selected Polygon(s)?", MsgBoxStyle.YesNo, "Delete Polygons") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        ' Walks the selection from its last entry to its first. When the selection
                        ' lists rows in ascending order, removing a row therefore never shifts the
                        ' index of a row still to be processed.
                        For ii As Integer = Me.GridPoly.Selection.SelectedRows.Length - 1 To 0 Step -1
                            Dim objPosition As Object = Me.GridPoly.Selection.SelectedRows.GetValue(ii)
                            Dim objTempPos As New SourceGrid2.Position(objPosition.index, 1)
                            Dim iTextureFrames As Integer = CType(Me.GridPoly.GetCell(objPosition.index, 1).GetValue(objTempPos), Integer)

                            ' Column 6 of the polygon row holds a GridColor row number, used with
                            ' no offset. That color row's column 6 is its polygon usage count,
                            ' which drops by one.
                            objVirtGrid = Me.GridColor.GetCell(Me.GridPoly.Item(objPosition.index, 6).Value, 6)
                            objVirtGrid.DecrementValue()
                            ' Columns 2 to 5 hold point indexes, and adding one gives the GridData
                            ' row; for example, point index 0 maps to GridData row 1. Each corner
                            ' decrements iPolyU separately, so a point used by two corners of this
                            ' polygon drops by two.
                            objVirtGrid = Me.GridData.GetCell(Me.GridPoly.Item(objPosition.index, 2).Value + 1, iPolyU)
                            objVirtGrid.DecrementValue()
                            objVirtGrid = Me.GridData.GetCell(Me.GridPoly.Item(objPosition.index, 3).Value + 1, iPolyU)
                            objVirtGrid.DecrementValue()
                            objVirtGrid = Me.GridData.GetCell(Me.GridPoly.Item(objPosition.index, 4).Value + 1, iPolyU)
                            objVirtGrid.DecrementValue()
                            objVirtGrid = Me.GridData.GetCell(Me.GridPoly.Item(objPosition.index, 5).Value + 1, iPolyU)
                            objVirtGrid.DecrementValue()

                            ' The row is removed only after all its references are released, while
                            ' objPosition.index still addresses the polygon being deleted.
                            Me.GridPoly.Rows.RemoveRange(objPosition.index, 1)
                        Next
                        ' ObjectChanged(True) and UpdateCounts run once after the whole batch, not
                        ' once per row.
                        ObjectChanged(True)
                        UpdateCounts(Nothing, Nothing)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            ' Each Anim-X row refers to one point index in column 1. Adding one gives its GridData
            ' row, whose iAnimXU count is decremented before the row is removed.
            Case ContextMenuItems.Delete_Selected_AnimX
                If Me.GridAnimX.Selection.SelectedRows.Length > 0 Then
                    If MsgBox("Are you sure that you would like to delete the " & Me.GridAnimX.Selection.SelectedRows.Length & " selected Anim-X Definition(s)?", MsgBoxStyle.YesNo, "Delete AnimX") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        For ii As Integer = Me.GridAnimX.Selection.SelectedRows.Length - 1 To 0 Step -1
                            Dim objPosition As Object = Me.GridAnimX.Selection.SelectedRows.GetValue(ii)
                            Dim objTempPos As New SourceGrid2.Position(objPosition.index, 1)
                            Dim iPointIndex As Integer = CType(Me.GridAnimX.GetCell(objPosition.index, 1).GetValue(objTempPos), Integer)

                            objVirtGrid = Me.GridData.GetCell(Me.GridAnimX.Item(objPosition.index, 1).Value + 1, iAnimXU)
                            objVirtGrid.DecrementValue()

                            Me.GridAnimX.Rows.RemoveRange(objPosition.index, 1)
                        Next
                        ObjectChanged(True)
                        UpdateCounts(Nothing, Nothing)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            ' Same pattern as Anim-X, releasing the iAnimYU count of the referenced GridData row.
            Case ContextMenuItems.Delete_Selected_AnimY
                If Me.GridAnimY.Selection.SelectedRows.Length > 0 Then
                    If MsgBox("Are you sure that you would like to delete the " & Me.GridAnimY.Selection.SelectedRows.Length & " selected Anim-Y Definition(s)?", MsgBoxStyle.YesNo, "Delete AnimY") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        For ii As Integer = Me.GridAnimY.Selection.SelectedRows.Length - 1 To 0 Step -1
                            Dim objPosition As Object = Me.GridAnimY.Selection.SelectedRows.GetValue(ii)
                            Dim objTempPos As New SourceGrid2.Position(objPosition.index, 1)
                            Dim iPointIndex As Integer = CType(Me.GridAnimY.GetCell(objPosition.index, 1).GetValue(objTempPos), Integer)

                            objVirtGrid = Me.GridData.GetCell(Me.GridAnimY.Item(objPosition.index, 1).Value + 1, iAnimYU)
                            objVirtGrid.DecrementValue()

                            Me.GridAnimY.Rows.RemoveRange(objPosition.index, 1)
                        Next
                        ObjectChanged(True)
                        UpdateCounts(Nothing, Nothing)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            ' Same pattern as Anim-X, releasing the iAnimZU count of the referenced GridData row.
            Case ContextMenuItems.Delete_Selected_AnimZ
                If Me.GridAnimZ.Selection.SelectedRows.Length > 0 Then
                    If MsgBox("Are you sure that you would like to delete the " & Me.GridAnimZ.Selection.SelectedRows.Length & " selected Anim-Z Definition(s)?", MsgBoxStyle.YesNo, "Delete AnimZ") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        For ii As Integer = Me.GridAnimZ.Selection.SelectedRows.Length - 1 To 0 Step -1
                            Dim objPosition As Object = Me.GridAnimZ.Selection.SelectedRows.GetValue(ii)
                            Dim objTempPos As New SourceGrid2.Position(objPosition.index, 1)
                            Dim iPointIndex As Integer = CType(Me.GridAnimZ.GetCell(objPosition.index, 1).GetValue(objTempPos), Integer)

                            objVirtGrid = Me.GridData.GetCell(Me.GridAnimZ.Item(objPosition.index, 1).Value + 1, iAnimZU)
                            objVirtGrid.DecrementValue()

                            Me.GridAnimZ.Rows.RemoveRange(objPosition.index, 1)
                        Next
                        ObjectChanged(True)
                        UpdateCounts(Nothing, Nothing)
                        Me.Cursor = Cursors.Default
                    End If
                End If
            ' Works in two passes: the first pass only counts deletable and blocked rows to build
            ' the prompt, and the second deletes after confirmation.
            Case ContextMenuItems.Delete_Selected_Color
                Dim iDelCount As Integer = 0
                Dim iSkipCount As Integer = 0
                If Me.GridColor.Selection.SelectedRows.Length > 0 Then
                    For ii As Integer = Me.GridColor.Selection.SelectedRows.Length - 1 To 0 Step -1
                        Dim objPosition As Object = Me.GridColor.Selection.SelectedRows.GetValue(ii)
                        ' Column 6 is the color's polygon usage count, and any value above zero
                        ' blocks deletion. For example, if three colors are selected and one is
                        ' used by two polygons, iDelCount is 2 and iSkipCount is 1, and the prompt
                        ' names 2 and appends a note about 1.
                        If Me.GridColor.Item(objPosition.index, 6).Value > 0 Then
                            iSkipCount += 1
                        Else
                            iDelCount += 1
                        End If
                    Next
                    If iDelCount > 0 Then
                        Dim strMessage As String = "Are you sure that you would like to delete the " & iDelCount & " selected Colors that are not used by any Polygon?"
                        If iSkipCount > 0 Then
                            strMessage &= vbCrLf & iSkipCount & " of the selected colors cannot be deleted at this point, because they are in use by one or more polygons."
                        End If
                        If MsgBox(strMessage, MsgBoxStyle.YesNo, "Delete Color Definitions") = MsgBoxResult.Yes Then
                            Me.Cursor = Cursors.WaitCursor
                            For ii As Integer = Me.GridColor.Selection.SelectedRows.Length - 1 To 0 Step -1
                                Dim objPosition As Object = Me.GridColor.Selection.SelectedRows.GetValue(ii)
                                ' The delete pass re-tests the same condition rather than reusing
                                ' the first pass's results, so only unused colors are removed.
                                If Me.GridColor.Item(objPosition.index, 6).Value > 0 Then Continue For
                                Me.GridColor.Rows.RemoveRange(objPosition.index, 1)
                            Next
                            ObjectChanged(True)
                            UpdateCounts(Nothing, Nothing)
                            Me.Cursor = Cursors.Default
                        End If
                    ElseIf iSkipCount > 0 Then
                        ' Reached only when every selected color is in use; the user is told, and
                        ' nothing is deleted.
                        MsgBox("All of the Selected Colors are in use by one or more Polygons and cannot be deleted at this point.", MsgBoxStyle.OkOnly, "Cannot Delete Colors")
                    End If
                End If
            Case ContextMenuItems.Delete_Selected_Point
                Dim iDelCount As Integer = 0
                Dim iSkipCount As Integer = 0
                ' Same two-pass scheme as colors, but a point is blocked when any of its four
                ' usage counts is positive.
                If Me.GridData.Selection.SelectedRows.Length > 0 Then
                    For ii As Integer = Me.GridData.Selection.SelectedRows.Length - 1 To 0 Step -1
                        Dim objPosition As Object = Me.GridData.Selection.SelectedRows.GetValue(ii)
                        ' Or does not short-circuit, so all four usage cells are read for every
                        ' selected row.
                        If Me.GridData.Item(objPosition.index, Me.iPolyU).Value > 0 Or _
                           Me.GridData.Item(objPosition.index, Me.iAnimXU).Value > 0 Or _
                           Me.GridData.Item(objPosition.index, Me.iAnimYU).Value > 0 Or _
                           Me.GridData.Item(objPosition.index, Me.iAnimZU).Value > 0 Then
                            iSkipCount += 1
                        Else
                            iDelCount += 1
                        End If
                    Next
                    If iDelCount > 0 Then
                        Dim strMessage As String = "Are you sure that you would like to delete the " & iDelCount & " selected data points that are not referenced by any Polygon or animation point?"
                        If iSkipCount > 0 Then
                            strMessage &= vbCrLf & iSkipCount & " of the selected points cannot be deleted at this point, because they are in use by one or more polygons or animation points."
                        End If
                        If MsgBox(strMessage, MsgBoxStyle.YesNo, "Delete Data Points") = MsgBoxResult.Yes Then
                            Me.Cursor = Cursors.WaitCursor
                            For ii As Integer = Me.GridData.Selection.SelectedRows.Length - 1 To 0 Step -1
                                Dim objPosition As Object = Me.GridData.Selection.SelectedRows.GetValue(ii)
                                If Me.GridData.Item(objPosition.index, Me.iPolyU).Value > 0 Or _
                                   Me.GridData.Item(objPosition.index, Me.iAnimXU).Value > 0 Or _
                                   Me.GridData.Item(objPosition.index, Me.iAnimYU).Value > 0 Or _
                                   Me.GridData.Item(objPosition.index, Me.iAnimZU).Value > 0 Then Continue For
                                ' Only rows that passed the usage test are removed, still in
                                ' reverse selection order.
                                Me.GridData.Rows.RemoveRange(objPosition.index, 1)
                            Next
                            ObjectChanged(True)
                            UpdateCounts(Nothing, Nothing)
                            Me.Cursor = Cursors.Default
                        End If
                    ElseIf iSkipCount > 0 Then
                        ' Reached only when every selected point is referenced by a polygon or an
                        ' animation definition.
                        MsgBox("All of the Selected Data Points are in use by one or more Polygons or Animation Definitions and cannot be deleted at this point.", MsgBoxStyle.OkOnly, "Cannot Delete Data Points")
                    End If
                End If
            ' 3D balls are also GridData rows, but only the three animation counts block their
            ' deletion; iPolyU is not checked here.
            Case ContextMenuItems.Delete_Selected_3DBalls
                Dim iDelCount As Integer = 0
                Dim iSkipCount As Integer = 0
                If Me.GridData.Selection.SelectedRows.Length > 0 Then
                    For ii As Integer = Me.GridData.Selection.SelectedRows.Length - 1 To 0 Step -1
                        Dim objPosition As Object = Me.GridData.Selection.SelectedRows.GetValue(ii)
                        If Me.GridData.Item(objPosition.index, Me.iAnimXU).Value > 0 Or _
                           Me.GridData.Item(objPosition.index, Me.iAnimYU).Value > 0 Or _
                           Me.GridData.Item(objPosition.index, Me.iAnimZU).Value > 0 Then
                            iSkipCount += 1
                        Else
                            iDelCount += 1
                        End If
                    Next
                    If iDelCount > 0 Then
                        Dim strMessage As String = "Are you sure that you would like to delete the " & iDelCount & " selected 3D Balls that are not referenced by any animation point?"
                        If iSkipCount > 0 Then
                            strMessage &= vbCrLf & iSkipCount & " of the selected 3D Balls cannot be deleted at this point, because they are in use by one or more animation points."
                        End If
                        If MsgBox(strMessage, MsgBoxStyle.YesNo, "Delete 3D Balls") = MsgBoxResult.Yes Then
                            Me.Cursor = Cursors.WaitCursor
                            For ii As Integer = Me.GridData.Selection.SelectedRows.Length - 1 To 0 Step -1
                                Dim objPosition As Object = Me.GridData.Selection.SelectedRows.GetValue(ii)
                                If Me.GridData.Item(objPosition.index, Me.iAnimXU).Value > 0 Or _
                                   Me.GridData.Item(objPosition.index, Me.iAnimYU).Value > 0 Or _
                                   Me.GridData.Item(objPosition.index, Me.iAnimZU).Value > 0 Then Continue For
                                ' Removes the 3D ball row from GridData once it has passed the
                                ' animation-count test.
                                Me.GridData.Rows.RemoveRange(objPosition.index, 1)
                            Next
                            ObjectChanged(True)
                            UpdateCounts(Nothing, Nothing)
                            Me.Cursor = Cursors.Default
                        End If
                    ElseIf iSkipCount > 0 Then
                        ' Reached only when every selected 3D ball is referenced by an animation
                        ' definition.
                        MsgBox("All of the Selected 3D Balls are in use by one or more Animation Definitions and cannot be deleted at this point.", MsgBoxStyle.OkOnly, "Cannot Delete 3D Balls")
                    End If
                End If
            Case ContextMenuItems.Add_New_3DBall
                ' Layout is suspended while the row is built and resumed afterwards, and Refresh
                ' then repaints the grid once.
                Me.GridData.SuspendLayout()
                ' Passing RowsCount as the row index appends the new row after the last existing
                ' one.
                Build3DBallItem(Me.GridData.RowsCount, 0, 0, 0, 0, 32, 128)
                Me.GridData.ResumeLayout()
                Me.GridData.Refresh()
                ' RowsCount - 1 is now the row just added, so focusing its column 2 puts the user
                ' straight into editing it.
                Me.GridData.Item(Me.GridData.RowsCount - 1, 2).Focus()
                ObjectChanged(True)
            Case ContextMenuItems.Add_New_AnimX
                ' Animation additions are delegated to ShowAnimInput with the axis letter; this
                ' branch itself calls neither ObjectChanged nor any grid method.
                ShowAnimInput("X")
            Case ContextMenuItems.Add_New_AnimY
                ShowAnimInput("Y")
            Case ContextMenuItems.Add_New_AnimZ
                ShowAnimInput("Z")
            Case ContextMenuItems.Add_New_Color
                Me.GridColor.SuspendLayout()
                ' The current row count is passed twice, as both arguments come from the same
                ' value before the row is added.
                BuildNewColorRow(Me.GridColor.RowsCount, Me.GridColor.RowsCount, 255, 255, 255)
                Me.GridColor.ResumeLayout()
                Me.GridColor.Refresh()
                Me.GridColor.Item(Me.GridColor.RowsCount - 1, 2).Focus()
                ObjectChanged(True)
            Case ContextMenuItems.Add_New_Data_Point
                Me.GridData.SuspendLayout()
                ' Appends a new data-point row at the end of GridData, following the same suspend,
                ' build, resume, refresh and focus sequence as the other additions.
                BuildDataPointItem(Me.GridData.RowsCount, 0, 0, 0)
                Me.GridData.ResumeLayout()
                Me.GridData.Refresh()
                Me.GridData.Item(Me.GridData.RowsCount - 1, 2).Focus()
                ObjectChanged(True)
            Case ContextMenuItems.Add_New_Polygon
                Me.GridPoly.SuspendLayout()
                ' Appends a new polygon row at the end of GridPoly. This branch changes no usage
                ' counts in GridColor or GridData.
                BuildPolyItem(Me.GridPoly.RowsCount, 0, 1, 2, 3, 1, 255, 10)
                Me.GridPoly.ResumeLayout()
                Me.GridPoly.Refresh()
                Me.GridPoly.Item(Me.GridPoly.RowsCount - 1, 2).Focus()
                ObjectChanged(True)
        End Select
        ' Runs after every branch, including cancelled prompts and empty selections, so the delete
        ' branches that succeed call UpdateCounts twice.
        UpdateCounts(Nothing, Nothing)
    End Sub

End Class
End Namespace
