' Manages which of six grids (data points, colors, polygons, and X, Y and Z animation) the info
' form shows. ButtonSelected resets every button, counter and grid, then reveals the chosen grid.
' It also rebuilds one context menu shared by all six grids and points MyGrid at the visible grid
' through RefGrid. The chosen button's name is kept in currSelected. frmInfo_Load builds and
' places the controls, disables all six buttons and shows the form. UpdateCounts fills each
' counter from its grid's row count.
Option Compare Text

Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form

#Region "buttons"

    ''' <summary>
    ''' Btn's Name picks the grid, menu entries and counter. A name outside the six cases leaves
    ''' every grid hidden, the menu empty and MyGrid unchanged.
    ''' </summary>
    Public Sub ButtonSelected(ByVal Btn As System.Windows.Forms.Button)
        btnColors.FlatStyle = FlatStyle.Standard 'clear others
        btnColors.BackgroundImage = btnColors.Image
        btnData.BackgroundImage = btnData.Image
        btnData.FlatStyle = FlatStyle.Standard
        btnPoly.BackgroundImage = btnPoly.Image
        btnPoly.FlatStyle = FlatStyle.Standard
        btnAnimX.FlatStyle = FlatStyle.Standard
        btnAnimX.BackgroundImage = btnAnimX.Image
        btnAnimY.FlatStyle = FlatStyle.Standard
        btnAnimY.BackgroundImage = btnAnimY.Image
        btnAnimZ.FlatStyle = FlatStyle.Standard
        btnAnimZ.BackgroundImage = btnAnimZ.Image

        'unset counter colors
        cntColors.ForeColor = Color.Black
        ' Each counter has its own idle color: pale yellow for colors, transparent for data and
        ' polygons, and a lighter yellow for the animation counters. The chosen counter is set to
        ' red on white further down.
        cntColors.BackColor = Interfaces.ColorRGBtoColor(Interfaces.InputRGB(255, 255, 128))
        cntPoly.ForeColor = Color.Black
        cntPoly.BackColor = Color.Transparent
        cntData.ForeColor = Color.Black
        cntData.BackColor = Color.Transparent
        cntAnimX.ForeColor = Color.Black
        cntAnimX.BackColor = Interfaces.ColorRGBtoColor(Interfaces.InputRGB(255, 255, 192))
        cntAnimY.ForeColor = Color.Black
        cntAnimY.BackColor = Interfaces.ColorRGBtoColor(Interfaces.InputRGB(255, 255, 192))
        cntAnimZ.ForeColor = Color.Black
        cntAnimZ.BackColor = Interfaces.ColorRGBtoColor(Interfaces.InputRGB(255, 255, 192))

        GridData.Visible = False 'hide stuff
        GridColor.Visible = False
        GridPoly.Visible = False
        GridAnimX.Visible = False
        GridAnimY.Visible = False
        GridAnimZ.Visible = False

        ' Popup style with no background image marks the active button. The others were just given
        ' their Image as background again.
        Btn.FlatStyle = FlatStyle.Popup 'set 
        Btn.BackgroundImage = Nothing

        ' A new strip is built on every call and shared by all six grids, so right-clicking any
        ' grid shows only the current selection's entries.
        cms = New ContextMenuStrip
        GridData.ContextMenuStrip = cms
        GridColor.ContextMenuStrip = cms
        GridPoly.ContextMenuStrip = cms
        GridAnimX.ContextMenuStrip = cms
        GridAnimY.ContextMenuStrip = cms
        GridAnimZ.ContextMenuStrip = cms

        ' Cleared so that entries from the previous selection do not pile up in the menu.
        sMenu.Clear()

        Dim sGS As String
        currSelected = Btn.Name

        Select Case Btn.Name
            Case "btnData"
                GridData.Visible = True
                ' Because the comparison is text-based, an FX of "3dball" also switches the data
                ' view to 3D ball wording.
                If StrComp(oVOBJin.FX, "3DBall", CompareMethod.Text) = 0 Then
                    sGS = "3D Ball"
                    ' Menu labels come from enum names with underscores turned into spaces, so
                    ' Delete_Selected_3DBalls becomes "Delete Selected 3DBalls".
                    sMenu.Add(Replace(ContextMenuItems.Delete_Selected_3DBalls.ToString, "_", " "))
                    sMenu.Add(Replace(ContextMenuItems.Add_New_3DBall.ToString, "_", " "))
                Else
                    sGS = "Data Point"
                    sMenu.Add(Replace(ContextMenuItems.Delete_Selected_Point.ToString, "_", " "))
                    sMenu.Add(Replace(ContextMenuItems.Add_New_Data_Point.ToString, "_", " "))
                End If
                cntData.ForeColor = Color.Red
                cntData.BackColor = Color.White
            Case "btnColors"
                GridColor.Visible = True
                sGS = "Color"
                sMenu.Add(Replace(ContextMenuItems.Delete_Selected_Color.ToString, "_", " "))
                sMenu.Add(Replace(ContextMenuItems.Add_New_Color.ToString, "_", " "))
                cntColors.ForeColor = Color.Red
                cntColors.BackColor = Color.White
            Case "btnPoly"
                GridPoly.Visible = True
                sGS = "Polygon"
                sMenu.Add(Replace(ContextMenuItems.Delete_Selected_Polygon.ToString, "_", " "))
                sMenu.Add(Replace(ContextMenuItems.Add_New_Polygon.ToString, "_", " "))
                cntPoly.ForeColor = Color.Red
                cntPoly.BackColor = Color.White
            Case "btnAnimX"
                GridAnimX.Visible = True
                sGS = "AnimX"
                sMenu.Add(Replace(ContextMenuItems.Delete_Selected_AnimX.ToString, "_", " "))
                sMenu.Add(Replace(ContextMenuItems.Add_New_AnimX.ToString, "_", " "))
                cntAnimX.ForeColor = Color.Red
                cntAnimX.BackColor = Color.White
            Case "btnAnimY"
                GridAnimY.Visible = True
                sGS = "AnimY"
                sMenu.Add(Replace(ContextMenuItems.Delete_Selected_AnimY.ToString, "_", " "))
                sMenu.Add(Replace(ContextMenuItems.Add_New_AnimY.ToString, "_", " "))
                cntAnimY.ForeColor = Color.Red
                cntAnimY.BackColor = Color.White
            Case "btnAnimZ"
                GridAnimZ.Visible = True
                sGS = "AnimZ"
                sMenu.Add(Replace(ContextMenuItems.Delete_Selected_AnimZ.ToString, "_", " "))
                sMenu.Add(Replace(ContextMenuItems.Add_New_AnimZ.ToString, "_", " "))
                cntAnimZ.ForeColor = Color.Red
                cntAnimZ.BackColor = Color.White
        End Select

        ' Every entry uses the same click handler, SelectedChildMenu_OnClick.
        For Each sMenuItem As String In sMenu
            cms.Items.Add(sMenuItem, Nothing,
                    New EventHandler(AddressOf SelectedChildMenu_OnClick))

        Next

        ' Set on GridData whichever button was chosen.
        GridData.CustomSort = True

        ' currSelected holds the same name as Btn.Name, so this picks the same grid that was just
        ' made visible.
        Select Case currSelected
            Case "btnData"
                RefGrid(GridData)
            Case "btnColors"
                RefGrid(GridColor)
            Case "btnPoly"
                RefGrid(GridPoly)
            Case "btnAnimX"
                RefGrid(GridAnimX)
            Case "btnAnimY"
                RefGrid(GridAnimY)
            Case "btnAnimZ"
                RefGrid(GridAnimZ)
        End Select
    End Sub

    ''' <summary>
    ''' MyGrid ends up holding the grid object passed in. The Grid created on the line before is
    ''' replaced at once.
    ''' </summary>
    Public Sub RefGrid(ByRef Grid As Object)
        MyGrid = New Global.SourceGrid2.Grid
        MyGrid = Grid
    End Sub


    ''' <summary>
    ''' Stores obj in the shared field tsi and returns that same object.
    ''' </summary>
    Public Function mn2tsi(ByVal obj As Object) As Object
        tsi = obj
        mn2tsi = tsi
    End Function

#End Region

    Private Sub frmInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Controls are added before they are positioned, so positioning can reach all of them.
        AddFormControls()
        PositionFormControls()
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition
        btnColors.Enabled = False
        btnData.Enabled = False
        btnPoly.Enabled = False
        btnAnimX.Enabled = False
        btnAnimY.Enabled = False
        btnAnimZ.Enabled = False
        ' Selecting the first AType entry may raise that control's selection-changed handler
        ' during load.
        AType.SelectedIndex = 0
        ' Lets pending window messages run before and after the form is shown and brought to the
        ' front.
        My.Application.DoEvents()
        Me.Visible = True
        Me.BringToFront()
        My.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Both parameters are optional, so this can be called directly to refresh the counters without
    ''' marking the object as changed.
    ''' </summary>
    Public Sub UpdateCounts(Optional sender As System.Object = Nothing, Optional e As SourceGrid2.PositionEventArgs = Nothing)
        ' Raised by a grid (e is given) only after the user has stored a new cell value.
        If e IsNot Nothing Then ObjectChanged(True)
        ' Each counter shows its grid's row count minus one. For example, a grid with 5 rows shows
        ' 4, and the integer becomes the label text by implicit conversion.
        cntColors.Text = GridColor.RowsCount - 1
        cntData.Text = GridData.RowsCount - 1
        cntPoly.Text = GridPoly.RowsCount - 1
        cntAnimX.Text = GridAnimX.RowsCount - 1
        cntAnimY.Text = GridAnimY.RowsCount - 1
        cntAnimZ.Text = GridAnimZ.RowsCount - 1
    End Sub

End Class
End Namespace
