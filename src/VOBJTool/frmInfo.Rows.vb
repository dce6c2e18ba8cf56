' Fills the info form's grids with editable rows and handles the form's few events. GridColor gets
' color rows, and GridData gets either point rows or ball rows. Each row starts with a ">" button
' cell and a grey, non-editable index cell. Value cells follow, each with a text-box or combo data
' model and optional limits, and each row ends with italic WhiteSmoke cells that start at 0 and
' have no editor. The grids are built once, the first time the form's visibility changes, and text
' boxes can be switched between a normal and an error style.
Imports System.Windows.Forms.Form
Imports VOBJTool.Interfaces

Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts a color row at position Cnt. R, G and B go into columns 2–4, each limited to 0–255
    ''' with 0 as the default. Column 5 is a swatch whose background is computed from the same R, G
    ''' and B, so it shows the color as it was at build time. For example, R=255, G=0, B=0 paints a
    ''' red swatch.
    ''' </summary>
    Public Sub BuildNewColorRow(ByVal Cnt As Integer, ByVal ID As Integer, ByVal R As Integer, ByVal G As Integer, ByVal B As Integer)
        GridColor.Rows.Insert(Cnt)
        GridColor(Cnt, 0) = New SourceGrid2.Cells.Button(">")
        Dim oCell As SourceGrid2.Cell
        ' The caller supplies ID, unlike the data rows, which compute their index from Cnt.
        oCell = New SourceGrid2.Cell(ID, GetType(Integer))
        oCell.BackColor = ColorRGBtoColor(InputRGB(225, 225, 225))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridColor(Cnt, 1) = oCell
        ' Setting the data model to Nothing leaves the cell with no editor, so the ID is
        ' display-only.
        GridColor(Cnt, 1).DataModel = Nothing

        oCell = New SourceGrid2.Cell(R, GetType(Integer))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridColor(Cnt, 2) = oCell
        GridColor(Cnt, 2).DataModel = l_TextBoxAlpha
        GridColor(Cnt, 2).DataModel.AllowNull = False
        GridColor(Cnt, 2).DataModel.DefaultValue = 0
        GridColor(Cnt, 2).DataModel.MinimumValue = 0
        GridColor(Cnt, 2).DataModel.MaximumValue = 255

        oCell = New SourceGrid2.Cell(G, GetType(Integer))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridColor(Cnt, 3) = oCell
        GridColor(Cnt, 3).DataModel = l_TextBoxAlpha
        GridColor(Cnt, 3).DataModel.AllowNull = False
        GridColor(Cnt, 3).DataModel.DefaultValue = 0
        GridColor(Cnt, 3).DataModel.MinimumValue = 0
        GridColor(Cnt, 3).DataModel.MaximumValue = 255

        oCell = New SourceGrid2.Cell(B, GetType(Integer))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridColor(Cnt, 4) = oCell
        GridColor(Cnt, 4).DataModel = l_TextBoxAlpha
        GridColor(Cnt, 4).DataModel.AllowNull = False
        GridColor(Cnt, 4).DataModel.DefaultValue = 0
        GridColor(Cnt, 4).DataModel.MinimumValue = 0
        GridColor(Cnt, 4).DataModel.MaximumValue = 255

        ' The three spaces give the swatch some text so the cell has content, while the color
        ' comes only from BackColor.
        oCell = New SourceGrid2.Cell("   ", GetType(String))
        oCell.BackColor = ColorRGBtoColor(InputRGB(R, G, B))
        GridColor(Cnt, 5) = oCell
        GridColor(Cnt, 5).DataModel = Nothing

        ' One italic font object is created per row and used by the trailing display cell.
        Dim f1 As System.Drawing.Font = New Font("Arial", 8.0F, FontStyle.Italic)
        oCell = New SourceGrid2.Cell(0, GetType(Integer))
        oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50))
        oCell.BackColor = System.Drawing.Color.WhiteSmoke
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        oCell.Font = f1
        GridColor(Cnt, 6) = oCell
        GridColor(Cnt, 6).DataModel = Nothing
    End Sub

    ''' <summary>
    ''' Inserts a point row at Cnt with X, Y and Z as editable doubles in columns 2–4. These doubles
    ''' have no minimum or maximum, only a default of 0 with null not allowed. Four italic display
    ''' cells fill columns 5 through 8.
    ''' </summary>
    Public Sub BuildDataPointItem(ByVal Cnt As Integer, ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        GridData.Rows.Insert(Cnt)
        GridData(Cnt, 0) = New SourceGrid2.Cells.Button(">")
        Dim oCell As SourceGrid2.Cell
        ' The shown index is one less than the row position, so a row inserted at Cnt=3 displays
        ' 2.
        oCell = New SourceGrid2.Cell(Cnt - 1, GetType(Integer))
        oCell.BackColor = ColorRGBtoColor(InputRGB(225, 225, 225))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridData(Cnt, 1) = oCell
        GridData(Cnt, 1).DataModel = Nothing

        GridData(Cnt, 2) = New SourceGrid2.Cell(X, GetType(Double))
        GridData(Cnt, 2).DataModel = l_TextBoxD
        GridData(Cnt, 2).DataModel.AllowNull = False
        GridData(Cnt, 2).DataModel.DefaultValue = 0

        GridData(Cnt, 3) = New SourceGrid2.Cell(Y, GetType(Double))
        GridData(Cnt, 3).DataModel = l_TextBoxD
        GridData(Cnt, 3).DataModel.AllowNull = False
        GridData(Cnt, 3).DataModel.DefaultValue = 0

        GridData(Cnt, 4) = New SourceGrid2.Cell(Z, GetType(Double))
        GridData(Cnt, 4).DataModel = l_TextBoxD
        GridData(Cnt, 4).DataModel.AllowNull = False
        GridData(Cnt, 4).DataModel.DefaultValue = 0

        ' i walks the trailing columns. It starts at 5 and is incremented after each cell, so the
        ' four statements below fill columns 5, 6, 7 and 8 in that order.
        Dim i As Object = 5
        Dim f1 As System.Drawing.Font = New Font("Arial", 8.0F, FontStyle.Italic)
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing : i += 1
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing : i += 1
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing : i += 1
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing
    End Sub

    ''' <summary>
    ''' Inserts a ball row at Cnt. It has the same button, index and X/Y/Z layout as a point row,
    ''' followed by a ball ID in column 5 and Size and Alpha in columns 6–7. Three italic display
    ''' cells then fill columns 8–10.
    ''' </summary>
    Public Sub Build3DBallItem(ByVal Cnt As Integer, ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal BallID As Integer, ByVal Size As Integer, ByVal Alpha As Integer)
        GridData.Rows.Insert(Cnt)
        GridData(Cnt, 0) = New SourceGrid2.Cells.Button(">")
        Dim oCell As SourceGrid2.Cell
        ' As in point rows, the index shown is Cnt - 1, so the first row after position 0 reads 0.
        oCell = New SourceGrid2.Cell(Cnt - 1, GetType(Integer))
        oCell.BackColor = ColorRGBtoColor(InputRGB(225, 225, 225))
        oCell.TextAlignment = ContentAlignment.MiddleCenter
        GridData(Cnt, 1) = oCell
        GridData(Cnt, 1).DataModel = Nothing

        GridData(Cnt, 2) = New SourceGrid2.Cell(X, GetType(Double))
        GridData(Cnt, 2).DataModel = l_TextBoxD
        GridData(Cnt, 2).DataModel.AllowNull = False
        GridData(Cnt, 2).DataModel.DefaultValue = 0

        GridData(Cnt, 3) = New SourceGrid2.Cell(Y, GetType(Double))
        GridData(Cnt, 3).DataModel = l_TextBoxD
        GridData(Cnt, 3).DataModel.AllowNull = False
        GridData(Cnt, 3).DataModel.DefaultValue = 0

        GridData(Cnt, 4) = New SourceGrid2.Cell(Z, GetType(Double))
        GridData(Cnt, 4).DataModel = l_TextBoxD
        GridData(Cnt, 4).DataModel.AllowNull = False
        GridData(Cnt, 4).DataModel.DefaultValue = 0

        Dim i As Object = 5
        GridData(Cnt, 5) = New SourceGrid2.Cell(BallID, GetType(Integer))
        ' The ball ID is chosen from a fixed list of 0 through 7 in a combo editor, not typed in
        ' freely.
        GridData(Cnt, 5).DataModel = New SourceGrid2.DataModels.EditorComboBox(GetType(Integer), New Integer() {0, 1, 2, 3, 4, 5, 6, 7}, False)

        ' Size uses the same 0–255 bounded editor as Alpha and the color channels, so a value
        ' above 255 cannot be entered.
        GridData(Cnt, 6) = New SourceGrid2.Cell(Size, GetType(Integer))
        GridData(Cnt, 6).DataModel = l_TextBoxAlpha
        GridData(Cnt, 6).DataModel.AllowNull = False
        GridData(Cnt, 6).DataModel.DefaultValue = 0
        GridData(Cnt, 6).DataModel.MinimumValue = 0
        GridData(Cnt, 6).DataModel.MaximumValue = 255

        GridData(Cnt, 7) = New SourceGrid2.Cell(Alpha, GetType(Integer))
        GridData(Cnt, 7).DataModel = l_TextBoxAlpha
        GridData(Cnt, 7).DataModel.AllowNull = False
        GridData(Cnt, 7).DataModel.DefaultValue = 0
        GridData(Cnt, 7).DataModel.MinimumValue = 0
        GridData(Cnt, 7).DataModel.MaximumValue = 255

        ' i is reset to the first column after Alpha, so the three display cells below land in
        ' columns 8, 9 and 10.
        i = 8
        Dim f1 As System.Drawing.Font = New Font("Arial", 8.0F, FontStyle.Italic)
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing : i += 1
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing : i += 1
        oCell = New SourceGrid2.Cell(0, GetType(Integer)) : oCell.ForeColor = ColorRGBtoColor(InputRGB(150, 50, 50)) : oCell.BackColor = System.Drawing.Color.WhiteSmoke : oCell.TextAlignment = ContentAlignment.MiddleCenter : oCell.Font = f1 : GridData(Cnt, i) = oCell : GridData(Cnt, i).DataModel = Nothing
    End Sub

    ''' <summary>
    ''' Controls are repositioned on every resize so that the layout follows the form's size.
    ''' </summary>
    Private Sub frmInfo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionFormControls()
    End Sub

    ''' <summary>
    ''' One handler serves all six section buttons. The sender is cast to Button so that
    ''' ButtonSelected receives the specific button that was clicked.
    ''' </summary>
    Private Sub btns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColors.Click, btnData.Click, btnPoly.Click, btnAnimX.Click, btnAnimY.Click, btnAnimZ.Click
        ButtonSelected(CType(sender, System.Windows.Forms.Button))
    End Sub

    Private Sub GridAnimY_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridAnimY.Paint

    End Sub

    Sub CellFocus(ByVal sender As Object, ByVal e As SourceGrid2.PositionCancelEventArgs)
    End Sub
    Sub CellLostFocus(ByVal sender As Object, ByVal e As SourceGrid2.PositionCancelEventArgs)
    End Sub
    Sub CellGetting(ByVal sender As Object, ByVal e As SourceGrid2.PositionEventArgs)
    End Sub
    'Form Show/Hide Message Handler
    Private Sub frmInfo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' VisibleChanged fires on both show and hide, and the flag limits BuildGrids to the first
        ' change. The flag is set before the build starts, so a visibility change raised during
        ' the build does not start a second one. The loading label is hidden only after the grids
        ' exist.
        If bGridBuild = False Then
            bGridBuild = True
            BuildGrids()
            lblLoading.Visible = False
        End If
    End Sub
    Private Sub lblLoading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLoading.Click

    End Sub

    ''' <summary>
    ''' Cancelling hides both the add-animation panel and its drop-shadow, so neither one is left
    ''' visible without the other.
    ''' </summary>
    Private Sub btnACancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnACancel.Click
        inpAddAnim.Visible = False
        dropShadow.Visible = False
    End Sub
    Private Sub inpAddAnim_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles inpAddAnim.Paint

    End Sub

    ''' <summary>
    ''' Restores a text box to its normal borderless white look. It is the counterpart of
    ''' TextInputError, and it should be called once input becomes valid again.
    ''' </summary>
    Sub TextInputOkay(ByRef oTxt As TextBox)
        oTxt.BorderStyle = BorderStyle.None
        oTxt.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Marks a text box as invalid by adding a single border and a pale red background. The style
    ''' stays until TextInputOkay is called.
    ''' </summary>
    Sub TextInputError(ByRef oTxt As TextBox)
        oTxt.BorderStyle = BorderStyle.FixedSingle
        oTxt.BackColor = ColorRGBtoColor(InputRGB(255, 200, 200))
    End Sub

End Class
End Namespace
