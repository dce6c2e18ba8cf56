' Fills the form's data, color, polygon and three animation grids from the object held in oVOBJin,
' and refreshes them. BuildGrids loads the input file named in the tool settings, prepares it and
' shows its bounds, then runs InitAllGrids, BuildAllGridHeaders and BuildAllGridData in that
' order. RefreshGrids clears only the rows below each header, compacts the object and rebuilds
' those rows. Building stays True during these passes and is set False at the end. The column
' layout depends on FX: "Vector" adds color and polygon grids, while "3DBall" adds ball columns
' and has no polygon usage column.
Option Compare Text

Imports SourceLibrary.BasicFunctions
Imports SourceLibrary.VectorFunctions
Imports SourceGrid2
Imports SourceGrid2.Cells
Imports SourceGrid2.Cells.Real
Imports SourceGrid2.Cells.Views


Namespace VOBJTool
Partial Public Class frmInfo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Hides the grid behind the loading label while it rebuilds. The DoEvents calls let the label
    ''' and wait cursor paint before the long work starts. Header rows survive because
    ''' ClearAllGridsData keeps row 0.
    ''' </summary>
    Public Sub RefreshGrids()
        Application.DoEvents()
        UpdateCounts(Nothing, Nothing)
        lblLoading.Text = "Refreshing Grids..."
        MyGrid.Visible = False
        lblLoading.Visible = True
        Application.DoEvents()

        Me.Cursor = Cursors.WaitCursor
        ClearAllGridsData()
        ' Runs after the old rows are removed and before new rows are read, so the rebuilt grids
        ' show the object's compacted state.
        oVOBJin.compact()
        Application.DoEvents()
        BuildAllGridData()
        Me.Cursor = Cursors.Default
        lblLoading.Visible = False
        Application.DoEvents()
        MyGrid.Visible = True
        UpdateCounts(Nothing, Nothing)
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Stores Axis in btnAAdd.Tag so the add handler can tell which animation grid the points
    ''' belong to. Centers the input panel on the form and places the shadow 10 pixels right and
    ''' down. For example, a form 600 high with a panel 200 high gives Top = 300 - 100 = 200.
    ''' </summary>
    Public Sub ShowAnimInput(ByVal Axis As String)
        btnAAdd.Text = "Add Anim" & Axis & " Points"
        lblAddAnim.Text = "Add Anim" & Axis & " Points"
        btnAAdd.Tag = Axis
        dropShadow.Width = inpAddAnim.Width
        dropShadow.Height = inpAddAnim.Height

        inpAddAnim.Top = Me.Height / 2 - inpAddAnim.Height / 2
        inpAddAnim.Left = Me.Width / 2 - inpAddAnim.Width / 2
        dropShadow.Top = inpAddAnim.Top + 10
        dropShadow.Left = inpAddAnim.Left + 10

        dropShadow.Visible = True
        dropShadow.BringToFront()
        inpAddAnim.Visible = True
        inpAddAnim.BringToFront()
    End Sub
    ''' <summary>
    ''' If the settings file does not exist, the bounds labels are left unchanged and the grids are
    ''' still built from whatever oVOBJin already holds.
    ''' </summary>
    Public Sub BuildGrids()
        Dim GoodState As Boolean = False
        Dim Delta As Integer

        Dim oSettings As Object = frmMain.GetToolSettings

        oVOBJin.precision = oSettings.Precision
        If IO.File.Exists(oSettings.In1) Then
            oVOBJin.LoadObjectFromFile(oSettings.In1)
            ' Polygon calculation, color sorting and color renumbering all finish before any grid
            ' rows are built, so the grids show the reordered colors.
            oVOBJin.PolyCalc()
            Delta = oVOBJin.SortColors()
            Delta = oVOBJin.RenumberColors(True)

            Application.DoEvents()

            objName.Text = CStr(oVOBJin.Name)
            valMinX.Text = CStr(oVOBJin.MinX)
            valMinY.Text = CStr(oVOBJin.MinY)
            valMinZ.Text = CStr(oVOBJin.MinZ)
            valMaxX.Text = CStr(oVOBJin.MaxX)
            valMaxY.Text = CStr(oVOBJin.MaxY)
            valMaxZ.Text = CStr(oVOBJin.MaxZ)
            valSizeX.Text = CStr(oVOBJin.SizeX)
            valSizeY.Text = CStr(oVOBJin.SizeY)
            valSizeZ.Text = CStr(oVOBJin.SizeZ)

            GoodState = True
        End If


        ' Building is set again before each stage, so handlers that check it still skip work even
        ' if a stage clears it on the way out.
        Building = True
        InitAllGrids()

        Application.DoEvents()
        Building = True
        BuildAllGridHeaders()
        Application.DoEvents()
        Building = True
        BuildAllGridData()
        Building = True


        Application.DoEvents()

        ' Sets up a hidden menu strip with one item wired to SelectedChildMenu_OnClick.
        sMenu = New List(Of String)
        tsi = New ToolStripMenuItem

        mnMenu = New MenuStrip
        mnMenu.Items.Add("Test", Nothing, AddressOf SelectedChildMenu_OnClick)
        Me.Controls.Add(mnMenu)
        mnMenu.Visible = False

        ' 3DBall objects have no color or polygon tables, so those buttons and counters are hidden
        ' and the data button is relabeled.
        If StrComp(oVOBJin.FX, "3DBall", CompareMethod.Text) = 0 Then
            btnData.Text = "3D Balls"
            btnPoly.Visible = False
            btnColors.Visible = False
            cntColors.Visible = False
            cntPoly.Visible = False
        End If

        UpdateCounts(Nothing, Nothing)
        btnColors.Enabled = True
        btnData.Enabled = True
        btnPoly.Enabled = True
        btnAnimX.Enabled = True
        btnAnimY.Enabled = True
        btnAnimZ.Enabled = True

        ButtonSelected(btnData)
        ' Building is cleared before ObjectChanged(False), which marks the freshly loaded object
        ' as unchanged.
        Building = False
        ObjectChanged(False)
    End Sub
    Public Sub InitAllGrids()
        BuildSG2DataModels()

        BasicGridFormat(GridData)
        BasicGridFormat(GridColor)
        BasicGridFormat(GridPoly)
        BasicGridFormat(GridAnimX)
        BasicGridFormat(GridAnimY)
        BasicGridFormat(GridAnimZ)
    End Sub
    Public Sub BuildAllGridHeaders()
        Dim s As String = ""

        ' Sets the column indices that BuildAnim uses to find the usage cells. iPolyU is -1 for
        ' 3DBall because that layout has no polygon usage column. BuildColHeaders later resets
        ' ColumnsCount to the header count, which matches here (9 and 11).
        If StrComp(oVOBJin.FX, "Vector", CompareMethod.Text) = 0 Then GridData.ColumnsCount = 9 : iPolyU = 5 : iAnimXU = 6 : iAnimYU = 7 : iAnimZU = 8
        If StrComp(oVOBJin.FX, "3DBall", CompareMethod.Text) = 0 Then GridData.ColumnsCount = 11 : iPolyU = -1 : iAnimXU = 8 : iAnimYU = 9 : iAnimZU = 10

        If StrComp(oVOBJin.FX, "3DBall", CompareMethod.Text) = 0 Then
            BuildColHeaders(Split("*,ID,X,Y,Z,Ball,Size,Alpha,AminX Usage,AnimY Usage,AnimZ Usage", ",", , CompareMethod.Text), GridData)
            SG2SetAutoSize(New Integer() {20, 50, -1, -1, -1, -1, -1, -1, 50, 50, 50}, GridData)
        End If


        If StrComp(oVOBJin.FX, "Vector", CompareMethod.Text) = 0 Then
            BuildColHeaders(Split("*,ID,X,Y,Z,Poly Usage,AminX Usage,AnimY Usage,AnimZ Usage", ",", , CompareMethod.Text), GridData)
            SG2SetAutoSize(New Integer() {20, 50, -1, -1, -1, 50, 50, 50, 50}, GridData)
        End If

        If StrComp(oVOBJin.FX, "Vector", CompareMethod.Text) = 0 Then
            ' The empty sixth color header and the single-space eighth polygon header mark narrow
            ' spacer columns. FinalizeGrids gives them a width of 20.
            BuildColHeaders(Split("*,ID,R,G,B,,Poly Usage", ",", , CompareMethod.Text), GridColor)
            BuildColHeaders(Split("*,ID,P1,P2,P3,P4,Color, ,Alpha,Shadow", ",", , CompareMethod.Text), GridPoly)
        End If


        BuildAnimHeader(GridAnimX)
        BuildAnimHeader(GridAnimY)
        BuildAnimHeader(GridAnimZ)
    End Sub

    Public Sub BuildAnimHeader(ByVal Grid As SourceGrid2.Grid)
        BuildColHeaders(Split("*,Point,Size,Speed,Offset,Type", ",", , CompareMethod.Text), Grid)
        SG2SetAutoSize(New Integer() {20, 50, -1, -1, -1, 100}, Grid)

    End Sub

    ''' <summary>
    ''' Sets the column count from the name array, makes row 0 a fixed header, and fills it with
    ''' non-sortable headers. Each call inserts a new row 0, so call it once per grid after
    ''' InitAllGrids.
    ''' </summary>
    Public Sub BuildColHeaders(ByVal Cols() As String, ByVal Grid As SourceGrid2.Grid)
        Dim iCnt As Integer = UBound(Cols) + 1

        Dim i As Integer = 0
        Dim ch As SourceGrid2.Cells.Real.ColumnHeader
        Dim s As String = ""

        Grid.ColumnsCount = iCnt
        Grid.FixedRows = 1
        Grid.Rows.Insert(0)

        For Each d As String In Cols
            s = d
            ch = New SourceGrid2.Cells.Real.ColumnHeader(s)
            ch.EnableSort = False
            Grid.Item(0, i) = ch
            i = i + 1
        Next

    End Sub







    ''' <summary>
    ''' All grids suspend layout while rows are added. The animation grids also suspend their grid
    ''' layout. Everything resumes after FinalizeGrids has sized the columns.
    ''' </summary>
    Public Sub BuildAllGridData()
        Building = True
        GridAnimX.SuspendLayoutGrid()
        GridAnimY.SuspendLayoutGrid()
        GridAnimZ.SuspendLayoutGrid()
        GridAnimX.SuspendLayout()
        GridAnimY.SuspendLayout()
        GridAnimZ.SuspendLayout()
        GridData.SuspendLayout()
        GridPoly.SuspendLayout()
        GridColor.SuspendLayout()

        BuildData()
        Application.DoEvents()

        If StrComp(oVOBJin.FX, "Vector", CompareMethod.Text) = 0 Then
            BuildColors()
            Application.DoEvents()
            BuildPoly()
            Application.DoEvents()
        End If
        ' Must come after BuildData, because it increments usage cells in rows of GridData that
        ' BuildData creates.
        BuildAnim()

        FinalizeGrids()


        Application.DoEvents()

        GridAnimX.ResumeLayout()
        GridAnimY.ResumeLayout()
        GridAnimZ.ResumeLayout()
        GridData.ResumeLayout()
        GridPoly.ResumeLayout()
        GridColor.ResumeLayout()
        GridAnimX.ResumeLayoutGrid()
        GridAnimY.ResumeLayoutGrid()
        GridAnimZ.ResumeLayoutGrid()
        Building = False
    End Sub
    Public Sub BuildData()
        ' Point i goes to row i + 1 because row 0 is the header. For example, point 0 fills row 1.
        For i = 0 To oVOBJin.PointCount - 1
            oData = oVOBJin.PointIndex(i)
            If StrComp(oVOBJin.FX, "3DBall", CompareMethod.Text) = 0 Then
                Build3DBallItem(i + 1, oData.X, oData.Y, oData.Z, oData.BallID, oData.Size, oData.Alpha)
            Else
                BuildDataPointItem(i + 1, oData.X, oData.Y, oData.Z)
            End If
        Next
    End Sub

    Public Sub BuildColors()
        ' ReDim sets the upper bound, so aColors gets ColorCount + 1 elements.
        ReDim aColors(oVOBJin.ColorCount)
        For i = 0 To oVOBJin.ColorCount - 1
            oCol = oVOBJin.ColorIndex(i)
            BuildNewColorRow(i + 1, oCol.ID, oCol.R, oCol.G, oCol.B)
        Next
    End Sub

    Public Sub BuildPoly()
        For i = 0 To oVOBJin.PolyCount - 1
            oPoly = oVOBJin.PolygonIndex(i)
            BuildPolyItem(i + 1, oPoly.P1, oPoly.P2, oPoly.P3, oPoly.P4, oPoly.Color, oPoly.Alpha, oPoly.Shadow)
        Next
    End Sub

    ''' <summary>
    ''' Each animation record adds a row to every axis grid whose size is nonzero. AXCnt, AYCnt and
    ''' AZCnt track the next row number in each grid. For example, a record with XSize 3, YSize 0
    ''' and ZSize 2 adds one row to GridAnimX and one to GridAnimZ. It also increments the AnimX and
    ''' AnimZ usage cells of its point's data row.
    ''' </summary>
    Public Sub BuildAnim()
        AXCnt = 0
        AYCnt = 0
        AZCnt = 0
        Dim ocell As Cell
        For i = 0 To oVOBJin.AnimCount - 1

            oAnim = oVOBJin.AnimIndex(i)
            If oAnim.XSize <> 0 Then
                AXCnt += 1
                BuildAnimRow(GridAnimX, AXCnt, oAnim.Point, oAnim.XSize, oAnim.XSpeed, oAnim.XOffset, oAnim.XAType)
                ' Point + 1 maps the point index to its data row, as laid out in BuildData. Each
                ' increment counts one more animation entry that references this point.
                ocell = GridData.GetCell(oAnim.Point + 1, iAnimXU)
                ocell.IncrementValue()
            End If
            If oAnim.YSize <> 0 Then
                AYCnt += 1
                BuildAnimRow(GridAnimY, AYCnt, oAnim.Point, oAnim.YSize, oAnim.YSpeed, oAnim.YOffset, oAnim.YAType)
                ocell = GridData.GetCell(oAnim.Point + 1, iAnimYU)
                ocell.IncrementValue()
            End If
            If oAnim.ZSize <> 0 Then
                AZCnt += 1
                BuildAnimRow(GridAnimZ, AZCnt, oAnim.Point, oAnim.ZSize, oAnim.ZSpeed, oAnim.ZOffset, oAnim.ZAType)
                ocell = GridData.GetCell(oAnim.Point + 1, iAnimZU)
                ocell.IncrementValue()
            End If
        Next
    End Sub
    ''' <summary>
    ''' The width arrays have one entry per header column: 7 for colors and 10 for polygons,
    ''' matching BuildAllGridHeaders.
    ''' </summary>
    Public Sub FinalizeGrids()
        If StrComp(oVOBJin.FX, "Vector", CompareMethod.Text) = 0 Then
            SG2SetAutoSize(New Integer() {20, 50, -1, -1, -1, 20, 50}, GridColor)
            SG2SetAutoSize(New Integer() {20, 50, -1, -1, -1, -1, -1, 20, -1, -1}, GridPoly)
        End If

        GridAnimX.AutoSizeAll()
        GridAnimY.AutoSizeAll()
        GridAnimZ.AutoSizeAll()
    End Sub

    ''' <summary>
    ''' Removes every row after the header row in each grid. Headers and column setup are kept, so
    ''' BuildAllGridData can refill the grids directly. Grids holding only the header are skipped.
    ''' </summary>
    Public Sub ClearAllGridsData()
        Building = True
        GridAnimX.SuspendLayout()
        GridAnimY.SuspendLayout()
        GridAnimZ.SuspendLayout()
        GridData.SuspendLayout()
        GridPoly.SuspendLayout()
        GridColor.SuspendLayout()

        If GridAnimX.Rows.Count > 1 Then GridAnimX.Rows.RemoveRange(1, GridAnimX.Rows.Count - 1)
        Application.DoEvents()
        If GridAnimY.Rows.Count > 1 Then GridAnimY.Rows.RemoveRange(1, GridAnimY.Rows.Count - 1)
        Application.DoEvents()
        If GridAnimZ.Rows.Count > 1 Then GridAnimZ.Rows.RemoveRange(1, GridAnimZ.Rows.Count - 1)
        Application.DoEvents()
        If GridColor.Rows.Count > 1 Then GridColor.Rows.RemoveRange(1, GridColor.Rows.Count - 1)
        Application.DoEvents()
        If GridPoly.Rows.Count > 1 Then GridPoly.Rows.RemoveRange(1, GridPoly.Rows.Count - 1)
        Application.DoEvents()
        If GridData.Rows.Count > 1 Then GridData.Rows.RemoveRange(1, GridData.Rows.Count - 1)

        GridAnimX.ResumeLayout()
        GridAnimY.ResumeLayout()
        GridAnimZ.ResumeLayout()
        GridData.ResumeLayout()
        GridPoly.ResumeLayout()
        GridColor.ResumeLayout()
        Building = False
    End Sub

End Class
End Namespace
