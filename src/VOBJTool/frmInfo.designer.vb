Namespace VOBJTool
Partial Class frmInfo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.GridData = New SourceGrid2.Grid
        Me.GridColor = New SourceGrid2.Grid
        Me.GridPoly = New SourceGrid2.Grid
        Me.GridAnimX = New SourceGrid2.Grid
        Me.GridAnimY = New SourceGrid2.Grid
        Me.GridAnimZ = New SourceGrid2.Grid
        Me.btnColors = New System.Windows.Forms.Button
        Me.btnData = New System.Windows.Forms.Button
        Me.btnPoly = New System.Windows.Forms.Button
        Me.btnAnimX = New System.Windows.Forms.Button
        Me.btnAnimY = New System.Windows.Forms.Button
        Me.btnAnimZ = New System.Windows.Forms.Button
        Me.lblLoading = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.varFileName = New System.Windows.Forms.Label
        Me.inpAddAnim = New System.Windows.Forms.Panel
        Me.lblAddAnim = New System.Windows.Forms.Label
        Me.btnACancel = New System.Windows.Forms.Button
        Me.btnAAdd = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.AOff = New System.Windows.Forms.TextBox
        Me.AType = New System.Windows.Forms.ListBox
        Me.ASpeed = New System.Windows.Forms.TextBox
        Me.ASize = New System.Windows.Forms.TextBox
        Me.inAnimInterval = New System.Windows.Forms.TextBox
        Me.inAnimTo = New System.Windows.Forms.TextBox
        Me.inAnimFrom = New System.Windows.Forms.TextBox
        Me.dropShadow = New System.Windows.Forms.Panel
        Me.cntColors = New System.Windows.Forms.Label
        Me.cntData = New System.Windows.Forms.Label
        Me.cntPoly = New System.Windows.Forms.Label
        Me.cntAnimX = New System.Windows.Forms.Label
        Me.cntAnimY = New System.Windows.Forms.Label
        Me.cntAnimZ = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nfoMinMax = New System.Windows.Forms.Panel
        Me.valSizeY = New System.Windows.Forms.Label
        Me.valMaxY = New System.Windows.Forms.Label
        Me.valMinY = New System.Windows.Forms.Label
        Me.valSizeZ = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.valSizeX = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.valMaxZ = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.valMaxX = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.valMinZ = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.valMinX = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.objName = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.inpAddAnim.SuspendLayout()
        Me.nfoMinMax.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridData
        '
        Me.GridData.AutoSizeMinHeight = 10
        Me.GridData.AutoSizeMinWidth = 10
        Me.GridData.AutoStretchColumnsToFitWidth = True
        Me.GridData.AutoStretchRowsToFitHeight = False
        Me.GridData.BackColor = System.Drawing.Color.Transparent
        Me.GridData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridData.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridData.CustomSort = False
        Me.GridData.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridData.GridToolTipActive = True
        Me.GridData.Location = New System.Drawing.Point(12, 62)
        Me.GridData.Name = "GridData"
        Me.GridData.Size = New System.Drawing.Size(119, 84)
        Me.GridData.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridData.TabIndex = 1
        Me.GridData.Visible = False
        '
        'GridColor
        '
        Me.GridColor.AutoSizeMinHeight = 10
        Me.GridColor.AutoSizeMinWidth = 10
        Me.GridColor.AutoStretchColumnsToFitWidth = True
        Me.GridColor.AutoStretchRowsToFitHeight = False
        Me.GridColor.BackColor = System.Drawing.Color.Transparent
        Me.GridColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridColor.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridColor.CustomSort = False
        Me.GridColor.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridColor.GridToolTipActive = True
        Me.GridColor.Location = New System.Drawing.Point(137, 62)
        Me.GridColor.Name = "GridColor"
        Me.GridColor.Size = New System.Drawing.Size(119, 84)
        Me.GridColor.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridColor.TabIndex = 5
        Me.GridColor.Visible = False
        '
        'GridPoly
        '
        Me.GridPoly.AutoSizeMinHeight = 10
        Me.GridPoly.AutoSizeMinWidth = 10
        Me.GridPoly.AutoStretchColumnsToFitWidth = True
        Me.GridPoly.AutoStretchRowsToFitHeight = False
        Me.GridPoly.BackColor = System.Drawing.Color.Transparent
        Me.GridPoly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridPoly.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridPoly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridPoly.CustomSort = False
        Me.GridPoly.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridPoly.GridToolTipActive = True
        Me.GridPoly.Location = New System.Drawing.Point(262, 62)
        Me.GridPoly.Name = "GridPoly"
        Me.GridPoly.Size = New System.Drawing.Size(119, 84)
        Me.GridPoly.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridPoly.TabIndex = 5
        Me.GridPoly.Visible = False
        '
        'GridAnimX
        '
        Me.GridAnimX.AutoSizeMinHeight = 10
        Me.GridAnimX.AutoSizeMinWidth = 10
        Me.GridAnimX.AutoStretchColumnsToFitWidth = True
        Me.GridAnimX.AutoStretchRowsToFitHeight = False
        Me.GridAnimX.BackColor = System.Drawing.Color.Transparent
        Me.GridAnimX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridAnimX.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridAnimX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridAnimX.CustomSort = False
        Me.GridAnimX.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridAnimX.GridToolTipActive = True
        Me.GridAnimX.Location = New System.Drawing.Point(12, 152)
        Me.GridAnimX.Name = "GridAnimX"
        Me.GridAnimX.Size = New System.Drawing.Size(119, 84)
        Me.GridAnimX.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridAnimX.TabIndex = 6
        Me.GridAnimX.Visible = False
        '
        'GridAnimY
        '
        Me.GridAnimY.AutoSizeMinHeight = 10
        Me.GridAnimY.AutoSizeMinWidth = 10
        Me.GridAnimY.AutoStretchColumnsToFitWidth = True
        Me.GridAnimY.AutoStretchRowsToFitHeight = False
        Me.GridAnimY.BackColor = System.Drawing.Color.Transparent
        Me.GridAnimY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridAnimY.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridAnimY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridAnimY.CustomSort = False
        Me.GridAnimY.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridAnimY.GridToolTipActive = True
        Me.GridAnimY.Location = New System.Drawing.Point(137, 152)
        Me.GridAnimY.Name = "GridAnimY"
        Me.GridAnimY.Size = New System.Drawing.Size(119, 84)
        Me.GridAnimY.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridAnimY.TabIndex = 6
        Me.GridAnimY.Visible = False
        '
        'GridAnimZ
        '
        Me.GridAnimZ.AutoSizeMinHeight = 10
        Me.GridAnimZ.AutoSizeMinWidth = 10
        Me.GridAnimZ.AutoStretchColumnsToFitWidth = True
        Me.GridAnimZ.AutoStretchRowsToFitHeight = False
        Me.GridAnimZ.BackColor = System.Drawing.Color.Transparent
        Me.GridAnimZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GridAnimZ.ContextMenuStyle = SourceGrid2.ContextMenuStyle.None
        Me.GridAnimZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.GridAnimZ.CustomSort = False
        Me.GridAnimZ.FocusStyle = SourceGrid2.FocusStyle.None
        Me.GridAnimZ.GridToolTipActive = True
        Me.GridAnimZ.Location = New System.Drawing.Point(262, 152)
        Me.GridAnimZ.Name = "GridAnimZ"
        Me.GridAnimZ.Size = New System.Drawing.Size(119, 84)
        Me.GridAnimZ.SpecialKeys = CType(((((((((SourceGrid2.GridSpecialKeys.Ctrl_C Or SourceGrid2.GridSpecialKeys.Ctrl_V) _
                        Or SourceGrid2.GridSpecialKeys.Ctrl_X) _
                        Or SourceGrid2.GridSpecialKeys.Delete) _
                        Or SourceGrid2.GridSpecialKeys.Arrows) _
                        Or SourceGrid2.GridSpecialKeys.Tab) _
                        Or SourceGrid2.GridSpecialKeys.PageDownUp) _
                        Or SourceGrid2.GridSpecialKeys.Enter) _
                        Or SourceGrid2.GridSpecialKeys.Escape), SourceGrid2.GridSpecialKeys)
        Me.GridAnimZ.TabIndex = 6
        Me.GridAnimZ.Visible = False
        '
        'btnColors
        '
        Me.btnColors.AutoEllipsis = True
        Me.btnColors.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnColors.BackgroundImage = My.Resources.BG25pxg
        Me.btnColors.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnColors.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnColors.FlatAppearance.BorderSize = 3
        Me.btnColors.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnColors.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnColors.Image = My.Resources.BG25pxg
        Me.btnColors.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnColors.Location = New System.Drawing.Point(12, 6)
        Me.btnColors.Margin = New System.Windows.Forms.Padding(0)
        Me.btnColors.Name = "btnColors"
        Me.btnColors.Size = New System.Drawing.Size(50, 23)
        Me.btnColors.TabIndex = 7
        Me.btnColors.Text = "Colors"
        Me.btnColors.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnColors, "Color Definitions")
        Me.btnColors.UseMnemonic = False
        Me.btnColors.UseVisualStyleBackColor = False
        '
        'btnData
        '
        Me.btnData.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnData.BackgroundImage = My.Resources.BG25pxg
        Me.btnData.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnData.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnData.FlatAppearance.BorderSize = 3
        Me.btnData.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnData.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnData.Image = My.Resources.BG25pxg
        Me.btnData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnData.Location = New System.Drawing.Point(61, 6)
        Me.btnData.Margin = New System.Windows.Forms.Padding(0)
        Me.btnData.Name = "btnData"
        Me.btnData.Size = New System.Drawing.Size(72, 23)
        Me.btnData.TabIndex = 8
        Me.btnData.Text = "Data Points"
        Me.btnData.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnData, "Data Points/3D Ball Definitions")
        Me.btnData.UseMnemonic = False
        Me.btnData.UseVisualStyleBackColor = False
        '
        'btnPoly
        '
        Me.btnPoly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPoly.BackgroundImage = My.Resources.BG25pxg
        Me.btnPoly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPoly.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnPoly.FlatAppearance.BorderSize = 3
        Me.btnPoly.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPoly.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPoly.Image = My.Resources.BG25pxg
        Me.btnPoly.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPoly.Location = New System.Drawing.Point(132, 6)
        Me.btnPoly.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPoly.Name = "btnPoly"
        Me.btnPoly.Size = New System.Drawing.Size(63, 23)
        Me.btnPoly.TabIndex = 9
        Me.btnPoly.Text = "Polygons"
        Me.btnPoly.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnPoly, "Polygon Definitions")
        Me.btnPoly.UseMnemonic = False
        Me.btnPoly.UseVisualStyleBackColor = False
        '
        'btnAnimX
        '
        Me.btnAnimX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimX.BackgroundImage = My.Resources.BG25pxg
        Me.btnAnimX.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnimX.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnAnimX.FlatAppearance.BorderSize = 3
        Me.btnAnimX.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimX.Image = My.Resources.BG25pxg
        Me.btnAnimX.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAnimX.Location = New System.Drawing.Point(194, 6)
        Me.btnAnimX.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAnimX.Name = "btnAnimX"
        Me.btnAnimX.Size = New System.Drawing.Size(63, 23)
        Me.btnAnimX.TabIndex = 10
        Me.btnAnimX.Text = "AnimX"
        Me.btnAnimX.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnAnimX, "AnimX Point Definitions")
        Me.btnAnimX.UseMnemonic = False
        Me.btnAnimX.UseVisualStyleBackColor = False
        '
        'btnAnimY
        '
        Me.btnAnimY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimY.BackgroundImage = My.Resources.BG25pxg
        Me.btnAnimY.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnimY.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnAnimY.FlatAppearance.BorderSize = 3
        Me.btnAnimY.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimY.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimY.Image = My.Resources.BG25pxg
        Me.btnAnimY.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnimY.Location = New System.Drawing.Point(256, 6)
        Me.btnAnimY.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAnimY.Name = "btnAnimY"
        Me.btnAnimY.Size = New System.Drawing.Size(63, 23)
        Me.btnAnimY.TabIndex = 11
        Me.btnAnimY.Text = "AnimY"
        Me.btnAnimY.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnAnimY, "AnimY Point Definitions")
        Me.btnAnimY.UseMnemonic = False
        Me.btnAnimY.UseVisualStyleBackColor = False
        '
        'btnAnimZ
        '
        Me.btnAnimZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimZ.BackgroundImage = My.Resources.BG25pxg
        Me.btnAnimZ.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAnimZ.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnAnimZ.FlatAppearance.BorderSize = 3
        Me.btnAnimZ.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimZ.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAnimZ.Image = My.Resources.BG25pxg
        Me.btnAnimZ.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnAnimZ.Location = New System.Drawing.Point(318, 6)
        Me.btnAnimZ.Margin = New System.Windows.Forms.Padding(0)
        Me.btnAnimZ.Name = "btnAnimZ"
        Me.btnAnimZ.Size = New System.Drawing.Size(63, 23)
        Me.btnAnimZ.TabIndex = 12
        Me.btnAnimZ.Text = "AnimZ"
        Me.btnAnimZ.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.ToolTip1.SetToolTip(Me.btnAnimZ, "AnimZ Point Definitions")
        Me.btnAnimZ.UseMnemonic = False
        Me.btnAnimZ.UseVisualStyleBackColor = False
        '
        'lblLoading
        '
        Me.lblLoading.BackColor = System.Drawing.Color.Transparent
        Me.lblLoading.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblLoading.Location = New System.Drawing.Point(74, 182)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(455, 88)
        Me.lblLoading.TabIndex = 13
        Me.lblLoading.Text = "Loading ..."
        Me.lblLoading.UseCompatibleTextRendering = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.BG25px
        Me.Panel1.Controls.Add(Me.varFileName)
        Me.Panel1.Location = New System.Drawing.Point(10, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(525, 26)
        Me.Panel1.TabIndex = 15
        '
        'varFileName
        '
        Me.varFileName.BackColor = System.Drawing.Color.Transparent
        Me.varFileName.Font = New System.Drawing.Font("Lucida Console", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.varFileName.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.varFileName.Location = New System.Drawing.Point(0, 0)
        Me.varFileName.Name = "varFileName"
        Me.varFileName.Size = New System.Drawing.Size(527, 21)
        Me.varFileName.TabIndex = 1
        '
        'inpAddAnim
        '
        Me.inpAddAnim.BackColor = System.Drawing.Color.Transparent
        Me.inpAddAnim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.inpAddAnim.Controls.Add(Me.lblAddAnim)
        Me.inpAddAnim.Controls.Add(Me.btnACancel)
        Me.inpAddAnim.Controls.Add(Me.btnAAdd)
        Me.inpAddAnim.Controls.Add(Me.Label10)
        Me.inpAddAnim.Controls.Add(Me.Label9)
        Me.inpAddAnim.Controls.Add(Me.Label8)
        Me.inpAddAnim.Controls.Add(Me.Label7)
        Me.inpAddAnim.Controls.Add(Me.Label6)
        Me.inpAddAnim.Controls.Add(Me.Label5)
        Me.inpAddAnim.Controls.Add(Me.Label4)
        Me.inpAddAnim.Controls.Add(Me.Label3)
        Me.inpAddAnim.Controls.Add(Me.Label2)
        Me.inpAddAnim.Controls.Add(Me.Label1)
        Me.inpAddAnim.Controls.Add(Me.AOff)
        Me.inpAddAnim.Controls.Add(Me.AType)
        Me.inpAddAnim.Controls.Add(Me.ASpeed)
        Me.inpAddAnim.Controls.Add(Me.ASize)
        Me.inpAddAnim.Controls.Add(Me.inAnimInterval)
        Me.inpAddAnim.Controls.Add(Me.inAnimTo)
        Me.inpAddAnim.Controls.Add(Me.inAnimFrom)
        Me.inpAddAnim.Location = New System.Drawing.Point(387, 200)
        Me.inpAddAnim.Name = "inpAddAnim"
        Me.inpAddAnim.Size = New System.Drawing.Size(231, 165)
        Me.inpAddAnim.TabIndex = 16
        Me.inpAddAnim.Visible = False
        '
        'lblAddAnim
        '
        Me.lblAddAnim.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddAnim.Location = New System.Drawing.Point(14, 11)
        Me.lblAddAnim.Name = "lblAddAnim"
        Me.lblAddAnim.Size = New System.Drawing.Size(199, 26)
        Me.lblAddAnim.TabIndex = 19
        Me.lblAddAnim.Text = "Add Anim Points"
        '
        'btnACancel
        '
        Me.btnACancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnACancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnACancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnACancel.ForeColor = System.Drawing.Color.White
        Me.btnACancel.Location = New System.Drawing.Point(155, 123)
        Me.btnACancel.Name = "btnACancel"
        Me.btnACancel.Size = New System.Drawing.Size(66, 22)
        Me.btnACancel.TabIndex = 18
        Me.btnACancel.Text = "Cancel"
        Me.btnACancel.UseVisualStyleBackColor = False
        '
        'btnAAdd
        '
        Me.btnAAdd.BackColor = System.Drawing.Color.Green
        Me.btnAAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAAdd.ForeColor = System.Drawing.Color.Yellow
        Me.btnAAdd.Location = New System.Drawing.Point(57, 123)
        Me.btnAAdd.Name = "btnAAdd"
        Me.btnAAdd.Size = New System.Drawing.Size(88, 22)
        Me.btnAAdd.TabIndex = 17
        Me.btnAAdd.Text = "Add AnimX Points"
        Me.btnAAdd.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Point ID#"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(118, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "-"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(179, 37)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Interval"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(138, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "To"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(66, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "From"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(183, 82)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Type"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(144, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Off"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(102, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Speed"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Size"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 101)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Defaults"
        '
        'AOff
        '
        Me.AOff.Location = New System.Drawing.Point(141, 97)
        Me.AOff.Name = "AOff"
        Me.AOff.Size = New System.Drawing.Size(34, 20)
        Me.AOff.TabIndex = 6
        Me.AOff.Text = "0"
        '
        'AType
        '
        Me.AType.FormattingEnabled = True
        Me.AType.Items.AddRange(New Object() {"0", "1", "2"})
        Me.AType.Location = New System.Drawing.Point(181, 97)
        Me.AType.Name = "AType"
        Me.AType.Size = New System.Drawing.Size(39, 17)
        Me.AType.TabIndex = 5
        '
        'ASpeed
        '
        Me.ASpeed.Location = New System.Drawing.Point(107, 97)
        Me.ASpeed.Name = "ASpeed"
        Me.ASpeed.Size = New System.Drawing.Size(31, 20)
        Me.ASpeed.TabIndex = 4
        Me.ASpeed.Text = "3"
        '
        'ASize
        '
        Me.ASize.Location = New System.Drawing.Point(52, 97)
        Me.ASize.Name = "ASize"
        Me.ASize.Size = New System.Drawing.Size(49, 20)
        Me.ASize.TabIndex = 3
        Me.ASize.Text = "100.00"
        '
        'inAnimInterval
        '
        Me.inAnimInterval.Location = New System.Drawing.Point(192, 52)
        Me.inAnimInterval.Name = "inAnimInterval"
        Me.inAnimInterval.Size = New System.Drawing.Size(25, 20)
        Me.inAnimInterval.TabIndex = 2
        Me.inAnimInterval.Text = "1"
        '
        'inAnimTo
        '
        Me.inAnimTo.Location = New System.Drawing.Point(129, 52)
        Me.inAnimTo.Name = "inAnimTo"
        Me.inAnimTo.Size = New System.Drawing.Size(46, 20)
        Me.inAnimTo.TabIndex = 1
        '
        'inAnimFrom
        '
        Me.inAnimFrom.Location = New System.Drawing.Point(63, 52)
        Me.inAnimFrom.Name = "inAnimFrom"
        Me.inAnimFrom.Size = New System.Drawing.Size(51, 20)
        Me.inAnimFrom.TabIndex = 0
        Me.inAnimFrom.Text = "0"
        '
        'dropShadow
        '
        Me.dropShadow.BackColor = System.Drawing.Color.Gray
        Me.dropShadow.Location = New System.Drawing.Point(345, 309)
        Me.dropShadow.Name = "dropShadow"
        Me.dropShadow.Size = New System.Drawing.Size(119, 56)
        Me.dropShadow.TabIndex = 17
        Me.dropShadow.Visible = False
        '
        'cntColors
        '
        Me.cntColors.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cntColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntColors.Location = New System.Drawing.Point(10, 303)
        Me.cntColors.Name = "cntColors"
        Me.cntColors.Size = New System.Drawing.Size(35, 25)
        Me.cntColors.TabIndex = 18
        Me.cntColors.Text = "99"
        Me.cntColors.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntColors, "Color Count")
        '
        'cntData
        '
        Me.cntData.BackColor = System.Drawing.Color.Transparent
        Me.cntData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntData.Location = New System.Drawing.Point(51, 303)
        Me.cntData.Name = "cntData"
        Me.cntData.Size = New System.Drawing.Size(60, 25)
        Me.cntData.TabIndex = 19
        Me.cntData.Text = "99"
        Me.cntData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntData, "Data Point/3D Ball Count")
        '
        'cntPoly
        '
        Me.cntPoly.BackColor = System.Drawing.Color.Transparent
        Me.cntPoly.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntPoly.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntPoly.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cntPoly.Location = New System.Drawing.Point(132, 303)
        Me.cntPoly.Name = "cntPoly"
        Me.cntPoly.Size = New System.Drawing.Size(60, 25)
        Me.cntPoly.TabIndex = 20
        Me.cntPoly.Text = "99"
        Me.cntPoly.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntPoly, "Polygon Surfaces Count")
        '
        'cntAnimX
        '
        Me.cntAnimX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cntAnimX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntAnimX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAnimX.Location = New System.Drawing.Point(218, 303)
        Me.cntAnimX.Name = "cntAnimX"
        Me.cntAnimX.Size = New System.Drawing.Size(50, 25)
        Me.cntAnimX.TabIndex = 21
        Me.cntAnimX.Text = "99"
        Me.cntAnimX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntAnimX, "AnimX Point Def Count")
        '
        'cntAnimY
        '
        Me.cntAnimY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cntAnimY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntAnimY.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAnimY.Location = New System.Drawing.Point(269, 270)
        Me.cntAnimY.Name = "cntAnimY"
        Me.cntAnimY.Size = New System.Drawing.Size(50, 25)
        Me.cntAnimY.TabIndex = 22
        Me.cntAnimY.Text = "99"
        Me.cntAnimY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntAnimY, "AnimY Point Def Count")
        '
        'cntAnimZ
        '
        Me.cntAnimZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cntAnimZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cntAnimZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cntAnimZ.Location = New System.Drawing.Point(262, 324)
        Me.cntAnimZ.Name = "cntAnimZ"
        Me.cntAnimZ.Size = New System.Drawing.Size(50, 25)
        Me.cntAnimZ.TabIndex = 23
        Me.cntAnimZ.Text = "99"
        Me.cntAnimZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.cntAnimZ, "AnimZ Point Def Count")
        '
        'nfoMinMax
        '
        Me.nfoMinMax.BackColor = System.Drawing.Color.Transparent
        Me.nfoMinMax.Controls.Add(Me.valSizeY)
        Me.nfoMinMax.Controls.Add(Me.valMaxY)
        Me.nfoMinMax.Controls.Add(Me.valMinY)
        Me.nfoMinMax.Controls.Add(Me.valSizeZ)
        Me.nfoMinMax.Controls.Add(Me.Label25)
        Me.nfoMinMax.Controls.Add(Me.Label27)
        Me.nfoMinMax.Controls.Add(Me.valSizeX)
        Me.nfoMinMax.Controls.Add(Me.Label29)
        Me.nfoMinMax.Controls.Add(Me.Label31)
        Me.nfoMinMax.Controls.Add(Me.valMaxZ)
        Me.nfoMinMax.Controls.Add(Me.Label17)
        Me.nfoMinMax.Controls.Add(Me.Label19)
        Me.nfoMinMax.Controls.Add(Me.valMaxX)
        Me.nfoMinMax.Controls.Add(Me.Label21)
        Me.nfoMinMax.Controls.Add(Me.Label23)
        Me.nfoMinMax.Controls.Add(Me.valMinZ)
        Me.nfoMinMax.Controls.Add(Me.Label11)
        Me.nfoMinMax.Controls.Add(Me.Label12)
        Me.nfoMinMax.Controls.Add(Me.valMinX)
        Me.nfoMinMax.Controls.Add(Me.Label13)
        Me.nfoMinMax.Controls.Add(Me.Label15)
        Me.nfoMinMax.Location = New System.Drawing.Point(408, 371)
        Me.nfoMinMax.Name = "nfoMinMax"
        Me.nfoMinMax.Size = New System.Drawing.Size(224, 65)
        Me.nfoMinMax.TabIndex = 63
        '
        'valSizeY
        '
        Me.valSizeY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valSizeY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valSizeY.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSizeY.Location = New System.Drawing.Point(104, 42)
        Me.valSizeY.Name = "valSizeY"
        Me.valSizeY.Size = New System.Drawing.Size(50, 16)
        Me.valSizeY.TabIndex = 81
        Me.valSizeY.Text = "-"
        '
        'valMaxY
        '
        Me.valMaxY.BackColor = System.Drawing.Color.Transparent
        Me.valMaxY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMaxY.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMaxY.Location = New System.Drawing.Point(104, 24)
        Me.valMaxY.Name = "valMaxY"
        Me.valMaxY.Size = New System.Drawing.Size(50, 16)
        Me.valMaxY.TabIndex = 74
        Me.valMaxY.Text = "-"
        '
        'valMinY
        '
        Me.valMinY.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valMinY.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMinY.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMinY.Location = New System.Drawing.Point(104, 6)
        Me.valMinY.Name = "valMinY"
        Me.valMinY.Size = New System.Drawing.Size(50, 16)
        Me.valMinY.TabIndex = 67
        Me.valMinY.Text = "-"
        '
        'valSizeZ
        '
        Me.valSizeZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valSizeZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valSizeZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSizeZ.Location = New System.Drawing.Point(165, 42)
        Me.valSizeZ.Name = "valSizeZ"
        Me.valSizeZ.Size = New System.Drawing.Size(50, 16)
        Me.valSizeZ.TabIndex = 83
        Me.valSizeZ.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(154, 42)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(14, 12)
        Me.Label25.TabIndex = 82
        Me.Label25.Text = "Z:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(93, 41)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 12)
        Me.Label27.TabIndex = 80
        Me.Label27.Text = "Y:"
        '
        'valSizeX
        '
        Me.valSizeX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valSizeX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valSizeX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSizeX.Location = New System.Drawing.Point(41, 42)
        Me.valSizeX.Name = "valSizeX"
        Me.valSizeX.Size = New System.Drawing.Size(50, 16)
        Me.valSizeX.TabIndex = 79
        Me.valSizeX.Text = "-"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(30, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(14, 12)
        Me.Label29.TabIndex = 78
        Me.Label29.Text = "X:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 42)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 12)
        Me.Label31.TabIndex = 77
        Me.Label31.Text = "Size:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'valMaxZ
        '
        Me.valMaxZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valMaxZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMaxZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMaxZ.Location = New System.Drawing.Point(165, 24)
        Me.valMaxZ.Name = "valMaxZ"
        Me.valMaxZ.Size = New System.Drawing.Size(50, 16)
        Me.valMaxZ.TabIndex = 76
        Me.valMaxZ.Text = "-"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(154, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(14, 12)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "Z:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(93, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(13, 12)
        Me.Label19.TabIndex = 73
        Me.Label19.Text = "Y:"
        '
        'valMaxX
        '
        Me.valMaxX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valMaxX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMaxX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMaxX.Location = New System.Drawing.Point(41, 24)
        Me.valMaxX.Name = "valMaxX"
        Me.valMaxX.Size = New System.Drawing.Size(50, 16)
        Me.valMaxX.TabIndex = 72
        Me.valMaxX.Text = "-"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(30, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(14, 12)
        Me.Label21.TabIndex = 71
        Me.Label21.Text = "X:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(8, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 12)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "Max:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'valMinZ
        '
        Me.valMinZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valMinZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMinZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMinZ.Location = New System.Drawing.Point(165, 6)
        Me.valMinZ.Name = "valMinZ"
        Me.valMinZ.Size = New System.Drawing.Size(50, 16)
        Me.valMinZ.TabIndex = 69
        Me.valMinZ.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(154, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(14, 12)
        Me.Label11.TabIndex = 68
        Me.Label11.Text = "Z:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(93, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(13, 12)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "Y:"
        '
        'valMinX
        '
        Me.valMinX.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.valMinX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.valMinX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMinX.Location = New System.Drawing.Point(41, 6)
        Me.valMinX.Name = "valMinX"
        Me.valMinX.Size = New System.Drawing.Size(50, 16)
        Me.valMinX.TabIndex = 65
        Me.valMinX.Text = "-"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(30, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(14, 12)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "X:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(24, 12)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "Min:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'objName
        '
        Me.objName.Location = New System.Drawing.Point(429, 6)
        Me.objName.Name = "objName"
        Me.objName.Size = New System.Drawing.Size(147, 20)
        Me.objName.TabIndex = 64
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(384, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(38, 13)
        Me.Label14.TabIndex = 65
        Me.Label14.Text = "Name:"
        '
        'frmInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.FormBg
        Me.ClientSize = New System.Drawing.Size(644, 487)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.objName)
        Me.Controls.Add(Me.nfoMinMax)
        Me.Controls.Add(Me.cntAnimZ)
        Me.Controls.Add(Me.cntAnimY)
        Me.Controls.Add(Me.cntAnimX)
        Me.Controls.Add(Me.cntPoly)
        Me.Controls.Add(Me.cntData)
        Me.Controls.Add(Me.cntColors)
        Me.Controls.Add(Me.inpAddAnim)
        Me.Controls.Add(Me.btnData)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblLoading)
        Me.Controls.Add(Me.btnAnimZ)
        Me.Controls.Add(Me.btnAnimY)
        Me.Controls.Add(Me.btnAnimX)
        Me.Controls.Add(Me.btnPoly)
        Me.Controls.Add(Me.btnColors)
        Me.Controls.Add(Me.GridAnimZ)
        Me.Controls.Add(Me.GridAnimY)
        Me.Controls.Add(Me.GridAnimX)
        Me.Controls.Add(Me.GridPoly)
        Me.Controls.Add(Me.GridColor)
        Me.Controls.Add(Me.GridData)
        Me.Controls.Add(Me.dropShadow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmInfo"
        Me.Text = "VOBJ Data Viewer and Editor"
        Me.Panel1.ResumeLayout(False)
        Me.inpAddAnim.ResumeLayout(False)
        Me.inpAddAnim.PerformLayout()
        Me.nfoMinMax.ResumeLayout(False)
        Me.nfoMinMax.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
