Namespace VOBJTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTools
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SelTool = New System.Windows.Forms.DataGridView
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TextVal = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grpFiller4 = New System.Windows.Forms.Panel
        Me.grpFiller3 = New System.Windows.Forms.Panel
        Me.grpFiller1 = New System.Windows.Forms.Panel
        Me.grpFiller2 = New System.Windows.Forms.Panel
        Me.grpSwitch = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.Panel
        Me.AddColOff = New System.Windows.Forms.RadioButton
        Me.AddColOn = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.Panel
        Me.InclCmtOff = New System.Windows.Forms.RadioButton
        Me.InclCmtOn = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.Panel
        Me.SplitOff = New System.Windows.Forms.RadioButton
        Me.SplitOn = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.Panel
        Me.CenterObjOff = New System.Windows.Forms.RadioButton
        Me.CenterObjOn = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.Panel
        Me.AutoScaleOff = New System.Windows.Forms.RadioButton
        Me.AutoScaleOn = New System.Windows.Forms.RadioButton
        Me.lblSplit = New System.Windows.Forms.Label
        Me.lblCenter = New System.Windows.Forms.Label
        Me.lblAutoSF = New System.Windows.Forms.Label
        Me.lblInclCmt = New System.Windows.Forms.Label
        Me.lblAddColObj = New System.Windows.Forms.Label
        Me.grpHeader = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpInput = New System.Windows.Forms.Panel
        Me.InUseFile = New System.Windows.Forms.RadioButton
        Me.InUseFolder = New System.Windows.Forms.RadioButton
        Me.DialogIn1 = New System.Windows.Forms.Button
        Me.lblInput = New System.Windows.Forms.Label
        Me.In1 = New System.Windows.Forms.TextBox
        Me.grpMain = New System.Windows.Forms.Panel
        Me.ScaleFactor = New System.Windows.Forms.TextBox
        Me.lblScaleFactor = New System.Windows.Forms.Label
        Me.lblShadow = New System.Windows.Forms.Label
        Me.lblAlpha = New System.Windows.Forms.Label
        Me.Shadow = New System.Windows.Forms.TextBox
        Me.Alpha = New System.Windows.Forms.TextBox
        Me.lblOffZ = New System.Windows.Forms.Label
        Me.lblOffY = New System.Windows.Forms.Label
        Me.lblOffX = New System.Windows.Forms.Label
        Me.OffZ = New System.Windows.Forms.TextBox
        Me.OffY = New System.Windows.Forms.TextBox
        Me.OffX = New System.Windows.Forms.TextBox
        Me.lblOffset = New System.Windows.Forms.Label
        Me.grpColorBase = New System.Windows.Forms.Panel
        Me.lblColBaseB = New System.Windows.Forms.Label
        Me.lblColBaseG = New System.Windows.Forms.Label
        Me.lblColBaseR = New System.Windows.Forms.Label
        Me.ColBaseB = New System.Windows.Forms.TextBox
        Me.ColBaseG = New System.Windows.Forms.TextBox
        Me.ColBaseR = New System.Windows.Forms.TextBox
        Me.lblColBase = New System.Windows.Forms.Label
        Me.grpPercent = New System.Windows.Forms.Panel
        Me.Percent = New System.Windows.Forms.TextBox
        Me.lblPercent = New System.Windows.Forms.Label
        Me.grpOutput = New System.Windows.Forms.Panel
        Me.OutUseCustom = New System.Windows.Forms.RadioButton
        Me.OutUseInput = New System.Windows.Forms.RadioButton
        Me.DialogOut = New System.Windows.Forms.Button
        Me.lblOutput = New System.Windows.Forms.Label
        Me.Out = New System.Windows.Forms.TextBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SelTool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSwitch.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpHeader.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.grpMain.SuspendLayout()
        Me.grpColorBase.SuspendLayout()
        Me.grpPercent.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SelTool)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFiller4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFiller3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFiller1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFiller2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpSwitch)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpHeader)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpInput)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpMain)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorBase)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpPercent)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpOutput)
        Me.SplitContainer1.Size = New System.Drawing.Size(556, 479)
        Me.SplitContainer1.SplitterDistance = 96
        Me.SplitContainer1.TabIndex = 0
        '
        'SelTool
        '
        Me.SelTool.AllowUserToAddRows = False
        Me.SelTool.AllowUserToDeleteRows = False
        Me.SelTool.AllowUserToResizeColumns = False
        Me.SelTool.AllowUserToResizeRows = False
        Me.SelTool.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.SelTool.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.SelTool.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SelTool.ColumnHeadersVisible = False
        Me.SelTool.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.TextVal})
        Me.SelTool.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelTool.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelTool.EnableHeadersVisualStyles = False
        Me.SelTool.Location = New System.Drawing.Point(0, 0)
        Me.SelTool.MultiSelect = False
        Me.SelTool.Name = "SelTool"
        Me.SelTool.ReadOnly = True
        Me.SelTool.RowHeadersVisible = False
        Me.SelTool.RowHeadersWidth = 5
        Me.SelTool.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SelTool.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SelTool.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SelTool.ShowCellErrors = False
        Me.SelTool.ShowEditingIcon = False
        Me.SelTool.ShowRowErrors = False
        Me.SelTool.Size = New System.Drawing.Size(556, 96)
        Me.SelTool.TabIndex = 0
        '
        'ID
        '
        Me.ID.Frozen = True
        Me.ID.HeaderText = ""
        Me.ID.Name = "ID"
        Me.ID.ReadOnly = True
        Me.ID.Visible = False
        '
        'TextVal
        '
        Me.TextVal.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TextVal.HeaderText = ""
        Me.TextVal.Name = "TextVal"
        Me.TextVal.ReadOnly = True
        Me.TextVal.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TextVal.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'grpFiller4
        '
        Me.grpFiller4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpFiller4.Location = New System.Drawing.Point(274, 348)
        Me.grpFiller4.Name = "grpFiller4"
        Me.grpFiller4.Size = New System.Drawing.Size(73, 22)
        Me.grpFiller4.TabIndex = 98
        Me.grpFiller4.Visible = False
        '
        'grpFiller3
        '
        Me.grpFiller3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpFiller3.Location = New System.Drawing.Point(190, 348)
        Me.grpFiller3.Name = "grpFiller3"
        Me.grpFiller3.Size = New System.Drawing.Size(73, 22)
        Me.grpFiller3.TabIndex = 97
        Me.grpFiller3.Visible = False
        '
        'grpFiller1
        '
        Me.grpFiller1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpFiller1.Location = New System.Drawing.Point(110, 348)
        Me.grpFiller1.Name = "grpFiller1"
        Me.grpFiller1.Size = New System.Drawing.Size(73, 22)
        Me.grpFiller1.TabIndex = 96
        Me.grpFiller1.Visible = False
        '
        'grpFiller2
        '
        Me.grpFiller2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpFiller2.Location = New System.Drawing.Point(33, 348)
        Me.grpFiller2.Name = "grpFiller2"
        Me.grpFiller2.Size = New System.Drawing.Size(62, 22)
        Me.grpFiller2.TabIndex = 95
        Me.grpFiller2.Visible = False
        '
        'grpSwitch
        '
        Me.grpSwitch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpSwitch.Controls.Add(Me.GroupBox3)
        Me.grpSwitch.Controls.Add(Me.GroupBox5)
        Me.grpSwitch.Controls.Add(Me.GroupBox8)
        Me.grpSwitch.Controls.Add(Me.GroupBox4)
        Me.grpSwitch.Controls.Add(Me.GroupBox2)
        Me.grpSwitch.Controls.Add(Me.lblSplit)
        Me.grpSwitch.Controls.Add(Me.lblCenter)
        Me.grpSwitch.Controls.Add(Me.lblAutoSF)
        Me.grpSwitch.Controls.Add(Me.lblInclCmt)
        Me.grpSwitch.Controls.Add(Me.lblAddColObj)
        Me.grpSwitch.Location = New System.Drawing.Point(0, 154)
        Me.grpSwitch.Name = "grpSwitch"
        Me.grpSwitch.Size = New System.Drawing.Size(555, 75)
        Me.grpSwitch.TabIndex = 91
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.AddColOff)
        Me.GroupBox3.Controls.Add(Me.AddColOn)
        Me.GroupBox3.Location = New System.Drawing.Point(435, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(86, 30)
        Me.GroupBox3.TabIndex = 102
        '
        'AddColOff
        '
        Me.AddColOff.AccessibleDescription = "Off"
        Me.AddColOff.AccessibleName = "AddCol"
        Me.AddColOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AddColOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.AddColOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AddColOff.Checked = True
        Me.AddColOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddColOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AddColOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.AddColOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.AddColOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddColOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.AddColOff.ForeColor = System.Drawing.Color.White
        Me.AddColOff.Location = New System.Drawing.Point(42, 0)
        Me.AddColOff.Margin = New System.Windows.Forms.Padding(1)
        Me.AddColOff.Name = "AddColOff"
        Me.AddColOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.AddColOff.Size = New System.Drawing.Size(39, 29)
        Me.AddColOff.TabIndex = 50
        Me.AddColOff.TabStop = True
        Me.AddColOff.Tag = "Center"
        Me.AddColOff.Text = "Off"
        Me.AddColOff.UseVisualStyleBackColor = False
        '
        'AddColOn
        '
        Me.AddColOn.AccessibleDescription = "On"
        Me.AddColOn.AccessibleName = "AddCol"
        Me.AddColOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AddColOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.AddColOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AddColOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddColOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AddColOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AddColOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AddColOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddColOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.AddColOn.ForeColor = System.Drawing.Color.Black
        Me.AddColOn.Location = New System.Drawing.Point(0, 0)
        Me.AddColOn.Margin = New System.Windows.Forms.Padding(1)
        Me.AddColOn.Name = "AddColOn"
        Me.AddColOn.Padding = New System.Windows.Forms.Padding(1)
        Me.AddColOn.Size = New System.Drawing.Size(39, 29)
        Me.AddColOn.TabIndex = 49
        Me.AddColOn.Tag = "Center"
        Me.AddColOn.Text = "On"
        Me.AddColOn.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.InclCmtOff)
        Me.GroupBox5.Controls.Add(Me.InclCmtOn)
        Me.GroupBox5.Location = New System.Drawing.Point(435, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(86, 30)
        Me.GroupBox5.TabIndex = 108
        '
        'InclCmtOff
        '
        Me.InclCmtOff.AccessibleDescription = "Off"
        Me.InclCmtOff.AccessibleName = "InclCmt"
        Me.InclCmtOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.InclCmtOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.InclCmtOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InclCmtOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InclCmtOff.Checked = True
        Me.InclCmtOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclCmtOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InclCmtOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.InclCmtOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.InclCmtOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InclCmtOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InclCmtOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.InclCmtOff.ForeColor = System.Drawing.Color.White
        Me.InclCmtOff.Location = New System.Drawing.Point(42, 0)
        Me.InclCmtOff.Margin = New System.Windows.Forms.Padding(1)
        Me.InclCmtOff.Name = "InclCmtOff"
        Me.InclCmtOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.InclCmtOff.Size = New System.Drawing.Size(39, 29)
        Me.InclCmtOff.TabIndex = 50
        Me.InclCmtOff.TabStop = True
        Me.InclCmtOff.Tag = "Center"
        Me.InclCmtOff.Text = "Off"
        Me.InclCmtOff.UseVisualStyleBackColor = False
        '
        'InclCmtOn
        '
        Me.InclCmtOn.AccessibleDescription = "On"
        Me.InclCmtOn.AccessibleName = "InclCmt"
        Me.InclCmtOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.InclCmtOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.InclCmtOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InclCmtOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclCmtOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InclCmtOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InclCmtOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InclCmtOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InclCmtOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InclCmtOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.InclCmtOn.ForeColor = System.Drawing.Color.Black
        Me.InclCmtOn.Location = New System.Drawing.Point(0, 0)
        Me.InclCmtOn.Margin = New System.Windows.Forms.Padding(1)
        Me.InclCmtOn.Name = "InclCmtOn"
        Me.InclCmtOn.Padding = New System.Windows.Forms.Padding(1)
        Me.InclCmtOn.Size = New System.Drawing.Size(39, 29)
        Me.InclCmtOn.TabIndex = 49
        Me.InclCmtOn.Tag = "Center"
        Me.InclCmtOn.Text = "On"
        Me.InclCmtOn.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.SplitOff)
        Me.GroupBox8.Controls.Add(Me.SplitOn)
        Me.GroupBox8.Location = New System.Drawing.Point(275, 40)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(86, 30)
        Me.GroupBox8.TabIndex = 107
        '
        'SplitOff
        '
        Me.SplitOff.AccessibleDescription = "Off"
        Me.SplitOff.AccessibleName = "Split"
        Me.SplitOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.SplitOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.SplitOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SplitOff.Checked = True
        Me.SplitOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SplitOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.SplitOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.SplitOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.SplitOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitOff.ForeColor = System.Drawing.Color.White
        Me.SplitOff.Location = New System.Drawing.Point(42, 0)
        Me.SplitOff.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitOff.Name = "SplitOff"
        Me.SplitOff.Padding = New System.Windows.Forms.Padding(1)
        Me.SplitOff.Size = New System.Drawing.Size(39, 29)
        Me.SplitOff.TabIndex = 50
        Me.SplitOff.TabStop = True
        Me.SplitOff.Tag = "Center"
        Me.SplitOff.Text = "Off"
        Me.SplitOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SplitOff.UseVisualStyleBackColor = False
        '
        'SplitOn
        '
        Me.SplitOn.AccessibleDescription = "On"
        Me.SplitOn.AccessibleName = "Split"
        Me.SplitOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.SplitOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.SplitOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SplitOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SplitOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.SplitOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.SplitOn.ForeColor = System.Drawing.Color.Black
        Me.SplitOn.Location = New System.Drawing.Point(0, 0)
        Me.SplitOn.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitOn.Name = "SplitOn"
        Me.SplitOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.SplitOn.Size = New System.Drawing.Size(39, 29)
        Me.SplitOn.TabIndex = 49
        Me.SplitOn.Tag = "Center"
        Me.SplitOn.Text = "On"
        Me.SplitOn.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CenterObjOff)
        Me.GroupBox4.Controls.Add(Me.CenterObjOn)
        Me.GroupBox4.Location = New System.Drawing.Point(275, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(86, 30)
        Me.GroupBox4.TabIndex = 106
        '
        'CenterObjOff
        '
        Me.CenterObjOff.AccessibleDescription = "Off"
        Me.CenterObjOff.AccessibleName = "CenterObj"
        Me.CenterObjOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.CenterObjOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CenterObjOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterObjOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOff.Checked = True
        Me.CenterObjOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenterObjOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.CenterObjOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.CenterObjOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.CenterObjOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterObjOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CenterObjOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterObjOff.ForeColor = System.Drawing.Color.White
        Me.CenterObjOff.Location = New System.Drawing.Point(42, 0)
        Me.CenterObjOff.Margin = New System.Windows.Forms.Padding(1)
        Me.CenterObjOff.Name = "CenterObjOff"
        Me.CenterObjOff.Padding = New System.Windows.Forms.Padding(1)
        Me.CenterObjOff.Size = New System.Drawing.Size(39, 29)
        Me.CenterObjOff.TabIndex = 50
        Me.CenterObjOff.TabStop = True
        Me.CenterObjOff.Tag = "Flip"
        Me.CenterObjOff.Text = "Off"
        Me.CenterObjOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOff.UseVisualStyleBackColor = False
        '
        'CenterObjOn
        '
        Me.CenterObjOn.AccessibleDescription = "On"
        Me.CenterObjOn.AccessibleName = "CenterObj"
        Me.CenterObjOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.CenterObjOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.CenterObjOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenterObjOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.CenterObjOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CenterObjOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CenterObjOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterObjOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CenterObjOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterObjOn.ForeColor = System.Drawing.Color.Black
        Me.CenterObjOn.Location = New System.Drawing.Point(0, 0)
        Me.CenterObjOn.Margin = New System.Windows.Forms.Padding(1)
        Me.CenterObjOn.Name = "CenterObjOn"
        Me.CenterObjOn.Padding = New System.Windows.Forms.Padding(1)
        Me.CenterObjOn.Size = New System.Drawing.Size(39, 29)
        Me.CenterObjOn.TabIndex = 49
        Me.CenterObjOn.Tag = "Flip"
        Me.CenterObjOn.Text = "On"
        Me.CenterObjOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AutoScaleOff)
        Me.GroupBox2.Controls.Add(Me.AutoScaleOn)
        Me.GroupBox2.Location = New System.Drawing.Point(115, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(86, 30)
        Me.GroupBox2.TabIndex = 105
        '
        'AutoScaleOff
        '
        Me.AutoScaleOff.AccessibleDescription = "Off"
        Me.AutoScaleOff.AccessibleName = "AutoScale"
        Me.AutoScaleOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AutoScaleOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.AutoScaleOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AutoScaleOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOff.Checked = True
        Me.AutoScaleOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoScaleOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AutoScaleOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.AutoScaleOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.AutoScaleOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AutoScaleOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AutoScaleOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleOff.ForeColor = System.Drawing.Color.White
        Me.AutoScaleOff.Location = New System.Drawing.Point(42, 0)
        Me.AutoScaleOff.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOff.Name = "AutoScaleOff"
        Me.AutoScaleOff.Padding = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOff.Size = New System.Drawing.Size(39, 29)
        Me.AutoScaleOff.TabIndex = 50
        Me.AutoScaleOff.TabStop = True
        Me.AutoScaleOff.Tag = "Flip"
        Me.AutoScaleOff.Text = "Off"
        Me.AutoScaleOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOff.UseVisualStyleBackColor = False
        '
        'AutoScaleOn
        '
        Me.AutoScaleOn.AccessibleDescription = "On"
        Me.AutoScaleOn.AccessibleName = "AutoScale"
        Me.AutoScaleOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AutoScaleOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.AutoScaleOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoScaleOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AutoScaleOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AutoScaleOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AutoScaleOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AutoScaleOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AutoScaleOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleOn.ForeColor = System.Drawing.Color.Black
        Me.AutoScaleOn.Location = New System.Drawing.Point(0, 0)
        Me.AutoScaleOn.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOn.Name = "AutoScaleOn"
        Me.AutoScaleOn.Padding = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOn.Size = New System.Drawing.Size(39, 29)
        Me.AutoScaleOn.TabIndex = 49
        Me.AutoScaleOn.Tag = "Flip"
        Me.AutoScaleOn.Text = "On"
        Me.AutoScaleOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOn.UseVisualStyleBackColor = True
        '
        'lblSplit
        '
        Me.lblSplit.AutoSize = True
        Me.lblSplit.Location = New System.Drawing.Point(215, 48)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(52, 13)
        Me.lblSplit.TabIndex = 111
        Me.lblSplit.Text = "Split Multi"
        '
        'lblCenter
        '
        Me.lblCenter.AutoSize = True
        Me.lblCenter.Location = New System.Drawing.Point(215, 13)
        Me.lblCenter.Name = "lblCenter"
        Me.lblCenter.Size = New System.Drawing.Size(57, 13)
        Me.lblCenter.TabIndex = 110
        Me.lblCenter.Text = "Center Obj"
        '
        'lblAutoSF
        '
        Me.lblAutoSF.AutoSize = True
        Me.lblAutoSF.Location = New System.Drawing.Point(37, 13)
        Me.lblAutoSF.Name = "lblAutoSF"
        Me.lblAutoSF.Size = New System.Drawing.Size(59, 13)
        Me.lblAutoSF.TabIndex = 109
        Me.lblAutoSF.Text = "Auto Scale"
        '
        'lblInclCmt
        '
        Me.lblInclCmt.AutoSize = True
        Me.lblInclCmt.Location = New System.Drawing.Point(381, 13)
        Me.lblInclCmt.Name = "lblInclCmt"
        Me.lblInclCmt.Size = New System.Drawing.Size(48, 13)
        Me.lblInclCmt.TabIndex = 104
        Me.lblInclCmt.Text = "Incl. Cmt"
        '
        'lblAddColObj
        '
        Me.lblAddColObj.AutoSize = True
        Me.lblAddColObj.Location = New System.Drawing.Point(385, 48)
        Me.lblAddColObj.Name = "lblAddColObj"
        Me.lblAddColObj.Size = New System.Drawing.Size(44, 13)
        Me.lblAddColObj.TabIndex = 103
        Me.lblAddColObj.Text = "Add Col"
        '
        'grpHeader
        '
        Me.grpHeader.BackColor = System.Drawing.Color.White
        Me.grpHeader.Controls.Add(Me.lblTitle)
        Me.grpHeader.Location = New System.Drawing.Point(0, 0)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(555, 45)
        Me.grpHeader.TabIndex = 94
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(10, 15)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblTitle.TabIndex = 1
        Me.lblTitle.Text = "Object Tool Generator"
        '
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpInput.Controls.Add(Me.InUseFile)
        Me.grpInput.Controls.Add(Me.InUseFolder)
        Me.grpInput.Controls.Add(Me.DialogIn1)
        Me.grpInput.Controls.Add(Me.lblInput)
        Me.grpInput.Controls.Add(Me.In1)
        Me.grpInput.Location = New System.Drawing.Point(0, 46)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(555, 45)
        Me.grpInput.TabIndex = 93
        '
        'InUseFile
        '
        Me.InUseFile.Appearance = System.Windows.Forms.Appearance.Button
        Me.InUseFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InUseFile.Checked = True
        Me.InUseFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InUseFile.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InUseFile.FlatAppearance.CheckedBackColor = System.Drawing.Color.Yellow
        Me.InUseFile.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InUseFile.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InUseFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InUseFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InUseFile.ForeColor = System.Drawing.Color.Black
        Me.InUseFile.Location = New System.Drawing.Point(145, 10)
        Me.InUseFile.Name = "InUseFile"
        Me.InUseFile.Size = New System.Drawing.Size(39, 25)
        Me.InUseFile.TabIndex = 57
        Me.InUseFile.TabStop = True
        Me.InUseFile.Text = "File"
        Me.InUseFile.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.InUseFile, "Specify a specific file name and path to process")
        Me.InUseFile.UseVisualStyleBackColor = False
        '
        'InUseFolder
        '
        Me.InUseFolder.Appearance = System.Windows.Forms.Appearance.Button
        Me.InUseFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InUseFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.InUseFolder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InUseFolder.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InUseFolder.FlatAppearance.CheckedBackColor = System.Drawing.Color.Yellow
        Me.InUseFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InUseFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InUseFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InUseFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InUseFolder.ForeColor = System.Drawing.Color.LightGray
        Me.InUseFolder.Location = New System.Drawing.Point(74, 10)
        Me.InUseFolder.Name = "InUseFolder"
        Me.InUseFolder.Size = New System.Drawing.Size(65, 25)
        Me.InUseFolder.TabIndex = 56
        Me.InUseFolder.Text = "Folder"
        Me.InUseFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.InUseFolder, "Batch process all files of the proper file type  in the selected folder")
        Me.InUseFolder.UseVisualStyleBackColor = False
        '
        'DialogIn1
        '
        Me.DialogIn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogIn1.Location = New System.Drawing.Point(530, 12)
        Me.DialogIn1.Name = "DialogIn1"
        Me.DialogIn1.Size = New System.Drawing.Size(20, 19)
        Me.DialogIn1.TabIndex = 55
        Me.DialogIn1.Text = ">"
        Me.DialogIn1.UseVisualStyleBackColor = True
        '
        'lblInput
        '
        Me.lblInput.AutoSize = True
        Me.lblInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInput.Location = New System.Drawing.Point(12, 10)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(56, 24)
        Me.lblInput.TabIndex = 54
        Me.lblInput.Text = "Input"
        '
        'In1
        '
        Me.In1.AccessibleDescription = "R"
        Me.In1.AllowDrop = True
        Me.In1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.In1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.In1.Location = New System.Drawing.Point(192, 12)
        Me.In1.Multiline = True
        Me.In1.Name = "In1"
        Me.In1.Size = New System.Drawing.Size(334, 20)
        Me.In1.TabIndex = 53
        Me.In1.Tag = "^[^/?*<>|]+$"
        '
        'grpMain
        '
        Me.grpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpMain.Controls.Add(Me.ScaleFactor)
        Me.grpMain.Controls.Add(Me.lblScaleFactor)
        Me.grpMain.Controls.Add(Me.lblShadow)
        Me.grpMain.Controls.Add(Me.lblAlpha)
        Me.grpMain.Controls.Add(Me.Shadow)
        Me.grpMain.Controls.Add(Me.Alpha)
        Me.grpMain.Controls.Add(Me.lblOffZ)
        Me.grpMain.Controls.Add(Me.lblOffY)
        Me.grpMain.Controls.Add(Me.lblOffX)
        Me.grpMain.Controls.Add(Me.OffZ)
        Me.grpMain.Controls.Add(Me.OffY)
        Me.grpMain.Controls.Add(Me.OffX)
        Me.grpMain.Controls.Add(Me.lblOffset)
        Me.grpMain.Location = New System.Drawing.Point(0, 90)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(555, 58)
        Me.grpMain.TabIndex = 92
        '
        'ScaleFactor
        '
        Me.ScaleFactor.BackColor = System.Drawing.Color.White
        Me.ScaleFactor.Location = New System.Drawing.Point(115, 32)
        Me.ScaleFactor.Name = "ScaleFactor"
        Me.ScaleFactor.Size = New System.Drawing.Size(58, 20)
        Me.ScaleFactor.TabIndex = 120
        Me.ScaleFactor.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.ScaleFactor.Text = "1.00"
        '
        'lblScaleFactor
        '
        Me.lblScaleFactor.AutoSize = True
        Me.lblScaleFactor.Location = New System.Drawing.Point(24, 33)
        Me.lblScaleFactor.Name = "lblScaleFactor"
        Me.lblScaleFactor.Size = New System.Drawing.Size(67, 13)
        Me.lblScaleFactor.TabIndex = 119
        Me.lblScaleFactor.Text = "Scale Factor"
        '
        'lblShadow
        '
        Me.lblShadow.AutoSize = True
        Me.lblShadow.Location = New System.Drawing.Point(377, 33)
        Me.lblShadow.Name = "lblShadow"
        Me.lblShadow.Size = New System.Drawing.Size(46, 13)
        Me.lblShadow.TabIndex = 118
        Me.lblShadow.Text = "Shadow"
        '
        'lblAlpha
        '
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(230, 33)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(34, 13)
        Me.lblAlpha.TabIndex = 117
        Me.lblAlpha.Text = "Alpha"
        '
        'Shadow
        '
        Me.Shadow.BackColor = System.Drawing.Color.White
        Me.Shadow.Location = New System.Drawing.Point(435, 32)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.Size = New System.Drawing.Size(58, 20)
        Me.Shadow.TabIndex = 116
        Me.Shadow.Tag = "^((100)|([0-9][0-9])|([0-9]))$"
        Me.Shadow.Text = "10"
        '
        'Alpha
        '
        Me.Alpha.BackColor = System.Drawing.Color.White
        Me.Alpha.Location = New System.Drawing.Point(275, 32)
        Me.Alpha.Name = "Alpha"
        Me.Alpha.Size = New System.Drawing.Size(58, 20)
        Me.Alpha.TabIndex = 115
        Me.Alpha.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.Alpha.Text = "255"
        '
        'lblOffZ
        '
        Me.lblOffZ.AutoSize = True
        Me.lblOffZ.Location = New System.Drawing.Point(410, 10)
        Me.lblOffZ.Name = "lblOffZ"
        Me.lblOffZ.Size = New System.Drawing.Size(14, 13)
        Me.lblOffZ.TabIndex = 114
        Me.lblOffZ.Text = "Z"
        '
        'lblOffY
        '
        Me.lblOffY.AutoSize = True
        Me.lblOffY.Location = New System.Drawing.Point(250, 10)
        Me.lblOffY.Name = "lblOffY"
        Me.lblOffY.Size = New System.Drawing.Size(14, 13)
        Me.lblOffY.TabIndex = 113
        Me.lblOffY.Text = "Y"
        '
        'lblOffX
        '
        Me.lblOffX.AutoSize = True
        Me.lblOffX.Location = New System.Drawing.Point(85, 10)
        Me.lblOffX.Name = "lblOffX"
        Me.lblOffX.Size = New System.Drawing.Size(14, 13)
        Me.lblOffX.TabIndex = 112
        Me.lblOffX.Text = "X"
        '
        'OffZ
        '
        Me.OffZ.BackColor = System.Drawing.Color.White
        Me.OffZ.Location = New System.Drawing.Point(435, 6)
        Me.OffZ.Name = "OffZ"
        Me.OffZ.Size = New System.Drawing.Size(58, 20)
        Me.OffZ.TabIndex = 111
        Me.OffZ.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffZ.Text = "0.00"
        '
        'OffY
        '
        Me.OffY.BackColor = System.Drawing.Color.White
        Me.OffY.Location = New System.Drawing.Point(275, 6)
        Me.OffY.Name = "OffY"
        Me.OffY.Size = New System.Drawing.Size(58, 20)
        Me.OffY.TabIndex = 110
        Me.OffY.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffY.Text = "0.00"
        '
        'OffX
        '
        Me.OffX.BackColor = System.Drawing.Color.White
        Me.OffX.Location = New System.Drawing.Point(115, 6)
        Me.OffX.Name = "OffX"
        Me.OffX.Size = New System.Drawing.Size(58, 20)
        Me.OffX.TabIndex = 109
        Me.OffX.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffX.Text = "0.00"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(31, 10)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(35, 13)
        Me.lblOffset.TabIndex = 108
        Me.lblOffset.Text = "Offset"
        '
        'grpColorBase
        '
        Me.grpColorBase.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpColorBase.Controls.Add(Me.lblColBaseB)
        Me.grpColorBase.Controls.Add(Me.lblColBaseG)
        Me.grpColorBase.Controls.Add(Me.lblColBaseR)
        Me.grpColorBase.Controls.Add(Me.ColBaseB)
        Me.grpColorBase.Controls.Add(Me.ColBaseG)
        Me.grpColorBase.Controls.Add(Me.ColBaseR)
        Me.grpColorBase.Controls.Add(Me.lblColBase)
        Me.grpColorBase.Location = New System.Drawing.Point(0, 228)
        Me.grpColorBase.Name = "grpColorBase"
        Me.grpColorBase.Size = New System.Drawing.Size(555, 35)
        Me.grpColorBase.TabIndex = 90
        '
        'lblColBaseB
        '
        Me.lblColBaseB.AutoSize = True
        Me.lblColBaseB.Location = New System.Drawing.Point(410, 10)
        Me.lblColBaseB.Name = "lblColBaseB"
        Me.lblColBaseB.Size = New System.Drawing.Size(14, 13)
        Me.lblColBaseB.TabIndex = 84
        Me.lblColBaseB.Text = "B"
        '
        'lblColBaseG
        '
        Me.lblColBaseG.AutoSize = True
        Me.lblColBaseG.Location = New System.Drawing.Point(250, 10)
        Me.lblColBaseG.Name = "lblColBaseG"
        Me.lblColBaseG.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseG.TabIndex = 83
        Me.lblColBaseG.Text = "G"
        '
        'lblColBaseR
        '
        Me.lblColBaseR.AutoSize = True
        Me.lblColBaseR.Location = New System.Drawing.Point(85, 10)
        Me.lblColBaseR.Name = "lblColBaseR"
        Me.lblColBaseR.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseR.TabIndex = 82
        Me.lblColBaseR.Text = "R"
        '
        'ColBaseB
        '
        Me.ColBaseB.Location = New System.Drawing.Point(435, 8)
        Me.ColBaseB.Name = "ColBaseB"
        Me.ColBaseB.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseB.TabIndex = 81
        Me.ColBaseB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseB.Text = "240"
        '
        'ColBaseG
        '
        Me.ColBaseG.Location = New System.Drawing.Point(275, 8)
        Me.ColBaseG.Name = "ColBaseG"
        Me.ColBaseG.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseG.TabIndex = 80
        Me.ColBaseG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseG.Text = "200"
        '
        'ColBaseR
        '
        Me.ColBaseR.Location = New System.Drawing.Point(115, 8)
        Me.ColBaseR.Name = "ColBaseR"
        Me.ColBaseR.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseR.TabIndex = 79
        Me.ColBaseR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseR.Text = "200"
        '
        'lblColBase
        '
        Me.lblColBase.AutoSize = True
        Me.lblColBase.Location = New System.Drawing.Point(20, 10)
        Me.lblColBase.Name = "lblColBase"
        Me.lblColBase.Size = New System.Drawing.Size(58, 13)
        Me.lblColBase.TabIndex = 78
        Me.lblColBase.Text = "Color Base"
        '
        'grpPercent
        '
        Me.grpPercent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpPercent.Controls.Add(Me.Percent)
        Me.grpPercent.Controls.Add(Me.lblPercent)
        Me.grpPercent.Location = New System.Drawing.Point(0, 262)
        Me.grpPercent.Name = "grpPercent"
        Me.grpPercent.Size = New System.Drawing.Size(555, 35)
        Me.grpPercent.TabIndex = 89
        '
        'Percent
        '
        Me.Percent.Location = New System.Drawing.Point(115, 8)
        Me.Percent.Name = "Percent"
        Me.Percent.Size = New System.Drawing.Size(58, 20)
        Me.Percent.TabIndex = 67
        Me.Percent.Tag = "^((100)|([0-9][0-9])|([0-9]))$"
        Me.Percent.Text = "10"
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(55, 10)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(44, 13)
        Me.lblPercent.TabIndex = 66
        Me.lblPercent.Text = "Percent"
        '
        'grpOutput
        '
        Me.grpOutput.BackColor = System.Drawing.Color.Lime
        Me.grpOutput.Controls.Add(Me.OutUseCustom)
        Me.grpOutput.Controls.Add(Me.OutUseInput)
        Me.grpOutput.Controls.Add(Me.DialogOut)
        Me.grpOutput.Controls.Add(Me.lblOutput)
        Me.grpOutput.Controls.Add(Me.Out)
        Me.grpOutput.Location = New System.Drawing.Point(0, 296)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(567, 45)
        Me.grpOutput.TabIndex = 88
        '
        'OutUseCustom
        '
        Me.OutUseCustom.Appearance = System.Windows.Forms.Appearance.Button
        Me.OutUseCustom.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OutUseCustom.Checked = True
        Me.OutUseCustom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OutUseCustom.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.OutUseCustom.FlatAppearance.CheckedBackColor = System.Drawing.Color.Yellow
        Me.OutUseCustom.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OutUseCustom.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OutUseCustom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OutUseCustom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutUseCustom.ForeColor = System.Drawing.Color.Black
        Me.OutUseCustom.Location = New System.Drawing.Point(135, 10)
        Me.OutUseCustom.Name = "OutUseCustom"
        Me.OutUseCustom.Size = New System.Drawing.Size(50, 25)
        Me.OutUseCustom.TabIndex = 56
        Me.OutUseCustom.TabStop = True
        Me.OutUseCustom.Text = "Other"
        Me.ToolTip1.SetToolTip(Me.OutUseCustom, "Specify a specific output file name and path")
        Me.OutUseCustom.UseVisualStyleBackColor = False
        '
        'OutUseInput
        '
        Me.OutUseInput.Appearance = System.Windows.Forms.Appearance.Button
        Me.OutUseInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OutUseInput.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OutUseInput.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OutUseInput.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.OutUseInput.FlatAppearance.CheckedBackColor = System.Drawing.Color.Yellow
        Me.OutUseInput.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OutUseInput.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.OutUseInput.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OutUseInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutUseInput.ForeColor = System.Drawing.Color.LightGray
        Me.OutUseInput.Location = New System.Drawing.Point(80, 10)
        Me.OutUseInput.Name = "OutUseInput"
        Me.OutUseInput.Size = New System.Drawing.Size(48, 25)
        Me.OutUseInput.TabIndex = 55
        Me.OutUseInput.Text = "Input"
        Me.ToolTip1.SetToolTip(Me.OutUseInput, "Use the Input File Name and Path as basis for the Output")
        Me.OutUseInput.UseVisualStyleBackColor = False
        '
        'DialogOut
        '
        Me.DialogOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogOut.Location = New System.Drawing.Point(530, 12)
        Me.DialogOut.Name = "DialogOut"
        Me.DialogOut.Size = New System.Drawing.Size(22, 21)
        Me.DialogOut.TabIndex = 54
        Me.DialogOut.Text = ">"
        Me.DialogOut.UseVisualStyleBackColor = True
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.Location = New System.Drawing.Point(3, 12)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(72, 24)
        Me.lblOutput.TabIndex = 53
        Me.lblOutput.Text = "Output"
        '
        'Out
        '
        Me.Out.AccessibleDescription = "RO"
        Me.Out.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Out.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.Out.Location = New System.Drawing.Point(192, 12)
        Me.Out.Name = "Out"
        Me.Out.Size = New System.Drawing.Size(334, 20)
        Me.Out.TabIndex = 52
        Me.Out.Tag = "^[^/?*<>|]+$"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Quick Help"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'frmTools
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 479)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmTools"
        Me.Text = "VOBJ Tools"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SelTool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSwitch.ResumeLayout(False)
        Me.grpSwitch.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.grpColorBase.ResumeLayout(False)
        Me.grpColorBase.PerformLayout()
        Me.grpPercent.ResumeLayout(False)
        Me.grpPercent.PerformLayout()
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SelTool As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpOutput As System.Windows.Forms.Panel
    Friend WithEvents OutUseCustom As System.Windows.Forms.RadioButton
    Friend WithEvents OutUseInput As System.Windows.Forms.RadioButton
    Friend WithEvents DialogOut As System.Windows.Forms.Button
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents Out As System.Windows.Forms.TextBox
    Friend WithEvents grpColorBase As System.Windows.Forms.Panel
    Friend WithEvents lblColBaseB As System.Windows.Forms.Label
    Friend WithEvents lblColBaseG As System.Windows.Forms.Label
    Friend WithEvents lblColBaseR As System.Windows.Forms.Label
    Friend WithEvents ColBaseB As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseG As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseR As System.Windows.Forms.TextBox
    Friend WithEvents lblColBase As System.Windows.Forms.Label
    Friend WithEvents grpPercent As System.Windows.Forms.Panel
    Friend WithEvents Percent As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents grpSwitch As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.Panel
    Friend WithEvents AddColOff As System.Windows.Forms.RadioButton
    Friend WithEvents AddColOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.Panel
    Friend WithEvents InclCmtOff As System.Windows.Forms.RadioButton
    Friend WithEvents InclCmtOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.Panel
    Friend WithEvents SplitOff As System.Windows.Forms.RadioButton
    Friend WithEvents SplitOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.Panel
    Friend WithEvents CenterObjOff As System.Windows.Forms.RadioButton
    Friend WithEvents CenterObjOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.Panel
    Friend WithEvents AutoScaleOff As System.Windows.Forms.RadioButton
    Friend WithEvents AutoScaleOn As System.Windows.Forms.RadioButton
    Friend WithEvents lblSplit As System.Windows.Forms.Label
    Friend WithEvents lblCenter As System.Windows.Forms.Label
    Friend WithEvents lblAutoSF As System.Windows.Forms.Label
    Friend WithEvents lblInclCmt As System.Windows.Forms.Label
    Friend WithEvents lblAddColObj As System.Windows.Forms.Label
    Friend WithEvents grpMain As System.Windows.Forms.Panel
    Friend WithEvents ScaleFactor As System.Windows.Forms.TextBox
    Friend WithEvents lblScaleFactor As System.Windows.Forms.Label
    Friend WithEvents lblShadow As System.Windows.Forms.Label
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents Shadow As System.Windows.Forms.TextBox
    Friend WithEvents Alpha As System.Windows.Forms.TextBox
    Friend WithEvents lblOffZ As System.Windows.Forms.Label
    Friend WithEvents lblOffY As System.Windows.Forms.Label
    Friend WithEvents lblOffX As System.Windows.Forms.Label
    Friend WithEvents OffZ As System.Windows.Forms.TextBox
    Friend WithEvents OffY As System.Windows.Forms.TextBox
    Friend WithEvents OffX As System.Windows.Forms.TextBox
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents grpInput As System.Windows.Forms.Panel
    Friend WithEvents InUseFile As System.Windows.Forms.RadioButton
    Friend WithEvents InUseFolder As System.Windows.Forms.RadioButton
    Friend WithEvents DialogIn1 As System.Windows.Forms.Button
    Friend WithEvents lblInput As System.Windows.Forms.Label
    Friend WithEvents In1 As System.Windows.Forms.TextBox
    Friend WithEvents grpHeader As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpFiller1 As System.Windows.Forms.Panel
    Friend WithEvents grpFiller2 As System.Windows.Forms.Panel
    Friend WithEvents grpFiller3 As System.Windows.Forms.Panel
    Friend WithEvents grpFiller4 As System.Windows.Forms.Panel
End Class
End Namespace
