Namespace VOBJTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObjGen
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
        Me.components = New System.ComponentModel.Container()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SelObj = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpFiller1 = New System.Windows.Forms.Panel()
        Me.grpOutput = New System.Windows.Forms.Panel()
        Me.DialogOut = New System.Windows.Forms.Button()
        Me.lblOutputVOBJ = New System.Windows.Forms.Label()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.Out = New System.Windows.Forms.TextBox()
        Me.grpColorSchema = New System.Windows.Forms.Panel()
        Me.ColorSchema4 = New System.Windows.Forms.RadioButton()
        Me.lblColorSchema = New System.Windows.Forms.Label()
        Me.ColorSchema3 = New System.Windows.Forms.RadioButton()
        Me.ColorSchema2 = New System.Windows.Forms.RadioButton()
        Me.ColorSchema1 = New System.Windows.Forms.RadioButton()
        Me.grpColorBase = New System.Windows.Forms.Panel()
        Me.lblColBaseB = New System.Windows.Forms.Label()
        Me.lblColBaseG = New System.Windows.Forms.Label()
        Me.lblColBaseR = New System.Windows.Forms.Label()
        Me.ColBaseB = New System.Windows.Forms.TextBox()
        Me.ColBaseG = New System.Windows.Forms.TextBox()
        Me.ColBaseR = New System.Windows.Forms.TextBox()
        Me.lblColBase = New System.Windows.Forms.Label()
        Me.grpColorMinMax = New System.Windows.Forms.Panel()
        Me.lblColMinB = New System.Windows.Forms.Label()
        Me.lblColMaxB = New System.Windows.Forms.Label()
        Me.lblColMinG = New System.Windows.Forms.Label()
        Me.lblColMaxG = New System.Windows.Forms.Label()
        Me.lblColMinR = New System.Windows.Forms.Label()
        Me.lblColMaxR = New System.Windows.Forms.Label()
        Me.ColMaxB = New System.Windows.Forms.TextBox()
        Me.ColMaxG = New System.Windows.Forms.TextBox()
        Me.ColMaxR = New System.Windows.Forms.TextBox()
        Me.ColMinB = New System.Windows.Forms.TextBox()
        Me.ColMinG = New System.Windows.Forms.TextBox()
        Me.ColMinR = New System.Windows.Forms.TextBox()
        Me.lblColMax = New System.Windows.Forms.Label()
        Me.lblColMin = New System.Windows.Forms.Label()
        Me.grpFields = New System.Windows.Forms.Panel()
        Me.lblpt9 = New System.Windows.Forms.Label()
        Me.Inp9 = New System.Windows.Forms.TextBox()
        Me.lblpt8 = New System.Windows.Forms.Label()
        Me.Inp8 = New System.Windows.Forms.TextBox()
        Me.Inp7 = New System.Windows.Forms.TextBox()
        Me.lblpt7 = New System.Windows.Forms.Label()
        Me.lblpt6 = New System.Windows.Forms.Label()
        Me.lblpt5 = New System.Windows.Forms.Label()
        Me.lblpt2 = New System.Windows.Forms.Label()
        Me.lblpt4 = New System.Windows.Forms.Label()
        Me.Inp5 = New System.Windows.Forms.TextBox()
        Me.Inp4 = New System.Windows.Forms.TextBox()
        Me.Inp3 = New System.Windows.Forms.TextBox()
        Me.Inp6 = New System.Windows.Forms.TextBox()
        Me.Inp2 = New System.Windows.Forms.TextBox()
        Me.Inp1 = New System.Windows.Forms.TextBox()
        Me.lblpt3 = New System.Windows.Forms.Label()
        Me.lblpt1 = New System.Windows.Forms.Label()
        Me.grpMain = New System.Windows.Forms.Panel()
        Me.lblShadow = New System.Windows.Forms.Label()
        Me.lblAlpha = New System.Windows.Forms.Label()
        Me.Shadow = New System.Windows.Forms.TextBox()
        Me.Alpha = New System.Windows.Forms.TextBox()
        Me.ObjName = New System.Windows.Forms.TextBox()
        Me.lblObjName = New System.Windows.Forms.Label()
        Me.lblOffZ = New System.Windows.Forms.Label()
        Me.lblOffY = New System.Windows.Forms.Label()
        Me.lblOffX = New System.Windows.Forms.Label()
        Me.OffZ = New System.Windows.Forms.TextBox()
        Me.OffY = New System.Windows.Forms.TextBox()
        Me.OffX = New System.Windows.Forms.TextBox()
        Me.lblOffset = New System.Windows.Forms.Label()
        Me.TopPic = New System.Windows.Forms.PictureBox()
        Me.grpHeader = New System.Windows.Forms.Panel()
        Me.valSelObj = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SelObj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOutput.SuspendLayout()
        Me.grpColorSchema.SuspendLayout()
        Me.grpColorBase.SuspendLayout()
        Me.grpColorMinMax.SuspendLayout()
        Me.grpFields.SuspendLayout()
        Me.grpMain.SuspendLayout()
        CType(Me.TopPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.SelObj)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFiller1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpOutput)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorSchema)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorBase)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorMinMax)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFields)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpMain)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TopPic)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpHeader)
        Me.SplitContainer1.Size = New System.Drawing.Size(574, 518)
        Me.SplitContainer1.SplitterDistance = 99
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(96, 521)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 38)
        Me.Panel1.TabIndex = 1
        '
        'SelObj
        '
        Me.SelObj.AllowUserToAddRows = False
        Me.SelObj.AllowUserToDeleteRows = False
        Me.SelObj.AllowUserToResizeColumns = False
        Me.SelObj.AllowUserToResizeRows = False
        Me.SelObj.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.SelObj.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.SelObj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SelObj.ColumnHeadersVisible = False
        Me.SelObj.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ID, Me.TextVal})
        Me.SelObj.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SelObj.EnableHeadersVisualStyles = False
        Me.SelObj.Location = New System.Drawing.Point(0, 0)
        Me.SelObj.MultiSelect = False
        Me.SelObj.Name = "SelObj"
        Me.SelObj.ReadOnly = True
        Me.SelObj.RowHeadersVisible = False
        Me.SelObj.RowHeadersWidth = 5
        Me.SelObj.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.SelObj.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SelObj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.SelObj.ShowCellErrors = False
        Me.SelObj.ShowEditingIcon = False
        Me.SelObj.ShowRowErrors = False
        Me.SelObj.Size = New System.Drawing.Size(99, 518)
        Me.SelObj.TabIndex = 0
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
        'grpFiller1
        '
        Me.grpFiller1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpFiller1.Location = New System.Drawing.Point(22, 469)
        Me.grpFiller1.Name = "grpFiller1"
        Me.grpFiller1.Size = New System.Drawing.Size(99, 37)
        Me.grpFiller1.TabIndex = 92
        Me.grpFiller1.Visible = False
        '
        'grpOutput
        '
        Me.grpOutput.BackColor = System.Drawing.Color.Lime
        Me.grpOutput.Controls.Add(Me.DialogOut)
        Me.grpOutput.Controls.Add(Me.lblOutputVOBJ)
        Me.grpOutput.Controls.Add(Me.lblOutput)
        Me.grpOutput.Controls.Add(Me.Out)
        Me.grpOutput.Location = New System.Drawing.Point(0, 411)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(468, 45)
        Me.grpOutput.TabIndex = 91
        '
        'DialogOut
        '
        Me.DialogOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogOut.Location = New System.Drawing.Point(425, 12)
        Me.DialogOut.Name = "DialogOut"
        Me.DialogOut.Size = New System.Drawing.Size(22, 21)
        Me.DialogOut.TabIndex = 53
        Me.DialogOut.Text = ">"
        Me.DialogOut.UseVisualStyleBackColor = True
        '
        'lblOutputVOBJ
        '
        Me.lblOutputVOBJ.AutoSize = True
        Me.lblOutputVOBJ.Location = New System.Drawing.Point(81, 18)
        Me.lblOutputVOBJ.Name = "lblOutputVOBJ"
        Me.lblOutputVOBJ.Size = New System.Drawing.Size(34, 13)
        Me.lblOutputVOBJ.TabIndex = 52
        Me.lblOutputVOBJ.Text = "VOBJ"
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.Location = New System.Drawing.Point(3, 10)
        Me.lblOutput.Name = "lblOutput"
        Me.lblOutput.Size = New System.Drawing.Size(72, 24)
        Me.lblOutput.TabIndex = 51
        Me.lblOutput.Text = "Output"
        '
        'Out
        '
        Me.Out.AccessibleDescription = "RO"
        Me.Out.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Out.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
        Me.Out.Location = New System.Drawing.Point(116, 14)
        Me.Out.Name = "Out"
        Me.Out.Size = New System.Drawing.Size(303, 20)
        Me.Out.TabIndex = 50
        Me.Out.Tag = "^[^/?*<>|]+$"
        '
        'grpColorSchema
        '
        Me.grpColorSchema.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpColorSchema.Controls.Add(Me.ColorSchema4)
        Me.grpColorSchema.Controls.Add(Me.lblColorSchema)
        Me.grpColorSchema.Controls.Add(Me.ColorSchema3)
        Me.grpColorSchema.Controls.Add(Me.ColorSchema2)
        Me.grpColorSchema.Controls.Add(Me.ColorSchema1)
        Me.grpColorSchema.Location = New System.Drawing.Point(0, 360)
        Me.grpColorSchema.Name = "grpColorSchema"
        Me.grpColorSchema.Size = New System.Drawing.Size(471, 45)
        Me.grpColorSchema.TabIndex = 90
        '
        'ColorSchema4
        '
        Me.ColorSchema4.AccessibleDescription = ""
        Me.ColorSchema4.AccessibleName = ""
        Me.ColorSchema4.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema4.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema4.BackColor = System.Drawing.Color.Transparent
        Me.ColorSchema4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSchema4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ColorSchema4.FlatAppearance.BorderSize = 2
        Me.ColorSchema4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.ColorSchema4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.ColorSchema4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColorSchema4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColorSchema4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorSchema4.ForeColor = System.Drawing.Color.Black
        Me.ColorSchema4.Location = New System.Drawing.Point(266, 5)
        Me.ColorSchema4.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema4.Name = "ColorSchema4"
        Me.ColorSchema4.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema4.Size = New System.Drawing.Size(40, 30)
        Me.ColorSchema4.TabIndex = 76
        Me.ColorSchema4.Tag = ""
        Me.ColorSchema4.Text = "04"
        Me.ColorSchema4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema4.UseVisualStyleBackColor = False
        '
        'lblColorSchema
        '
        Me.lblColorSchema.AutoSize = True
        Me.lblColorSchema.Location = New System.Drawing.Point(13, 16)
        Me.lblColorSchema.Name = "lblColorSchema"
        Me.lblColorSchema.Size = New System.Drawing.Size(73, 13)
        Me.lblColorSchema.TabIndex = 77
        Me.lblColorSchema.Text = "Color Schema"
        '
        'ColorSchema3
        '
        Me.ColorSchema3.AccessibleDescription = ""
        Me.ColorSchema3.AccessibleName = ""
        Me.ColorSchema3.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema3.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema3.BackColor = System.Drawing.Color.Transparent
        Me.ColorSchema3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSchema3.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ColorSchema3.FlatAppearance.BorderSize = 2
        Me.ColorSchema3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.ColorSchema3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.ColorSchema3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColorSchema3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColorSchema3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorSchema3.ForeColor = System.Drawing.Color.Black
        Me.ColorSchema3.Location = New System.Drawing.Point(216, 5)
        Me.ColorSchema3.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema3.Name = "ColorSchema3"
        Me.ColorSchema3.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema3.Size = New System.Drawing.Size(40, 30)
        Me.ColorSchema3.TabIndex = 75
        Me.ColorSchema3.Tag = ""
        Me.ColorSchema3.Text = "03"
        Me.ColorSchema3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema3.UseVisualStyleBackColor = False
        '
        'ColorSchema2
        '
        Me.ColorSchema2.AccessibleDescription = ""
        Me.ColorSchema2.AccessibleName = ""
        Me.ColorSchema2.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema2.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema2.BackColor = System.Drawing.Color.Transparent
        Me.ColorSchema2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSchema2.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ColorSchema2.FlatAppearance.BorderSize = 2
        Me.ColorSchema2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.ColorSchema2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.ColorSchema2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColorSchema2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColorSchema2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorSchema2.ForeColor = System.Drawing.Color.Black
        Me.ColorSchema2.Location = New System.Drawing.Point(166, 5)
        Me.ColorSchema2.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema2.Name = "ColorSchema2"
        Me.ColorSchema2.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema2.Size = New System.Drawing.Size(40, 30)
        Me.ColorSchema2.TabIndex = 74
        Me.ColorSchema2.Tag = ""
        Me.ColorSchema2.Text = "02"
        Me.ColorSchema2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema2.UseVisualStyleBackColor = False
        '
        'ColorSchema1
        '
        Me.ColorSchema1.AccessibleDescription = ""
        Me.ColorSchema1.AccessibleName = ""
        Me.ColorSchema1.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema1.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema1.BackColor = System.Drawing.Color.Transparent
        Me.ColorSchema1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorSchema1.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.ColorSchema1.FlatAppearance.BorderSize = 2
        Me.ColorSchema1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
        Me.ColorSchema1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
        Me.ColorSchema1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ColorSchema1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ColorSchema1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorSchema1.ForeColor = System.Drawing.Color.Black
        Me.ColorSchema1.Location = New System.Drawing.Point(116, 5)
        Me.ColorSchema1.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema1.Name = "ColorSchema1"
        Me.ColorSchema1.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema1.Size = New System.Drawing.Size(40, 30)
        Me.ColorSchema1.TabIndex = 73
        Me.ColorSchema1.Tag = ""
        Me.ColorSchema1.Text = "01"
        Me.ColorSchema1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema1.UseVisualStyleBackColor = False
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
        Me.grpColorBase.Location = New System.Drawing.Point(0, 314)
        Me.grpColorBase.Name = "grpColorBase"
        Me.grpColorBase.Size = New System.Drawing.Size(471, 45)
        Me.grpColorBase.TabIndex = 89
        '
        'lblColBaseB
        '
        Me.lblColBaseB.AutoSize = True
        Me.lblColBaseB.Location = New System.Drawing.Point(350, 16)
        Me.lblColBaseB.Name = "lblColBaseB"
        Me.lblColBaseB.Size = New System.Drawing.Size(14, 13)
        Me.lblColBaseB.TabIndex = 84
        Me.lblColBaseB.Text = "B"
        '
        'lblColBaseG
        '
        Me.lblColBaseG.AutoSize = True
        Me.lblColBaseG.Location = New System.Drawing.Point(224, 16)
        Me.lblColBaseG.Name = "lblColBaseG"
        Me.lblColBaseG.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseG.TabIndex = 83
        Me.lblColBaseG.Text = "G"
        '
        'lblColBaseR
        '
        Me.lblColBaseR.AutoSize = True
        Me.lblColBaseR.Location = New System.Drawing.Point(93, 16)
        Me.lblColBaseR.Name = "lblColBaseR"
        Me.lblColBaseR.Size = New System.Drawing.Size(15, 13)
        Me.lblColBaseR.TabIndex = 82
        Me.lblColBaseR.Text = "R"
        '
        'ColBaseB
        '
        Me.ColBaseB.Location = New System.Drawing.Point(370, 13)
        Me.ColBaseB.Name = "ColBaseB"
        Me.ColBaseB.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseB.TabIndex = 81
        Me.ColBaseB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseB.Text = "0"
        '
        'ColBaseG
        '
        Me.ColBaseG.Location = New System.Drawing.Point(247, 13)
        Me.ColBaseG.Name = "ColBaseG"
        Me.ColBaseG.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseG.TabIndex = 80
        Me.ColBaseG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseG.Text = "0"
        '
        'ColBaseR
        '
        Me.ColBaseR.Location = New System.Drawing.Point(116, 13)
        Me.ColBaseR.Name = "ColBaseR"
        Me.ColBaseR.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseR.TabIndex = 79
        Me.ColBaseR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseR.Text = "0"
        '
        'lblColBase
        '
        Me.lblColBase.AutoSize = True
        Me.lblColBase.Location = New System.Drawing.Point(13, 16)
        Me.lblColBase.Name = "lblColBase"
        Me.lblColBase.Size = New System.Drawing.Size(58, 13)
        Me.lblColBase.TabIndex = 78
        Me.lblColBase.Text = "Color Base"
        '
        'grpColorMinMax
        '
        Me.grpColorMinMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpColorMinMax.Controls.Add(Me.lblColMinB)
        Me.grpColorMinMax.Controls.Add(Me.lblColMaxB)
        Me.grpColorMinMax.Controls.Add(Me.lblColMinG)
        Me.grpColorMinMax.Controls.Add(Me.lblColMaxG)
        Me.grpColorMinMax.Controls.Add(Me.lblColMinR)
        Me.grpColorMinMax.Controls.Add(Me.lblColMaxR)
        Me.grpColorMinMax.Controls.Add(Me.ColMaxB)
        Me.grpColorMinMax.Controls.Add(Me.ColMaxG)
        Me.grpColorMinMax.Controls.Add(Me.ColMaxR)
        Me.grpColorMinMax.Controls.Add(Me.ColMinB)
        Me.grpColorMinMax.Controls.Add(Me.ColMinG)
        Me.grpColorMinMax.Controls.Add(Me.ColMinR)
        Me.grpColorMinMax.Controls.Add(Me.lblColMax)
        Me.grpColorMinMax.Controls.Add(Me.lblColMin)
        Me.grpColorMinMax.Location = New System.Drawing.Point(0, 244)
        Me.grpColorMinMax.Name = "grpColorMinMax"
        Me.grpColorMinMax.Size = New System.Drawing.Size(471, 70)
        Me.grpColorMinMax.TabIndex = 88
        '
        'lblColMinB
        '
        Me.lblColMinB.AutoSize = True
        Me.lblColMinB.Location = New System.Drawing.Point(350, 16)
        Me.lblColMinB.Name = "lblColMinB"
        Me.lblColMinB.Size = New System.Drawing.Size(14, 13)
        Me.lblColMinB.TabIndex = 91
        Me.lblColMinB.Text = "B"
        '
        'lblColMaxB
        '
        Me.lblColMaxB.AutoSize = True
        Me.lblColMaxB.Location = New System.Drawing.Point(350, 43)
        Me.lblColMaxB.Name = "lblColMaxB"
        Me.lblColMaxB.Size = New System.Drawing.Size(14, 13)
        Me.lblColMaxB.TabIndex = 90
        Me.lblColMaxB.Text = "B"
        '
        'lblColMinG
        '
        Me.lblColMinG.AutoSize = True
        Me.lblColMinG.Location = New System.Drawing.Point(224, 16)
        Me.lblColMinG.Name = "lblColMinG"
        Me.lblColMinG.Size = New System.Drawing.Size(15, 13)
        Me.lblColMinG.TabIndex = 89
        Me.lblColMinG.Text = "G"
        '
        'lblColMaxG
        '
        Me.lblColMaxG.AutoSize = True
        Me.lblColMaxG.Location = New System.Drawing.Point(224, 43)
        Me.lblColMaxG.Name = "lblColMaxG"
        Me.lblColMaxG.Size = New System.Drawing.Size(15, 13)
        Me.lblColMaxG.TabIndex = 88
        Me.lblColMaxG.Text = "G"
        '
        'lblColMinR
        '
        Me.lblColMinR.AutoSize = True
        Me.lblColMinR.Location = New System.Drawing.Point(93, 16)
        Me.lblColMinR.Name = "lblColMinR"
        Me.lblColMinR.Size = New System.Drawing.Size(15, 13)
        Me.lblColMinR.TabIndex = 87
        Me.lblColMinR.Text = "R"
        '
        'lblColMaxR
        '
        Me.lblColMaxR.AutoSize = True
        Me.lblColMaxR.Location = New System.Drawing.Point(93, 43)
        Me.lblColMaxR.Name = "lblColMaxR"
        Me.lblColMaxR.Size = New System.Drawing.Size(15, 13)
        Me.lblColMaxR.TabIndex = 86
        Me.lblColMaxR.Text = "R"
        '
        'ColMaxB
        '
        Me.ColMaxB.Location = New System.Drawing.Point(370, 40)
        Me.ColMaxB.Name = "ColMaxB"
        Me.ColMaxB.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxB.TabIndex = 85
        Me.ColMaxB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxB.Text = "1"
        '
        'ColMaxG
        '
        Me.ColMaxG.Location = New System.Drawing.Point(247, 40)
        Me.ColMaxG.Name = "ColMaxG"
        Me.ColMaxG.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxG.TabIndex = 84
        Me.ColMaxG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxG.Text = "1"
        '
        'ColMaxR
        '
        Me.ColMaxR.Location = New System.Drawing.Point(116, 40)
        Me.ColMaxR.Name = "ColMaxR"
        Me.ColMaxR.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxR.TabIndex = 83
        Me.ColMaxR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxR.Text = "1"
        '
        'ColMinB
        '
        Me.ColMinB.Location = New System.Drawing.Point(370, 13)
        Me.ColMinB.Name = "ColMinB"
        Me.ColMinB.Size = New System.Drawing.Size(58, 20)
        Me.ColMinB.TabIndex = 82
        Me.ColMinB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinB.Text = "0"
        '
        'ColMinG
        '
        Me.ColMinG.Location = New System.Drawing.Point(247, 13)
        Me.ColMinG.Name = "ColMinG"
        Me.ColMinG.Size = New System.Drawing.Size(58, 20)
        Me.ColMinG.TabIndex = 81
        Me.ColMinG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinG.Text = "0"
        '
        'ColMinR
        '
        Me.ColMinR.Location = New System.Drawing.Point(116, 13)
        Me.ColMinR.Name = "ColMinR"
        Me.ColMinR.Size = New System.Drawing.Size(58, 20)
        Me.ColMinR.TabIndex = 80
        Me.ColMinR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinR.Text = "0"
        '
        'lblColMax
        '
        Me.lblColMax.AutoSize = True
        Me.lblColMax.Location = New System.Drawing.Point(17, 43)
        Me.lblColMax.Name = "lblColMax"
        Me.lblColMax.Size = New System.Drawing.Size(54, 13)
        Me.lblColMax.TabIndex = 79
        Me.lblColMax.Text = "Color Max"
        '
        'lblColMin
        '
        Me.lblColMin.AutoSize = True
        Me.lblColMin.Location = New System.Drawing.Point(20, 16)
        Me.lblColMin.Name = "lblColMin"
        Me.lblColMin.Size = New System.Drawing.Size(51, 13)
        Me.lblColMin.TabIndex = 78
        Me.lblColMin.Text = "Color Min"
        '
        'grpFields
        '
        Me.grpFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grpFields.Controls.Add(Me.lblpt9)
        Me.grpFields.Controls.Add(Me.Inp9)
        Me.grpFields.Controls.Add(Me.lblpt8)
        Me.grpFields.Controls.Add(Me.Inp8)
        Me.grpFields.Controls.Add(Me.Inp7)
        Me.grpFields.Controls.Add(Me.lblpt7)
        Me.grpFields.Controls.Add(Me.lblpt6)
        Me.grpFields.Controls.Add(Me.lblpt5)
        Me.grpFields.Controls.Add(Me.lblpt2)
        Me.grpFields.Controls.Add(Me.lblpt4)
        Me.grpFields.Controls.Add(Me.Inp5)
        Me.grpFields.Controls.Add(Me.Inp4)
        Me.grpFields.Controls.Add(Me.Inp3)
        Me.grpFields.Controls.Add(Me.Inp6)
        Me.grpFields.Controls.Add(Me.Inp2)
        Me.grpFields.Controls.Add(Me.Inp1)
        Me.grpFields.Controls.Add(Me.lblpt3)
        Me.grpFields.Controls.Add(Me.lblpt1)
        Me.grpFields.Location = New System.Drawing.Point(0, 139)
        Me.grpFields.Name = "grpFields"
        Me.grpFields.Size = New System.Drawing.Size(471, 105)
        Me.grpFields.TabIndex = 87
        '
        'lblpt9
        '
        Me.lblpt9.Location = New System.Drawing.Point(230, 79)
        Me.lblpt9.Name = "lblpt9"
        Me.lblpt9.Size = New System.Drawing.Size(45, 13)
        Me.lblpt9.TabIndex = 101
        Me.lblpt9.Text = "Amp"
        Me.lblpt9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Inp9
        '
        Me.Inp9.Location = New System.Drawing.Point(284, 75)
        Me.Inp9.Name = "Inp9"
        Me.Inp9.Size = New System.Drawing.Size(50, 20)
        Me.Inp9.TabIndex = 100
        Me.Inp9.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp9.Text = "1"
        '
        'lblpt8
        '
        Me.lblpt8.Location = New System.Drawing.Point(118, 79)
        Me.lblpt8.Name = "lblpt8"
        Me.lblpt8.Size = New System.Drawing.Size(45, 13)
        Me.lblpt8.TabIndex = 99
        Me.lblpt8.Text = "RadiusB"
        Me.lblpt8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Inp8
        '
        Me.Inp8.Location = New System.Drawing.Point(172, 75)
        Me.Inp8.Name = "Inp8"
        Me.Inp8.Size = New System.Drawing.Size(50, 20)
        Me.Inp8.TabIndex = 98
        Me.Inp8.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp8.Text = "1"
        '
        'Inp7
        '
        Me.Inp7.AccessibleDescription = "NZ"
        Me.Inp7.Location = New System.Drawing.Point(61, 75)
        Me.Inp7.Name = "Inp7"
        Me.Inp7.Size = New System.Drawing.Size(50, 20)
        Me.Inp7.TabIndex = 97
        Me.Inp7.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp7.Text = "1"
        '
        'lblpt7
        '
        Me.lblpt7.Location = New System.Drawing.Point(6, 79)
        Me.lblpt7.Name = "lblpt7"
        Me.lblpt7.Size = New System.Drawing.Size(45, 13)
        Me.lblpt7.TabIndex = 96
        Me.lblpt7.Text = "RadiusA"
        Me.lblpt7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpt6
        '
        Me.lblpt6.Location = New System.Drawing.Point(342, 47)
        Me.lblpt6.Name = "lblpt6"
        Me.lblpt6.Size = New System.Drawing.Size(45, 13)
        Me.lblpt6.TabIndex = 95
        Me.lblpt6.Text = "SegmD"
        Me.lblpt6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpt5
        '
        Me.lblpt5.Location = New System.Drawing.Point(230, 47)
        Me.lblpt5.Name = "lblpt5"
        Me.lblpt5.Size = New System.Drawing.Size(45, 13)
        Me.lblpt5.TabIndex = 94
        Me.lblpt5.Text = "SegmC"
        Me.lblpt5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpt2
        '
        Me.lblpt2.Location = New System.Drawing.Point(118, 13)
        Me.lblpt2.Name = "lblpt2"
        Me.lblpt2.Size = New System.Drawing.Size(45, 13)
        Me.lblpt2.TabIndex = 93
        Me.lblpt2.Text = "Height"
        Me.lblpt2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpt4
        '
        Me.lblpt4.Location = New System.Drawing.Point(118, 47)
        Me.lblpt4.Name = "lblpt4"
        Me.lblpt4.Size = New System.Drawing.Size(45, 13)
        Me.lblpt4.TabIndex = 92
        Me.lblpt4.Text = "SegmB"
        Me.lblpt4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Inp5
        '
        Me.Inp5.AccessibleDescription = "NZ"
        Me.Inp5.Location = New System.Drawing.Point(284, 43)
        Me.Inp5.Name = "Inp5"
        Me.Inp5.Size = New System.Drawing.Size(50, 20)
        Me.Inp5.TabIndex = 91
        Me.Inp5.Tag = "^(\d+)$"
        Me.Inp5.Text = "1"
        '
        'Inp4
        '
        Me.Inp4.AccessibleDescription = "NZ"
        Me.Inp4.Location = New System.Drawing.Point(173, 44)
        Me.Inp4.Name = "Inp4"
        Me.Inp4.Size = New System.Drawing.Size(50, 20)
        Me.Inp4.TabIndex = 90
        Me.Inp4.Tag = "^(\d+)$"
        Me.Inp4.Text = "1"
        '
        'Inp3
        '
        Me.Inp3.AccessibleDescription = "NZ"
        Me.Inp3.Location = New System.Drawing.Point(61, 43)
        Me.Inp3.Name = "Inp3"
        Me.Inp3.Size = New System.Drawing.Size(50, 20)
        Me.Inp3.TabIndex = 89
        Me.Inp3.Tag = "^(\d+)$"
        Me.Inp3.Text = "1"
        '
        'Inp6
        '
        Me.Inp6.AccessibleDescription = "NZ"
        Me.Inp6.Location = New System.Drawing.Point(398, 43)
        Me.Inp6.Name = "Inp6"
        Me.Inp6.Size = New System.Drawing.Size(50, 20)
        Me.Inp6.TabIndex = 88
        Me.Inp6.Tag = "^(\d+)$"
        Me.Inp6.Text = "1"
        '
        'Inp2
        '
        Me.Inp2.AccessibleDescription = "NZ"
        Me.Inp2.Location = New System.Drawing.Point(172, 9)
        Me.Inp2.Name = "Inp2"
        Me.Inp2.Size = New System.Drawing.Size(50, 20)
        Me.Inp2.TabIndex = 87
        Me.Inp2.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp2.Text = "1"
        '
        'Inp1
        '
        Me.Inp1.AccessibleDescription = "NZ"
        Me.Inp1.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.Inp1.Location = New System.Drawing.Point(61, 9)
        Me.Inp1.Name = "Inp1"
        Me.Inp1.Size = New System.Drawing.Size(50, 20)
        Me.Inp1.TabIndex = 86
        Me.Inp1.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp1.Text = "1"
        '
        'lblpt3
        '
        Me.lblpt3.Location = New System.Drawing.Point(6, 47)
        Me.lblpt3.Name = "lblpt3"
        Me.lblpt3.Size = New System.Drawing.Size(45, 13)
        Me.lblpt3.TabIndex = 85
        Me.lblpt3.Text = "SegmA"
        Me.lblpt3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblpt1
        '
        Me.lblpt1.Location = New System.Drawing.Point(6, 13)
        Me.lblpt1.Name = "lblpt1"
        Me.lblpt1.Size = New System.Drawing.Size(45, 13)
        Me.lblpt1.TabIndex = 84
        Me.lblpt1.Text = "Width"
        Me.lblpt1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpMain
        '
        Me.grpMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpMain.Controls.Add(Me.lblShadow)
        Me.grpMain.Controls.Add(Me.lblAlpha)
        Me.grpMain.Controls.Add(Me.Shadow)
        Me.grpMain.Controls.Add(Me.Alpha)
        Me.grpMain.Controls.Add(Me.ObjName)
        Me.grpMain.Controls.Add(Me.lblObjName)
        Me.grpMain.Controls.Add(Me.lblOffZ)
        Me.grpMain.Controls.Add(Me.lblOffY)
        Me.grpMain.Controls.Add(Me.lblOffX)
        Me.grpMain.Controls.Add(Me.OffZ)
        Me.grpMain.Controls.Add(Me.OffY)
        Me.grpMain.Controls.Add(Me.OffX)
        Me.grpMain.Controls.Add(Me.lblOffset)
        Me.grpMain.Location = New System.Drawing.Point(0, 48)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(471, 90)
        Me.grpMain.TabIndex = 86
        '
        'lblShadow
        '
        Me.lblShadow.AutoSize = True
        Me.lblShadow.Location = New System.Drawing.Point(193, 63)
        Me.lblShadow.Name = "lblShadow"
        Me.lblShadow.Size = New System.Drawing.Size(46, 13)
        Me.lblShadow.TabIndex = 118
        Me.lblShadow.Text = "Shadow"
        '
        'lblAlpha
        '
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(74, 63)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(34, 13)
        Me.lblAlpha.TabIndex = 117
        Me.lblAlpha.Text = "Alpha"
        '
        'Shadow
        '
        Me.Shadow.BackColor = System.Drawing.Color.White
        Me.Shadow.Location = New System.Drawing.Point(247, 60)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.Size = New System.Drawing.Size(58, 20)
        Me.Shadow.TabIndex = 116
        Me.Shadow.Tag = "^((100)|([0-9][0-9])|([0-9]))$"
        Me.Shadow.Text = "0"
        '
        'Alpha
        '
        Me.Alpha.BackColor = System.Drawing.Color.White
        Me.Alpha.Location = New System.Drawing.Point(116, 60)
        Me.Alpha.Name = "Alpha"
        Me.Alpha.Size = New System.Drawing.Size(58, 20)
        Me.Alpha.TabIndex = 115
        Me.Alpha.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.Alpha.Text = "0"
        '
        'ObjName
        '
        Me.ObjName.AccessibleDescription = ""
        Me.ObjName.BackColor = System.Drawing.Color.White
        Me.ObjName.Location = New System.Drawing.Point(115, 9)
        Me.ObjName.Name = "ObjName"
        Me.ObjName.Size = New System.Drawing.Size(190, 20)
        Me.ObjName.TabIndex = 114
        Me.ObjName.Tag = "^[^/?*<>|]+$"
        '
        'lblObjName
        '
        Me.lblObjName.AutoSize = True
        Me.lblObjName.Location = New System.Drawing.Point(74, 12)
        Me.lblObjName.Name = "lblObjName"
        Me.lblObjName.Size = New System.Drawing.Size(35, 13)
        Me.lblObjName.TabIndex = 113
        Me.lblObjName.Text = "Name"
        '
        'lblOffZ
        '
        Me.lblOffZ.AutoSize = True
        Me.lblOffZ.Location = New System.Drawing.Point(350, 38)
        Me.lblOffZ.Name = "lblOffZ"
        Me.lblOffZ.Size = New System.Drawing.Size(14, 13)
        Me.lblOffZ.TabIndex = 112
        Me.lblOffZ.Text = "Z"
        '
        'lblOffY
        '
        Me.lblOffY.AutoSize = True
        Me.lblOffY.Location = New System.Drawing.Point(224, 41)
        Me.lblOffY.Name = "lblOffY"
        Me.lblOffY.Size = New System.Drawing.Size(14, 13)
        Me.lblOffY.TabIndex = 111
        Me.lblOffY.Text = "Y"
        '
        'lblOffX
        '
        Me.lblOffX.AutoSize = True
        Me.lblOffX.Location = New System.Drawing.Point(93, 41)
        Me.lblOffX.Name = "lblOffX"
        Me.lblOffX.Size = New System.Drawing.Size(14, 13)
        Me.lblOffX.TabIndex = 110
        Me.lblOffX.Text = "X"
        '
        'OffZ
        '
        Me.OffZ.BackColor = System.Drawing.Color.White
        Me.OffZ.Location = New System.Drawing.Point(370, 35)
        Me.OffZ.Name = "OffZ"
        Me.OffZ.Size = New System.Drawing.Size(58, 20)
        Me.OffZ.TabIndex = 109
        Me.OffZ.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffZ.Text = "0"
        '
        'OffY
        '
        Me.OffY.BackColor = System.Drawing.Color.White
        Me.OffY.Location = New System.Drawing.Point(247, 35)
        Me.OffY.Name = "OffY"
        Me.OffY.Size = New System.Drawing.Size(58, 20)
        Me.OffY.TabIndex = 108
        Me.OffY.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffY.Text = "0"
        '
        'OffX
        '
        Me.OffX.BackColor = System.Drawing.Color.White
        Me.OffX.Location = New System.Drawing.Point(116, 35)
        Me.OffX.Name = "OffX"
        Me.OffX.Size = New System.Drawing.Size(58, 20)
        Me.OffX.TabIndex = 107
        Me.OffX.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
        Me.OffX.Text = "0"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(52, 41)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(35, 13)
        Me.lblOffset.TabIndex = 106
        Me.lblOffset.Text = "Offset"
        '
        'TopPic
        '
        Me.TopPic.BackColor = System.Drawing.Color.Black
        Me.TopPic.Location = New System.Drawing.Point(370, 471)
        Me.TopPic.Margin = New System.Windows.Forms.Padding(0)
        Me.TopPic.Name = "TopPic"
        Me.TopPic.Size = New System.Drawing.Size(71, 38)
        Me.TopPic.TabIndex = 85
        Me.TopPic.TabStop = False
        Me.TopPic.Visible = False
        '
        'grpHeader
        '
        Me.grpHeader.BackColor = System.Drawing.Color.White
        Me.grpHeader.Controls.Add(Me.valSelObj)
        Me.grpHeader.Controls.Add(Me.lblTitle)
        Me.grpHeader.Location = New System.Drawing.Point(0, 0)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Size = New System.Drawing.Size(471, 50)
        Me.grpHeader.TabIndex = 84
        '
        'valSelObj
        '
        Me.valSelObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSelObj.ForeColor = System.Drawing.Color.Maroon
        Me.valSelObj.Location = New System.Drawing.Point(215, 13)
        Me.valSelObj.Name = "valSelObj"
        Me.valSelObj.Size = New System.Drawing.Size(233, 25)
        Me.valSelObj.TabIndex = 3
        Me.valSelObj.Text = "Sphere"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblTitle.Location = New System.Drawing.Point(16, 13)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(187, 20)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Object Tool Generator"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Quick Help"
        '
        'frmObjGen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 518)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmObjGen"
        Me.Text = "VOBJ Object Generator Tool"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SelObj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.grpColorSchema.ResumeLayout(False)
        Me.grpColorSchema.PerformLayout()
        Me.grpColorBase.ResumeLayout(False)
        Me.grpColorBase.PerformLayout()
        Me.grpColorMinMax.ResumeLayout(False)
        Me.grpColorMinMax.PerformLayout()
        Me.grpFields.ResumeLayout(False)
        Me.grpFields.PerformLayout()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        CType(Me.TopPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SelObj As System.Windows.Forms.DataGridView
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextVal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpHeader As System.Windows.Forms.Panel
    Friend WithEvents valSelObj As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents grpMain As System.Windows.Forms.Panel
    Friend WithEvents lblShadow As System.Windows.Forms.Label
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents Shadow As System.Windows.Forms.TextBox
    Friend WithEvents Alpha As System.Windows.Forms.TextBox
    Friend WithEvents ObjName As System.Windows.Forms.TextBox
    Friend WithEvents lblObjName As System.Windows.Forms.Label
    Friend WithEvents lblOffZ As System.Windows.Forms.Label
    Friend WithEvents lblOffY As System.Windows.Forms.Label
    Friend WithEvents lblOffX As System.Windows.Forms.Label
    Friend WithEvents OffZ As System.Windows.Forms.TextBox
    Friend WithEvents OffY As System.Windows.Forms.TextBox
    Friend WithEvents OffX As System.Windows.Forms.TextBox
    Friend WithEvents lblOffset As System.Windows.Forms.Label
    Friend WithEvents TopPic As System.Windows.Forms.PictureBox
    Friend WithEvents grpColorMinMax As System.Windows.Forms.Panel
    Friend WithEvents lblColMinB As System.Windows.Forms.Label
    Friend WithEvents lblColMaxB As System.Windows.Forms.Label
    Friend WithEvents lblColMinG As System.Windows.Forms.Label
    Friend WithEvents lblColMaxG As System.Windows.Forms.Label
    Friend WithEvents lblColMinR As System.Windows.Forms.Label
    Friend WithEvents lblColMaxR As System.Windows.Forms.Label
    Friend WithEvents ColMaxB As System.Windows.Forms.TextBox
    Friend WithEvents ColMaxG As System.Windows.Forms.TextBox
    Friend WithEvents ColMaxR As System.Windows.Forms.TextBox
    Friend WithEvents ColMinB As System.Windows.Forms.TextBox
    Friend WithEvents ColMinG As System.Windows.Forms.TextBox
    Friend WithEvents ColMinR As System.Windows.Forms.TextBox
    Friend WithEvents lblColMax As System.Windows.Forms.Label
    Friend WithEvents lblColMin As System.Windows.Forms.Label
    Friend WithEvents grpFields As System.Windows.Forms.Panel
    Friend WithEvents lblpt9 As System.Windows.Forms.Label
    Friend WithEvents Inp9 As System.Windows.Forms.TextBox
    Friend WithEvents lblpt8 As System.Windows.Forms.Label
    Friend WithEvents Inp8 As System.Windows.Forms.TextBox
    Friend WithEvents Inp7 As System.Windows.Forms.TextBox
    Friend WithEvents lblpt7 As System.Windows.Forms.Label
    Friend WithEvents lblpt6 As System.Windows.Forms.Label
    Friend WithEvents lblpt5 As System.Windows.Forms.Label
    Friend WithEvents lblpt2 As System.Windows.Forms.Label
    Friend WithEvents lblpt4 As System.Windows.Forms.Label
    Friend WithEvents Inp5 As System.Windows.Forms.TextBox
    Friend WithEvents Inp4 As System.Windows.Forms.TextBox
    Friend WithEvents Inp3 As System.Windows.Forms.TextBox
    Friend WithEvents Inp6 As System.Windows.Forms.TextBox
    Friend WithEvents Inp2 As System.Windows.Forms.TextBox
    Friend WithEvents Inp1 As System.Windows.Forms.TextBox
    Friend WithEvents lblpt3 As System.Windows.Forms.Label
    Friend WithEvents lblpt1 As System.Windows.Forms.Label
    Friend WithEvents grpColorBase As System.Windows.Forms.Panel
    Friend WithEvents lblColBaseB As System.Windows.Forms.Label
    Friend WithEvents lblColBaseG As System.Windows.Forms.Label
    Friend WithEvents lblColBaseR As System.Windows.Forms.Label
    Friend WithEvents ColBaseB As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseG As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseR As System.Windows.Forms.TextBox
    Friend WithEvents lblColBase As System.Windows.Forms.Label
    Friend WithEvents grpColorSchema As System.Windows.Forms.Panel
    Friend WithEvents ColorSchema4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblColorSchema As System.Windows.Forms.Label
    Friend WithEvents ColorSchema3 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchema2 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchema1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpOutput As System.Windows.Forms.Panel
    Friend WithEvents DialogOut As System.Windows.Forms.Button
    Friend WithEvents lblOutputVOBJ As System.Windows.Forms.Label
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents Out As System.Windows.Forms.TextBox
    Friend WithEvents grpFiller1 As System.Windows.Forms.Panel
End Class
End Namespace
