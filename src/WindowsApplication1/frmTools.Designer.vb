Namespace WindowsApplication1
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
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.InUseFile = New System.Windows.Forms.RadioButton
        Me.InUseFolder = New System.Windows.Forms.RadioButton
        Me.DialogIn1 = New System.Windows.Forms.Button
        Me.lblInput = New System.Windows.Forms.Label
        Me.In1 = New System.Windows.Forms.TextBox
        Me.grpHeader = New System.Windows.Forms.GroupBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.grpPercent = New System.Windows.Forms.GroupBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.lblPercent = New System.Windows.Forms.Label
        Me.grpSwitch = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.InclCmtOff = New System.Windows.Forms.RadioButton
        Me.InclCmtOn = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CenterObjOff = New System.Windows.Forms.RadioButton
        Me.CenterObjOn = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.AddColOff = New System.Windows.Forms.RadioButton
        Me.AddColOn = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.AutoScaleOff = New System.Windows.Forms.RadioButton
        Me.AutoScaleOn = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.SplitOff = New System.Windows.Forms.RadioButton
        Me.SplitOn = New System.Windows.Forms.RadioButton
        Me.lblSplit = New System.Windows.Forms.Label
        Me.lblCenter = New System.Windows.Forms.Label
        Me.lblAutoSF = New System.Windows.Forms.Label
        Me.lblInclCmt = New System.Windows.Forms.Label
        Me.lblAddColObj = New System.Windows.Forms.Label
        Me.grpMain = New System.Windows.Forms.GroupBox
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
        Me.grpOutput = New System.Windows.Forms.GroupBox
        Me.OutUseCustom = New System.Windows.Forms.RadioButton
        Me.OutUseInput = New System.Windows.Forms.RadioButton
        Me.DialogOut = New System.Windows.Forms.Button
        Me.lblOutput = New System.Windows.Forms.Label
        Me.Out = New System.Windows.Forms.TextBox
        Me.grpColorBase = New System.Windows.Forms.GroupBox
        Me.lblColBaseB = New System.Windows.Forms.Label
        Me.lblColBaseG = New System.Windows.Forms.Label
        Me.lblColBaseR = New System.Windows.Forms.Label
        Me.ColBaseB = New System.Windows.Forms.TextBox
        Me.ColBaseG = New System.Windows.Forms.TextBox
        Me.ColBaseR = New System.Windows.Forms.TextBox
        Me.lblColBase = New System.Windows.Forms.Label
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SelTool, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInput.SuspendLayout()
        Me.grpHeader.SuspendLayout()
        Me.grpPercent.SuspendLayout()
        Me.grpSwitch.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.grpMain.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.grpColorBase.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpInput)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpHeader)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpPercent)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpSwitch)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpMain)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpOutput)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorBase)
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
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpInput.Controls.Add(Me.InUseFile)
        Me.grpInput.Controls.Add(Me.InUseFolder)
        Me.grpInput.Controls.Add(Me.DialogIn1)
        Me.grpInput.Controls.Add(Me.lblInput)
        Me.grpInput.Controls.Add(Me.In1)
        Me.grpInput.Location = New System.Drawing.Point(0, 43)
        Me.grpInput.Margin = New System.Windows.Forms.Padding(0)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Padding = New System.Windows.Forms.Padding(0)
        Me.grpInput.Size = New System.Drawing.Size(590, 43)
        Me.grpInput.TabIndex = 86
        Me.grpInput.TabStop = False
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
        Me.InUseFile.Location = New System.Drawing.Point(146, 10)
        Me.InUseFile.Name = "InUseFile"
        Me.InUseFile.Size = New System.Drawing.Size(39, 25)
        Me.InUseFile.TabIndex = 52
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
        Me.InUseFolder.Location = New System.Drawing.Point(75, 10)
        Me.InUseFolder.Name = "InUseFolder"
        Me.InUseFolder.Size = New System.Drawing.Size(65, 25)
        Me.InUseFolder.TabIndex = 51
        Me.InUseFolder.Text = "Folder"
        Me.InUseFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.InUseFolder, "Batch process all files of the proper file type  in the selected folder")
        Me.InUseFolder.UseVisualStyleBackColor = False
        '
        'DialogIn1
        '
        Me.DialogIn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogIn1.Location = New System.Drawing.Point(531, 16)
        Me.DialogIn1.Name = "DialogIn1"
        Me.DialogIn1.Size = New System.Drawing.Size(20, 19)
        Me.DialogIn1.TabIndex = 47
        Me.DialogIn1.Text = ">"
        Me.DialogIn1.UseVisualStyleBackColor = True
        '
        'lblInput
        '
        Me.lblInput.AutoSize = True
        Me.lblInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInput.Location = New System.Drawing.Point(18, 13)
        Me.lblInput.Name = "lblInput"
        Me.lblInput.Size = New System.Drawing.Size(56, 24)
        Me.lblInput.TabIndex = 46
        Me.lblInput.Text = "Input"
        '
        'In1
        '
        Me.In1.AccessibleDescription = "R"
        Me.In1.AllowDrop = True
        Me.In1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.In1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
        Me.In1.Location = New System.Drawing.Point(191, 16)
        Me.In1.Multiline = True
        Me.In1.Name = "In1"
        Me.In1.Size = New System.Drawing.Size(334, 20)
        Me.In1.TabIndex = 44
        Me.In1.Tag = "^[^/?*<>|]+$"
        '
        'grpHeader
        '
        Me.grpHeader.BackColor = System.Drawing.Color.White
        Me.grpHeader.Controls.Add(Me.lblTitle)
        Me.grpHeader.Location = New System.Drawing.Point(-1, -5)
        Me.grpHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Padding = New System.Windows.Forms.Padding(0)
        Me.grpHeader.Size = New System.Drawing.Size(591, 48)
        Me.grpHeader.TabIndex = 82
        Me.grpHeader.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(17, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Object Tool Generator"
        '
        'grpPercent
        '
        Me.grpPercent.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpPercent.Controls.Add(Me.TextBox3)
        Me.grpPercent.Controls.Add(Me.lblPercent)
        Me.grpPercent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpPercent.Location = New System.Drawing.Point(1, 255)
        Me.grpPercent.Margin = New System.Windows.Forms.Padding(0)
        Me.grpPercent.Name = "grpPercent"
        Me.grpPercent.Padding = New System.Windows.Forms.Padding(0)
        Me.grpPercent.Size = New System.Drawing.Size(589, 33)
        Me.grpPercent.TabIndex = 81
        Me.grpPercent.TabStop = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(126, 3)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(58, 20)
        Me.TextBox3.TabIndex = 65
        Me.TextBox3.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.TextBox3.Text = "10"
        '
        'lblPercent
        '
        Me.lblPercent.AutoSize = True
        Me.lblPercent.Location = New System.Drawing.Point(60, 6)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(44, 13)
        Me.lblPercent.TabIndex = 63
        Me.lblPercent.Text = "Percent"
        '
        'grpSwitch
        '
        Me.grpSwitch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpSwitch.Controls.Add(Me.GroupBox5)
        Me.grpSwitch.Controls.Add(Me.GroupBox4)
        Me.grpSwitch.Controls.Add(Me.GroupBox3)
        Me.grpSwitch.Controls.Add(Me.GroupBox2)
        Me.grpSwitch.Controls.Add(Me.GroupBox8)
        Me.grpSwitch.Controls.Add(Me.lblSplit)
        Me.grpSwitch.Controls.Add(Me.lblCenter)
        Me.grpSwitch.Controls.Add(Me.lblAutoSF)
        Me.grpSwitch.Controls.Add(Me.lblInclCmt)
        Me.grpSwitch.Controls.Add(Me.lblAddColObj)
        Me.grpSwitch.Location = New System.Drawing.Point(0, 144)
        Me.grpSwitch.Margin = New System.Windows.Forms.Padding(0)
        Me.grpSwitch.Name = "grpSwitch"
        Me.grpSwitch.Padding = New System.Windows.Forms.Padding(0)
        Me.grpSwitch.Size = New System.Drawing.Size(590, 70)
        Me.grpSwitch.TabIndex = 87
        Me.grpSwitch.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.InclCmtOff)
        Me.GroupBox5.Controls.Add(Me.InclCmtOn)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox5.Location = New System.Drawing.Point(406, 1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox5.TabIndex = 104
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox6.Location = New System.Drawing.Point(0, 29)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox6.TabIndex = 70
        Me.GroupBox6.TabStop = False
        '
        'InclCmtOff
        '
        Me.InclCmtOff.AccessibleDescription = "Off"
        Me.InclCmtOff.AccessibleName = "InclCmt"
        Me.InclCmtOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.InclCmtOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.InclCmtOff.AutoSize = True
        Me.InclCmtOff.Checked = True
        Me.InclCmtOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclCmtOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InclCmtOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.InclCmtOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.InclCmtOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InclCmtOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InclCmtOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InclCmtOff.ForeColor = System.Drawing.Color.White
        Me.InclCmtOff.Location = New System.Drawing.Point(50, 1)
        Me.InclCmtOff.Name = "InclCmtOff"
        Me.InclCmtOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.InclCmtOff.Size = New System.Drawing.Size(40, 27)
        Me.InclCmtOff.TabIndex = 48
        Me.InclCmtOff.TabStop = True
        Me.InclCmtOff.Tag = "Center"
        Me.InclCmtOff.Text = "Off"
        Me.InclCmtOff.UseVisualStyleBackColor = True
        '
        'InclCmtOn
        '
        Me.InclCmtOn.AccessibleDescription = "On"
        Me.InclCmtOn.AccessibleName = "InclCmt"
        Me.InclCmtOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.InclCmtOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.InclCmtOn.AutoSize = True
        Me.InclCmtOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InclCmtOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.InclCmtOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InclCmtOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.InclCmtOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InclCmtOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InclCmtOn.ForeColor = System.Drawing.Color.Black
        Me.InclCmtOn.Location = New System.Drawing.Point(6, 1)
        Me.InclCmtOn.Name = "InclCmtOn"
        Me.InclCmtOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.InclCmtOn.Size = New System.Drawing.Size(37, 27)
        Me.InclCmtOn.TabIndex = 47
        Me.InclCmtOn.Tag = "Center"
        Me.InclCmtOn.Text = "On"
        Me.InclCmtOn.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CenterObjOff)
        Me.GroupBox4.Controls.Add(Me.CenterObjOn)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox4.Location = New System.Drawing.Point(261, 2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox4.TabIndex = 103
        Me.GroupBox4.TabStop = False
        '
        'CenterObjOff
        '
        Me.CenterObjOff.AccessibleDescription = "Off"
        Me.CenterObjOff.AccessibleName = "CenterObj"
        Me.CenterObjOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.CenterObjOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CenterObjOff.AutoSize = True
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
        Me.CenterObjOff.Location = New System.Drawing.Point(50, 1)
        Me.CenterObjOff.Margin = New System.Windows.Forms.Padding(1)
        Me.CenterObjOff.Name = "CenterObjOff"
        Me.CenterObjOff.Padding = New System.Windows.Forms.Padding(1)
        Me.CenterObjOff.Size = New System.Drawing.Size(39, 29)
        Me.CenterObjOff.TabIndex = 48
        Me.CenterObjOff.TabStop = True
        Me.CenterObjOff.Tag = "Flip"
        Me.CenterObjOff.Text = "Off"
        Me.CenterObjOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOff.UseVisualStyleBackColor = True
        '
        'CenterObjOn
        '
        Me.CenterObjOn.AccessibleDescription = "On"
        Me.CenterObjOn.AccessibleName = "CenterObj"
        Me.CenterObjOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.CenterObjOn.Appearance = System.Windows.Forms.Appearance.Button
        Me.CenterObjOn.AutoSize = True
        Me.CenterObjOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CenterObjOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.CenterObjOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CenterObjOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CenterObjOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CenterObjOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CenterObjOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterObjOn.ForeColor = System.Drawing.Color.Black
        Me.CenterObjOn.Location = New System.Drawing.Point(6, 1)
        Me.CenterObjOn.Margin = New System.Windows.Forms.Padding(1)
        Me.CenterObjOn.Name = "CenterObjOn"
        Me.CenterObjOn.Padding = New System.Windows.Forms.Padding(1)
        Me.CenterObjOn.Size = New System.Drawing.Size(37, 29)
        Me.CenterObjOn.TabIndex = 47
        Me.CenterObjOn.Tag = "Flip"
        Me.CenterObjOn.Text = "On"
        Me.CenterObjOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CenterObjOn.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.AddColOff)
        Me.GroupBox3.Controls.Add(Me.AddColOn)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Location = New System.Drawing.Point(406, 34)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox3.TabIndex = 106
        Me.GroupBox3.TabStop = False
        '
        'AddColOff
        '
        Me.AddColOff.AccessibleDescription = "Off"
        Me.AddColOff.AccessibleName = "AddCol"
        Me.AddColOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AddColOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.AddColOff.AutoSize = True
        Me.AddColOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOff.Checked = True
        Me.AddColOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddColOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AddColOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.AddColOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.AddColOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddColOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddColOff.ForeColor = System.Drawing.Color.White
        Me.AddColOff.Location = New System.Drawing.Point(50, 1)
        Me.AddColOff.Name = "AddColOff"
        Me.AddColOff.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.AddColOff.Size = New System.Drawing.Size(40, 27)
        Me.AddColOff.TabIndex = 48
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
        Me.AddColOn.AutoSize = True
        Me.AddColOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AddColOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AddColOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AddColOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AddColOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AddColOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AddColOn.ForeColor = System.Drawing.Color.Black
        Me.AddColOn.Location = New System.Drawing.Point(6, 1)
        Me.AddColOn.Name = "AddColOn"
        Me.AddColOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.AddColOn.Size = New System.Drawing.Size(37, 27)
        Me.AddColOn.TabIndex = 47
        Me.AddColOn.Tag = "Center"
        Me.AddColOn.Text = "On"
        Me.AddColOn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AutoScaleOff)
        Me.GroupBox2.Controls.Add(Me.AutoScaleOn)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(106, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox2.TabIndex = 105
        Me.GroupBox2.TabStop = False
        '
        'AutoScaleOff
        '
        Me.AutoScaleOff.AccessibleDescription = "Off"
        Me.AutoScaleOff.AccessibleName = "AutoScale"
        Me.AutoScaleOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.AutoScaleOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.AutoScaleOff.AutoSize = True
        Me.AutoScaleOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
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
        Me.AutoScaleOff.Location = New System.Drawing.Point(50, 1)
        Me.AutoScaleOff.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOff.Name = "AutoScaleOff"
        Me.AutoScaleOff.Padding = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOff.Size = New System.Drawing.Size(39, 29)
        Me.AutoScaleOff.TabIndex = 48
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
        Me.AutoScaleOn.AutoSize = True
        Me.AutoScaleOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.AutoScaleOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.AutoScaleOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.Green
        Me.AutoScaleOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AutoScaleOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.AutoScaleOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.AutoScaleOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleOn.ForeColor = System.Drawing.Color.Black
        Me.AutoScaleOn.Location = New System.Drawing.Point(6, 1)
        Me.AutoScaleOn.Margin = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOn.Name = "AutoScaleOn"
        Me.AutoScaleOn.Padding = New System.Windows.Forms.Padding(1)
        Me.AutoScaleOn.Size = New System.Drawing.Size(37, 29)
        Me.AutoScaleOn.TabIndex = 47
        Me.AutoScaleOn.Tag = "Flip"
        Me.AutoScaleOn.Text = "On"
        Me.AutoScaleOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AutoScaleOn.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.SplitOff)
        Me.GroupBox8.Controls.Add(Me.SplitOn)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox8.Location = New System.Drawing.Point(261, 35)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(95, 30)
        Me.GroupBox8.TabIndex = 102
        Me.GroupBox8.TabStop = False
        '
        'SplitOff
        '
        Me.SplitOff.AccessibleDescription = "Off"
        Me.SplitOff.AccessibleName = "Split"
        Me.SplitOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.SplitOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.SplitOff.AutoSize = True
        Me.SplitOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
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
        Me.SplitOff.Location = New System.Drawing.Point(50, 1)
        Me.SplitOff.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitOff.Name = "SplitOff"
        Me.SplitOff.Padding = New System.Windows.Forms.Padding(1)
        Me.SplitOff.Size = New System.Drawing.Size(39, 29)
        Me.SplitOff.TabIndex = 48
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
        Me.SplitOn.AutoSize = True
        Me.SplitOn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SplitOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.SplitOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SplitOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.SplitOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitOn.Location = New System.Drawing.Point(6, 1)
        Me.SplitOn.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitOn.Name = "SplitOn"
        Me.SplitOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
        Me.SplitOn.Size = New System.Drawing.Size(37, 27)
        Me.SplitOn.TabIndex = 47
        Me.SplitOn.Tag = "Center"
        Me.SplitOn.Text = "On"
        Me.SplitOn.UseVisualStyleBackColor = True
        '
        'lblSplit
        '
        Me.lblSplit.AutoSize = True
        Me.lblSplit.Location = New System.Drawing.Point(203, 42)
        Me.lblSplit.Name = "lblSplit"
        Me.lblSplit.Size = New System.Drawing.Size(52, 13)
        Me.lblSplit.TabIndex = 101
        Me.lblSplit.Text = "Split Multi"
        '
        'lblCenter
        '
        Me.lblCenter.AutoSize = True
        Me.lblCenter.Location = New System.Drawing.Point(208, 11)
        Me.lblCenter.Name = "lblCenter"
        Me.lblCenter.Size = New System.Drawing.Size(57, 13)
        Me.lblCenter.TabIndex = 93
        Me.lblCenter.Text = "Center Obj"
        '
        'lblAutoSF
        '
        Me.lblAutoSF.AutoSize = True
        Me.lblAutoSF.Location = New System.Drawing.Point(49, 10)
        Me.lblAutoSF.Name = "lblAutoSF"
        Me.lblAutoSF.Size = New System.Drawing.Size(59, 13)
        Me.lblAutoSF.TabIndex = 91
        Me.lblAutoSF.Text = "Auto Scale"
        '
        'lblInclCmt
        '
        Me.lblInclCmt.AutoSize = True
        Me.lblInclCmt.Location = New System.Drawing.Point(359, 11)
        Me.lblInclCmt.Name = "lblInclCmt"
        Me.lblInclCmt.Size = New System.Drawing.Size(48, 13)
        Me.lblInclCmt.TabIndex = 88
        Me.lblInclCmt.Text = "Incl. Cmt"
        '
        'lblAddColObj
        '
        Me.lblAddColObj.AutoSize = True
        Me.lblAddColObj.Location = New System.Drawing.Point(362, 42)
        Me.lblAddColObj.Name = "lblAddColObj"
        Me.lblAddColObj.Size = New System.Drawing.Size(44, 13)
        Me.lblAddColObj.TabIndex = 87
        Me.lblAddColObj.Text = "Add Col"
        '
        'grpMain
        '
        Me.grpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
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
        Me.grpMain.Location = New System.Drawing.Point(0, 86)
        Me.grpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Padding = New System.Windows.Forms.Padding(0)
        Me.grpMain.Size = New System.Drawing.Size(590, 57)
        Me.grpMain.TabIndex = 76
        Me.grpMain.TabStop = False
        '
        'ScaleFactor
        '
        Me.ScaleFactor.BackColor = System.Drawing.Color.White
        Me.ScaleFactor.Location = New System.Drawing.Point(124, 29)
        Me.ScaleFactor.Name = "ScaleFactor"
        Me.ScaleFactor.Size = New System.Drawing.Size(58, 20)
        Me.ScaleFactor.TabIndex = 107
        Me.ScaleFactor.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.ScaleFactor.Text = "1.00"
        '
        'lblScaleFactor
        '
        Me.lblScaleFactor.AutoSize = True
        Me.lblScaleFactor.Location = New System.Drawing.Point(52, 32)
        Me.lblScaleFactor.Name = "lblScaleFactor"
        Me.lblScaleFactor.Size = New System.Drawing.Size(67, 13)
        Me.lblScaleFactor.TabIndex = 106
        Me.lblScaleFactor.Text = "Scale Factor"
        '
        'lblShadow
        '
        Me.lblShadow.AutoSize = True
        Me.lblShadow.Location = New System.Drawing.Point(306, 32)
        Me.lblShadow.Name = "lblShadow"
        Me.lblShadow.Size = New System.Drawing.Size(46, 13)
        Me.lblShadow.TabIndex = 105
        Me.lblShadow.Text = "Shadow"
        '
        'lblAlpha
        '
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(196, 32)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(34, 13)
        Me.lblAlpha.TabIndex = 104
        Me.lblAlpha.Text = "Alpha"
        '
        'Shadow
        '
        Me.Shadow.BackColor = System.Drawing.Color.White
        Me.Shadow.Location = New System.Drawing.Point(358, 29)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.Size = New System.Drawing.Size(58, 20)
        Me.Shadow.TabIndex = 103
        Me.Shadow.Tag = "^((100)|([0-9][0-9])|([0-9]))$"
        Me.Shadow.Text = "10"
        '
        'Alpha
        '
        Me.Alpha.BackColor = System.Drawing.Color.White
        Me.Alpha.Location = New System.Drawing.Point(236, 29)
        Me.Alpha.Name = "Alpha"
        Me.Alpha.Size = New System.Drawing.Size(58, 20)
        Me.Alpha.TabIndex = 102
        Me.Alpha.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.Alpha.Text = "255"
        '
        'lblOffZ
        '
        Me.lblOffZ.AutoSize = True
        Me.lblOffZ.Location = New System.Drawing.Point(335, 6)
        Me.lblOffZ.Name = "lblOffZ"
        Me.lblOffZ.Size = New System.Drawing.Size(14, 13)
        Me.lblOffZ.TabIndex = 99
        Me.lblOffZ.Text = "Z"
        '
        'lblOffY
        '
        Me.lblOffY.AutoSize = True
        Me.lblOffY.Location = New System.Drawing.Point(216, 6)
        Me.lblOffY.Name = "lblOffY"
        Me.lblOffY.Size = New System.Drawing.Size(14, 13)
        Me.lblOffY.TabIndex = 94
        Me.lblOffY.Text = "Y"
        '
        'lblOffX
        '
        Me.lblOffX.AutoSize = True
        Me.lblOffX.Location = New System.Drawing.Point(105, 6)
        Me.lblOffX.Name = "lblOffX"
        Me.lblOffX.Size = New System.Drawing.Size(14, 13)
        Me.lblOffX.TabIndex = 89
        Me.lblOffX.Text = "X"
        '
        'OffZ
        '
        Me.OffZ.BackColor = System.Drawing.Color.White
        Me.OffZ.Location = New System.Drawing.Point(358, 3)
        Me.OffZ.Name = "OffZ"
        Me.OffZ.Size = New System.Drawing.Size(58, 20)
        Me.OffZ.TabIndex = 79
        Me.OffZ.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffZ.Text = "0.00"
        '
        'OffY
        '
        Me.OffY.BackColor = System.Drawing.Color.White
        Me.OffY.Location = New System.Drawing.Point(236, 3)
        Me.OffY.Name = "OffY"
        Me.OffY.Size = New System.Drawing.Size(58, 20)
        Me.OffY.TabIndex = 78
        Me.OffY.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffY.Text = "0.00"
        '
        'OffX
        '
        Me.OffX.BackColor = System.Drawing.Color.White
        Me.OffX.Location = New System.Drawing.Point(125, 3)
        Me.OffX.Name = "OffX"
        Me.OffX.Size = New System.Drawing.Size(58, 20)
        Me.OffX.TabIndex = 77
        Me.OffX.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffX.Text = "0.00"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(61, 6)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(35, 13)
        Me.lblOffset.TabIndex = 74
        Me.lblOffset.Text = "Offset"
        '
        'grpOutput
        '
        Me.grpOutput.BackColor = System.Drawing.Color.Lime
        Me.grpOutput.Controls.Add(Me.OutUseCustom)
        Me.grpOutput.Controls.Add(Me.OutUseInput)
        Me.grpOutput.Controls.Add(Me.DialogOut)
        Me.grpOutput.Controls.Add(Me.lblOutput)
        Me.grpOutput.Controls.Add(Me.Out)
        Me.grpOutput.Location = New System.Drawing.Point(1, 288)
        Me.grpOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Padding = New System.Windows.Forms.Padding(0)
        Me.grpOutput.Size = New System.Drawing.Size(589, 49)
        Me.grpOutput.TabIndex = 85
        Me.grpOutput.TabStop = False
        '
        'OutUseCustom
        '
        Me.OutUseCustom.Appearance = System.Windows.Forms.Appearance.Button
        Me.OutUseCustom.AutoSize = True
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
        Me.OutUseCustom.Location = New System.Drawing.Point(133, 15)
        Me.OutUseCustom.Name = "OutUseCustom"
        Me.OutUseCustom.Size = New System.Drawing.Size(50, 25)
        Me.OutUseCustom.TabIndex = 51
        Me.OutUseCustom.TabStop = True
        Me.OutUseCustom.Text = "Other"
        Me.ToolTip1.SetToolTip(Me.OutUseCustom, "Specify a specific output file name and path")
        Me.OutUseCustom.UseVisualStyleBackColor = False
        '
        'OutUseInput
        '
        Me.OutUseInput.Appearance = System.Windows.Forms.Appearance.Button
        Me.OutUseInput.AutoSize = True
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
        Me.OutUseInput.Location = New System.Drawing.Point(80, 15)
        Me.OutUseInput.Name = "OutUseInput"
        Me.OutUseInput.Size = New System.Drawing.Size(48, 25)
        Me.OutUseInput.TabIndex = 50
        Me.OutUseInput.Text = "Input"
        Me.ToolTip1.SetToolTip(Me.OutUseInput, "Use the Input File Name and Path as basis for the Output")
        Me.OutUseInput.UseVisualStyleBackColor = False
        '
        'DialogOut
        '
        Me.DialogOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogOut.Location = New System.Drawing.Point(530, 16)
        Me.DialogOut.Name = "DialogOut"
        Me.DialogOut.Size = New System.Drawing.Size(22, 21)
        Me.DialogOut.TabIndex = 49
        Me.DialogOut.Text = ">"
        Me.DialogOut.UseVisualStyleBackColor = True
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.Location = New System.Drawing.Point(2, 13)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(72, 24)
        Me.lblOutput.TabIndex = 47
        Me.lblOutput.Text = "Output"
        '
        'Out
        '
        Me.Out.AccessibleDescription = "RO"
        Me.Out.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Out.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.Out.Location = New System.Drawing.Point(190, 19)
        Me.Out.Name = "Out"
        Me.Out.Size = New System.Drawing.Size(334, 20)
        Me.Out.TabIndex = 46
        Me.Out.Tag = "^[^/?*<>|]+$"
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
        Me.grpColorBase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpColorBase.Location = New System.Drawing.Point(0, 215)
        Me.grpColorBase.Margin = New System.Windows.Forms.Padding(0)
        Me.grpColorBase.Name = "grpColorBase"
        Me.grpColorBase.Padding = New System.Windows.Forms.Padding(0)
        Me.grpColorBase.Size = New System.Drawing.Size(590, 40)
        Me.grpColorBase.TabIndex = 80
        Me.grpColorBase.TabStop = False
        '
        'lblColBaseB
        '
        Me.lblColBaseB.AutoSize = True
        Me.lblColBaseB.Location = New System.Drawing.Point(342, 13)
        Me.lblColBaseB.Name = "lblColBaseB"
        Me.lblColBaseB.Size = New System.Drawing.Size(14, 13)
        Me.lblColBaseB.TabIndex = 77
        Me.lblColBaseB.Text = "B"
        '
        'lblColBaseG
        '
        Me.lblColBaseG.AutoSize = True
        Me.lblColBaseG.Location = New System.Drawing.Point(224, 12)
        Me.lblColBaseG.Name = "lblColBaseG"
        Me.lblColBaseG.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseG.TabIndex = 75
        Me.lblColBaseG.Text = "G"
        '
        'lblColBaseR
        '
        Me.lblColBaseR.AutoSize = True
        Me.lblColBaseR.Location = New System.Drawing.Point(103, 12)
        Me.lblColBaseR.Name = "lblColBaseR"
        Me.lblColBaseR.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseR.TabIndex = 73
        Me.lblColBaseR.Text = "R"
        '
        'ColBaseB
        '
        Me.ColBaseB.Location = New System.Drawing.Point(365, 13)
        Me.ColBaseB.Name = "ColBaseB"
        Me.ColBaseB.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseB.TabIndex = 67
        Me.ColBaseB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseB.Text = "240"
        '
        'ColBaseG
        '
        Me.ColBaseG.Location = New System.Drawing.Point(247, 13)
        Me.ColBaseG.Name = "ColBaseG"
        Me.ColBaseG.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseG.TabIndex = 66
        Me.ColBaseG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseG.Text = "200"
        '
        'ColBaseR
        '
        Me.ColBaseR.Location = New System.Drawing.Point(126, 13)
        Me.ColBaseR.Name = "ColBaseR"
        Me.ColBaseR.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseR.TabIndex = 65
        Me.ColBaseR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseR.Text = "200"
        '
        'lblColBase
        '
        Me.lblColBase.AutoSize = True
        Me.lblColBase.Location = New System.Drawing.Point(28, 13)
        Me.lblColBase.Name = "lblColBase"
        Me.lblColBase.Size = New System.Drawing.Size(58, 13)
        Me.lblColBase.TabIndex = 63
        Me.lblColBase.Text = "Color Base"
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
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTools"
        Me.Text = "VOBJ Tools"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SelTool, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        Me.grpPercent.ResumeLayout(False)
        Me.grpPercent.PerformLayout()
        Me.grpSwitch.ResumeLayout(False)
        Me.grpSwitch.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.grpColorBase.ResumeLayout(False)
        Me.grpColorBase.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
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
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpColorBase As System.Windows.Forms.GroupBox
    Friend WithEvents lblColBaseB As System.Windows.Forms.Label
    Friend WithEvents lblColBaseG As System.Windows.Forms.Label
    Friend WithEvents lblColBaseR As System.Windows.Forms.Label
    Friend WithEvents ColBaseB As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseG As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseR As System.Windows.Forms.TextBox
    Friend WithEvents lblColBase As System.Windows.Forms.Label
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SelTool As System.Windows.Forms.DataGridView
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents OutUseCustom As System.Windows.Forms.RadioButton
    Friend WithEvents OutUseInput As System.Windows.Forms.RadioButton
    Friend WithEvents DialogOut As System.Windows.Forms.Button
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents Out As System.Windows.Forms.TextBox
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents DialogIn1 As System.Windows.Forms.Button
    Friend WithEvents lblInput As System.Windows.Forms.Label
    Friend WithEvents In1 As System.Windows.Forms.TextBox
    Friend WithEvents ScaleFactor As System.Windows.Forms.TextBox
    Friend WithEvents lblScaleFactor As System.Windows.Forms.Label
    Friend WithEvents grpSwitch As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents InclCmtOff As System.Windows.Forms.RadioButton
    Friend WithEvents InclCmtOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CenterObjOff As System.Windows.Forms.RadioButton
    Friend WithEvents CenterObjOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents AddColOff As System.Windows.Forms.RadioButton
    Friend WithEvents AddColOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AutoScaleOff As System.Windows.Forms.RadioButton
    Friend WithEvents AutoScaleOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents SplitOff As System.Windows.Forms.RadioButton
    Friend WithEvents SplitOn As System.Windows.Forms.RadioButton
    Friend WithEvents lblSplit As System.Windows.Forms.Label
    Friend WithEvents lblCenter As System.Windows.Forms.Label
    Friend WithEvents lblAutoSF As System.Windows.Forms.Label
    Friend WithEvents lblInclCmt As System.Windows.Forms.Label
    Friend WithEvents lblAddColObj As System.Windows.Forms.Label
    Friend WithEvents grpPercent As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents InUseFile As System.Windows.Forms.RadioButton
    Friend WithEvents InUseFolder As System.Windows.Forms.RadioButton
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextVal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
