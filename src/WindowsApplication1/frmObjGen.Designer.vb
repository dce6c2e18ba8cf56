Namespace WindowsApplication1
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
        Me.SelObj = New System.Windows.Forms.DataGridView()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TextVal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TopPic = New System.Windows.Forms.PictureBox()
        Me.grpHeader = New System.Windows.Forms.GroupBox()
        Me.valSelObj = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.grpColorSchema = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ColorSchema4 = New System.Windows.Forms.RadioButton()
        Me.ColorSchema3 = New System.Windows.Forms.RadioButton()
        Me.ColorSchema2 = New System.Windows.Forms.RadioButton()
        Me.ColorSchema1 = New System.Windows.Forms.RadioButton()
        Me.lblColorSchema = New System.Windows.Forms.Label()
        Me.grpColorBase = New System.Windows.Forms.GroupBox()
        Me.lblColBaseB = New System.Windows.Forms.Label()
        Me.lblColBaseG = New System.Windows.Forms.Label()
        Me.lblColBaseR = New System.Windows.Forms.Label()
        Me.ColBaseB = New System.Windows.Forms.TextBox()
        Me.ColBaseG = New System.Windows.Forms.TextBox()
        Me.ColBaseR = New System.Windows.Forms.TextBox()
        Me.lblColBase = New System.Windows.Forms.Label()
        Me.grpColorMinMax = New System.Windows.Forms.GroupBox()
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
        Me.grpFields = New System.Windows.Forms.GroupBox()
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
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.DialogOut = New System.Windows.Forms.Button()
        Me.lblOutputVOBJ = New System.Windows.Forms.Label()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.Out = New System.Windows.Forms.TextBox()
        Me.grpMain = New System.Windows.Forms.GroupBox()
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
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SelObj, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHeader.SuspendLayout()
        Me.grpColorSchema.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.grpColorBase.SuspendLayout()
        Me.grpColorMinMax.SuspendLayout()
        Me.grpFields.SuspendLayout()
        Me.grpOutput.SuspendLayout()
        Me.grpMain.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.SelObj)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TopPic)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpHeader)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorSchema)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorBase)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpColorMinMax)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpFields)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpOutput)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpMain)
        Me.SplitContainer1.Size = New System.Drawing.Size(556, 479)
        Me.SplitContainer1.SplitterDistance = 96
        Me.SplitContainer1.TabIndex = 0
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
        Me.SelObj.Dock = System.Windows.Forms.DockStyle.Fill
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
        Me.SelObj.Size = New System.Drawing.Size(96, 479)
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
        'TopPic
        '
        Me.TopPic.BackColor = System.Drawing.Color.Black
        Me.TopPic.Location = New System.Drawing.Point(352, 432)
        Me.TopPic.Margin = New System.Windows.Forms.Padding(0)
        Me.TopPic.Name = "TopPic"
        Me.TopPic.Size = New System.Drawing.Size(71, 38)
        Me.TopPic.TabIndex = 83
        Me.TopPic.TabStop = False
        Me.TopPic.Visible = False
        '
        'grpHeader
        '
        Me.grpHeader.BackColor = System.Drawing.Color.White
        Me.grpHeader.Controls.Add(Me.valSelObj)
        Me.grpHeader.Controls.Add(Me.lblTitle)
        Me.grpHeader.Location = New System.Drawing.Point(-1, -5)
        Me.grpHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.grpHeader.Name = "grpHeader"
        Me.grpHeader.Padding = New System.Windows.Forms.Padding(0)
        Me.grpHeader.Size = New System.Drawing.Size(460, 48)
        Me.grpHeader.TabIndex = 82
        Me.grpHeader.TabStop = False
        '
        'valSelObj
        '
        Me.valSelObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valSelObj.ForeColor = System.Drawing.Color.Maroon
        Me.valSelObj.Location = New System.Drawing.Point(202, 12)
        Me.valSelObj.Name = "valSelObj"
        Me.valSelObj.Size = New System.Drawing.Size(247, 25)
        Me.valSelObj.TabIndex = 1
        Me.valSelObj.Text = "Sphere"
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
        'grpColorSchema
        '
        Me.grpColorSchema.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpColorSchema.Controls.Add(Me.GroupBox10)
        Me.grpColorSchema.Controls.Add(Me.lblColorSchema)
        Me.grpColorSchema.Location = New System.Drawing.Point(0, 352)
        Me.grpColorSchema.Margin = New System.Windows.Forms.Padding(0)
        Me.grpColorSchema.Name = "grpColorSchema"
        Me.grpColorSchema.Padding = New System.Windows.Forms.Padding(0)
        Me.grpColorSchema.Size = New System.Drawing.Size(460, 40)
        Me.grpColorSchema.TabIndex = 81
        Me.grpColorSchema.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ColorSchema4)
        Me.GroupBox10.Controls.Add(Me.ColorSchema3)
        Me.GroupBox10.Controls.Add(Me.ColorSchema2)
        Me.GroupBox10.Controls.Add(Me.ColorSchema1)
        Me.GroupBox10.Location = New System.Drawing.Point(109, 1)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(247, 43)
        Me.GroupBox10.TabIndex = 102
        Me.GroupBox10.TabStop = False
        '
        'ColorSchema4
        '
        Me.ColorSchema4.AccessibleDescription = ""
        Me.ColorSchema4.AccessibleName = ""
        Me.ColorSchema4.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema4.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema4.AutoSize = True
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
        Me.ColorSchema4.Location = New System.Drawing.Point(154, 3)
        Me.ColorSchema4.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema4.Name = "ColorSchema4"
        Me.ColorSchema4.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema4.Size = New System.Drawing.Size(37, 31)
        Me.ColorSchema4.TabIndex = 50
        Me.ColorSchema4.Tag = ""
        Me.ColorSchema4.Text = "04"
        Me.ColorSchema4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema4.UseVisualStyleBackColor = False
        '
        'ColorSchema3
        '
        Me.ColorSchema3.AccessibleDescription = ""
        Me.ColorSchema3.AccessibleName = ""
        Me.ColorSchema3.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
        Me.ColorSchema3.Appearance = System.Windows.Forms.Appearance.Button
        Me.ColorSchema3.AutoSize = True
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
        Me.ColorSchema3.Location = New System.Drawing.Point(102, 3)
        Me.ColorSchema3.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema3.Name = "ColorSchema3"
        Me.ColorSchema3.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema3.Size = New System.Drawing.Size(37, 31)
        Me.ColorSchema3.TabIndex = 49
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
        Me.ColorSchema2.AutoSize = True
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
        Me.ColorSchema2.Location = New System.Drawing.Point(50, 3)
        Me.ColorSchema2.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema2.Name = "ColorSchema2"
        Me.ColorSchema2.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema2.Size = New System.Drawing.Size(37, 31)
        Me.ColorSchema2.TabIndex = 48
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
        Me.ColorSchema1.AutoSize = True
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
        Me.ColorSchema1.Location = New System.Drawing.Point(1, 3)
        Me.ColorSchema1.Margin = New System.Windows.Forms.Padding(1)
        Me.ColorSchema1.Name = "ColorSchema1"
        Me.ColorSchema1.Padding = New System.Windows.Forms.Padding(1)
        Me.ColorSchema1.Size = New System.Drawing.Size(37, 31)
        Me.ColorSchema1.TabIndex = 47
        Me.ColorSchema1.Tag = ""
        Me.ColorSchema1.Text = "01"
        Me.ColorSchema1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ColorSchema1.UseVisualStyleBackColor = False
        '
        'lblColorSchema
        '
        Me.lblColorSchema.AutoSize = True
        Me.lblColorSchema.Location = New System.Drawing.Point(30, 13)
        Me.lblColorSchema.Name = "lblColorSchema"
        Me.lblColorSchema.Size = New System.Drawing.Size(73, 13)
        Me.lblColorSchema.TabIndex = 72
        Me.lblColorSchema.Text = "Color Schema"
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
        Me.grpColorBase.Location = New System.Drawing.Point(0, 304)
        Me.grpColorBase.Margin = New System.Windows.Forms.Padding(0)
        Me.grpColorBase.Name = "grpColorBase"
        Me.grpColorBase.Padding = New System.Windows.Forms.Padding(0)
        Me.grpColorBase.Size = New System.Drawing.Size(460, 48)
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
        Me.ColBaseB.Text = "0"
        '
        'ColBaseG
        '
        Me.ColBaseG.Location = New System.Drawing.Point(247, 13)
        Me.ColBaseG.Name = "ColBaseG"
        Me.ColBaseG.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseG.TabIndex = 66
        Me.ColBaseG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseG.Text = "0"
        '
        'ColBaseR
        '
        Me.ColBaseR.Location = New System.Drawing.Point(126, 13)
        Me.ColBaseR.Name = "ColBaseR"
        Me.ColBaseR.Size = New System.Drawing.Size(58, 20)
        Me.ColBaseR.TabIndex = 65
        Me.ColBaseR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColBaseR.Text = "0"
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
        Me.grpColorMinMax.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpColorMinMax.Location = New System.Drawing.Point(0, 234)
        Me.grpColorMinMax.Margin = New System.Windows.Forms.Padding(0)
        Me.grpColorMinMax.Name = "grpColorMinMax"
        Me.grpColorMinMax.Padding = New System.Windows.Forms.Padding(0)
        Me.grpColorMinMax.Size = New System.Drawing.Size(460, 70)
        Me.grpColorMinMax.TabIndex = 79
        Me.grpColorMinMax.TabStop = False
        '
        'lblColMinB
        '
        Me.lblColMinB.AutoSize = True
        Me.lblColMinB.Location = New System.Drawing.Point(342, 12)
        Me.lblColMinB.Name = "lblColMinB"
        Me.lblColMinB.Size = New System.Drawing.Size(14, 13)
        Me.lblColMinB.TabIndex = 77
        Me.lblColMinB.Text = "B"
        '
        'lblColMaxB
        '
        Me.lblColMaxB.AutoSize = True
        Me.lblColMaxB.Location = New System.Drawing.Point(342, 40)
        Me.lblColMaxB.Name = "lblColMaxB"
        Me.lblColMaxB.Size = New System.Drawing.Size(14, 13)
        Me.lblColMaxB.TabIndex = 76
        Me.lblColMaxB.Text = "B"
        '
        'lblColMinG
        '
        Me.lblColMinG.AutoSize = True
        Me.lblColMinG.Location = New System.Drawing.Point(224, 12)
        Me.lblColMinG.Name = "lblColMinG"
        Me.lblColMinG.Size = New System.Drawing.Size(15, 13)
        Me.lblColMinG.TabIndex = 75
        Me.lblColMinG.Text = "G"
        '
        'lblColMaxG
        '
        Me.lblColMaxG.AutoSize = True
        Me.lblColMaxG.Location = New System.Drawing.Point(224, 40)
        Me.lblColMaxG.Name = "lblColMaxG"
        Me.lblColMaxG.Size = New System.Drawing.Size(15, 13)
        Me.lblColMaxG.TabIndex = 74
        Me.lblColMaxG.Text = "G"
        '
        'lblColMinR
        '
        Me.lblColMinR.AutoSize = True
        Me.lblColMinR.Location = New System.Drawing.Point(103, 12)
        Me.lblColMinR.Name = "lblColMinR"
        Me.lblColMinR.Size = New System.Drawing.Size(15, 13)
        Me.lblColMinR.TabIndex = 73
        Me.lblColMinR.Text = "R"
        '
        'lblColMaxR
        '
        Me.lblColMaxR.AutoSize = True
        Me.lblColMaxR.Location = New System.Drawing.Point(103, 40)
        Me.lblColMaxR.Name = "lblColMaxR"
        Me.lblColMaxR.Size = New System.Drawing.Size(15, 13)
        Me.lblColMaxR.TabIndex = 72
        Me.lblColMaxR.Text = "R"
        '
        'ColMaxB
        '
        Me.ColMaxB.Location = New System.Drawing.Point(365, 39)
        Me.ColMaxB.Name = "ColMaxB"
        Me.ColMaxB.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxB.TabIndex = 70
        Me.ColMaxB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxB.Text = "1"
        '
        'ColMaxG
        '
        Me.ColMaxG.Location = New System.Drawing.Point(247, 39)
        Me.ColMaxG.Name = "ColMaxG"
        Me.ColMaxG.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxG.TabIndex = 69
        Me.ColMaxG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxG.Text = "1"
        '
        'ColMaxR
        '
        Me.ColMaxR.Location = New System.Drawing.Point(126, 39)
        Me.ColMaxR.Name = "ColMaxR"
        Me.ColMaxR.Size = New System.Drawing.Size(58, 20)
        Me.ColMaxR.TabIndex = 68
        Me.ColMaxR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMaxR.Text = "1"
        '
        'ColMinB
        '
        Me.ColMinB.Location = New System.Drawing.Point(365, 13)
        Me.ColMinB.Name = "ColMinB"
        Me.ColMinB.Size = New System.Drawing.Size(58, 20)
        Me.ColMinB.TabIndex = 67
        Me.ColMinB.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinB.Text = "0"
        '
        'ColMinG
        '
        Me.ColMinG.Location = New System.Drawing.Point(247, 13)
        Me.ColMinG.Name = "ColMinG"
        Me.ColMinG.Size = New System.Drawing.Size(58, 20)
        Me.ColMinG.TabIndex = 66
        Me.ColMinG.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinG.Text = "0"
        '
        'ColMinR
        '
        Me.ColMinR.Location = New System.Drawing.Point(126, 13)
        Me.ColMinR.Name = "ColMinR"
        Me.ColMinR.Size = New System.Drawing.Size(58, 20)
        Me.ColMinR.TabIndex = 65
        Me.ColMinR.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.ColMinR.Text = "0"
        '
        'lblColMax
        '
        Me.lblColMax.AutoSize = True
        Me.lblColMax.Location = New System.Drawing.Point(32, 41)
        Me.lblColMax.Name = "lblColMax"
        Me.lblColMax.Size = New System.Drawing.Size(54, 13)
        Me.lblColMax.TabIndex = 64
        Me.lblColMax.Text = "Color Max"
        '
        'lblColMin
        '
        Me.lblColMin.AutoSize = True
        Me.lblColMin.Location = New System.Drawing.Point(35, 13)
        Me.lblColMin.Name = "lblColMin"
        Me.lblColMin.Size = New System.Drawing.Size(51, 13)
        Me.lblColMin.TabIndex = 63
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
        Me.grpFields.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpFields.Location = New System.Drawing.Point(-1, 129)
        Me.grpFields.Margin = New System.Windows.Forms.Padding(0)
        Me.grpFields.Name = "grpFields"
        Me.grpFields.Padding = New System.Windows.Forms.Padding(0)
        Me.grpFields.Size = New System.Drawing.Size(460, 105)
        Me.grpFields.TabIndex = 78
        Me.grpFields.TabStop = False
        '
        'lblpt9
        '
        Me.lblpt9.AutoSize = True
        Me.lblpt9.Location = New System.Drawing.Point(240, 78)
        Me.lblpt9.Name = "lblpt9"
        Me.lblpt9.Size = New System.Drawing.Size(28, 13)
        Me.lblpt9.TabIndex = 83
        Me.lblpt9.Text = "Amp"
        '
        'Inp9
        '
        Me.Inp9.Location = New System.Drawing.Point(274, 74)
        Me.Inp9.Name = "Inp9"
        Me.Inp9.Size = New System.Drawing.Size(58, 20)
        Me.Inp9.TabIndex = 82
        Me.Inp9.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp9.Text = "1"
        '
        'lblpt8
        '
        Me.lblpt8.AutoSize = True
        Me.lblpt8.Location = New System.Drawing.Point(117, 78)
        Me.lblpt8.Name = "lblpt8"
        Me.lblpt8.Size = New System.Drawing.Size(47, 13)
        Me.lblpt8.TabIndex = 81
        Me.lblpt8.Text = "RadiusB"
        '
        'Inp8
        '
        Me.Inp8.Location = New System.Drawing.Point(167, 74)
        Me.Inp8.Name = "Inp8"
        Me.Inp8.Size = New System.Drawing.Size(58, 20)
        Me.Inp8.TabIndex = 80
        Me.Inp8.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp8.Text = "1"
        '
        'Inp7
        '
        Me.Inp7.AccessibleDescription = "NZ"
        Me.Inp7.Location = New System.Drawing.Point(59, 74)
        Me.Inp7.Name = "Inp7"
        Me.Inp7.Size = New System.Drawing.Size(58, 20)
        Me.Inp7.TabIndex = 79
        Me.Inp7.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp7.Text = "1"
        '
        'lblpt7
        '
        Me.lblpt7.AutoSize = True
        Me.lblpt7.Location = New System.Drawing.Point(6, 78)
        Me.lblpt7.Name = "lblpt7"
        Me.lblpt7.Size = New System.Drawing.Size(47, 13)
        Me.lblpt7.TabIndex = 78
        Me.lblpt7.Text = "RadiusA"
        '
        'lblpt6
        '
        Me.lblpt6.AutoSize = True
        Me.lblpt6.Location = New System.Drawing.Point(338, 46)
        Me.lblpt6.Name = "lblpt6"
        Me.lblpt6.Size = New System.Drawing.Size(42, 13)
        Me.lblpt6.TabIndex = 77
        Me.lblpt6.Text = "SegmD"
        '
        'lblpt5
        '
        Me.lblpt5.AutoSize = True
        Me.lblpt5.Location = New System.Drawing.Point(231, 46)
        Me.lblpt5.Name = "lblpt5"
        Me.lblpt5.Size = New System.Drawing.Size(41, 13)
        Me.lblpt5.TabIndex = 76
        Me.lblpt5.Text = "SegmC"
        '
        'lblpt2
        '
        Me.lblpt2.AutoSize = True
        Me.lblpt2.Location = New System.Drawing.Point(123, 12)
        Me.lblpt2.Name = "lblpt2"
        Me.lblpt2.Size = New System.Drawing.Size(38, 13)
        Me.lblpt2.TabIndex = 75
        Me.lblpt2.Text = "Height"
        '
        'lblpt4
        '
        Me.lblpt4.AutoSize = True
        Me.lblpt4.Location = New System.Drawing.Point(123, 46)
        Me.lblpt4.Name = "lblpt4"
        Me.lblpt4.Size = New System.Drawing.Size(41, 13)
        Me.lblpt4.TabIndex = 74
        Me.lblpt4.Text = "SegmB"
        '
        'Inp5
        '
        Me.Inp5.AccessibleDescription = "NZ"
        Me.Inp5.Location = New System.Drawing.Point(274, 42)
        Me.Inp5.Name = "Inp5"
        Me.Inp5.Size = New System.Drawing.Size(58, 20)
        Me.Inp5.TabIndex = 70
        Me.Inp5.Tag = "^(\d+)$"
        Me.Inp5.Text = "1"
        '
        'Inp4
        '
        Me.Inp4.AccessibleDescription = "NZ"
        Me.Inp4.Location = New System.Drawing.Point(167, 42)
        Me.Inp4.Name = "Inp4"
        Me.Inp4.Size = New System.Drawing.Size(58, 20)
        Me.Inp4.TabIndex = 69
        Me.Inp4.Tag = "^(\d+)$"
        Me.Inp4.Text = "1"
        '
        'Inp3
        '
        Me.Inp3.AccessibleDescription = "NZ"
        Me.Inp3.Location = New System.Drawing.Point(59, 42)
        Me.Inp3.Name = "Inp3"
        Me.Inp3.Size = New System.Drawing.Size(58, 20)
        Me.Inp3.TabIndex = 68
        Me.Inp3.Tag = "^(\d+)$"
        Me.Inp3.Text = "1"
        '
        'Inp6
        '
        Me.Inp6.AccessibleDescription = "NZ"
        Me.Inp6.Location = New System.Drawing.Point(386, 42)
        Me.Inp6.Name = "Inp6"
        Me.Inp6.Size = New System.Drawing.Size(58, 20)
        Me.Inp6.TabIndex = 67
        Me.Inp6.Tag = "^(\d+)$"
        Me.Inp6.Text = "1"
        '
        'Inp2
        '
        Me.Inp2.AccessibleDescription = "NZ"
        Me.Inp2.Location = New System.Drawing.Point(167, 8)
        Me.Inp2.Name = "Inp2"
        Me.Inp2.Size = New System.Drawing.Size(58, 20)
        Me.Inp2.TabIndex = 66
        Me.Inp2.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp2.Text = "1"
        '
        'Inp1
        '
        Me.Inp1.AccessibleDescription = "NZ"
        Me.Inp1.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.Inp1.Location = New System.Drawing.Point(59, 8)
        Me.Inp1.Name = "Inp1"
        Me.Inp1.Size = New System.Drawing.Size(58, 20)
        Me.Inp1.TabIndex = 65
        Me.Inp1.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
        Me.Inp1.Text = "1"
        '
        'lblpt3
        '
        Me.lblpt3.AutoSize = True
        Me.lblpt3.Location = New System.Drawing.Point(12, 46)
        Me.lblpt3.Name = "lblpt3"
        Me.lblpt3.Size = New System.Drawing.Size(41, 13)
        Me.lblpt3.TabIndex = 64
        Me.lblpt3.Text = "SegmA"
        '
        'lblpt1
        '
        Me.lblpt1.AutoSize = True
        Me.lblpt1.Location = New System.Drawing.Point(18, 12)
        Me.lblpt1.Name = "lblpt1"
        Me.lblpt1.Size = New System.Drawing.Size(35, 13)
        Me.lblpt1.TabIndex = 63
        Me.lblpt1.Text = "Width"
        '
        'grpOutput
        '
        Me.grpOutput.BackColor = System.Drawing.Color.Lime
        Me.grpOutput.Controls.Add(Me.DialogOut)
        Me.grpOutput.Controls.Add(Me.lblOutputVOBJ)
        Me.grpOutput.Controls.Add(Me.lblOutput)
        Me.grpOutput.Controls.Add(Me.Out)
        Me.grpOutput.Location = New System.Drawing.Point(0, 392)
        Me.grpOutput.Margin = New System.Windows.Forms.Padding(0)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Padding = New System.Windows.Forms.Padding(0)
        Me.grpOutput.Size = New System.Drawing.Size(460, 49)
        Me.grpOutput.TabIndex = 77
        Me.grpOutput.TabStop = False
        '
        'DialogOut
        '
        Me.DialogOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DialogOut.Location = New System.Drawing.Point(354, 13)
        Me.DialogOut.Name = "DialogOut"
        Me.DialogOut.Size = New System.Drawing.Size(22, 21)
        Me.DialogOut.TabIndex = 49
        Me.DialogOut.Text = ">"
        Me.DialogOut.UseVisualStyleBackColor = True
        '
        'lblOutputVOBJ
        '
        Me.lblOutputVOBJ.AutoSize = True
        Me.lblOutputVOBJ.Location = New System.Drawing.Point(109, 16)
        Me.lblOutputVOBJ.Name = "lblOutputVOBJ"
        Me.lblOutputVOBJ.Size = New System.Drawing.Size(34, 13)
        Me.lblOutputVOBJ.TabIndex = 48
        Me.lblOutputVOBJ.Text = "VOBJ"
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = True
        Me.lblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOutput.Location = New System.Drawing.Point(21, 13)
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
        Me.Out.Location = New System.Drawing.Point(149, 13)
        Me.Out.Name = "Out"
        Me.Out.Size = New System.Drawing.Size(199, 20)
        Me.Out.TabIndex = 46
        Me.Out.Tag = "^[^/?*<>|]+$"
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
        Me.grpMain.Location = New System.Drawing.Point(-1, 41)
        Me.grpMain.Margin = New System.Windows.Forms.Padding(0)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Padding = New System.Windows.Forms.Padding(0)
        Me.grpMain.Size = New System.Drawing.Size(460, 88)
        Me.grpMain.TabIndex = 76
        Me.grpMain.TabStop = False
        '
        'lblShadow
        '
        Me.lblShadow.AutoSize = True
        Me.lblShadow.Location = New System.Drawing.Point(203, 66)
        Me.lblShadow.Name = "lblShadow"
        Me.lblShadow.Size = New System.Drawing.Size(46, 13)
        Me.lblShadow.TabIndex = 105
        Me.lblShadow.Text = "Shadow"
        '
        'lblAlpha
        '
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(84, 66)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(34, 13)
        Me.lblAlpha.TabIndex = 104
        Me.lblAlpha.Text = "Alpha"
        '
        'Shadow
        '
        Me.Shadow.BackColor = System.Drawing.Color.White
        Me.Shadow.Location = New System.Drawing.Point(257, 63)
        Me.Shadow.Name = "Shadow"
        Me.Shadow.Size = New System.Drawing.Size(58, 20)
        Me.Shadow.TabIndex = 103
        Me.Shadow.Tag = "^((100)|([0-9][0-9])|([0-9]))$"
        Me.Shadow.Text = "0"
        '
        'Alpha
        '
        Me.Alpha.BackColor = System.Drawing.Color.White
        Me.Alpha.Location = New System.Drawing.Point(126, 63)
        Me.Alpha.Name = "Alpha"
        Me.Alpha.Size = New System.Drawing.Size(58, 20)
        Me.Alpha.TabIndex = 102
        Me.Alpha.Tag = "^((2[5][0-5])|(2[0-4][0-9])|(1[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
        Me.Alpha.Text = "0"
        '
        'ObjName
        '
        Me.ObjName.AccessibleDescription = ""
        Me.ObjName.BackColor = System.Drawing.Color.White
        Me.ObjName.Location = New System.Drawing.Point(125, 11)
        Me.ObjName.Name = "ObjName"
        Me.ObjName.Size = New System.Drawing.Size(190, 20)
        Me.ObjName.TabIndex = 101
        Me.ObjName.Tag = "^[^/?*<>|]+$"
        '
        'lblObjName
        '
        Me.lblObjName.AutoSize = True
        Me.lblObjName.Location = New System.Drawing.Point(84, 14)
        Me.lblObjName.Name = "lblObjName"
        Me.lblObjName.Size = New System.Drawing.Size(35, 13)
        Me.lblObjName.TabIndex = 100
        Me.lblObjName.Text = "Name"
        '
        'lblOffZ
        '
        Me.lblOffZ.AutoSize = True
        Me.lblOffZ.Location = New System.Drawing.Point(336, 40)
        Me.lblOffZ.Name = "lblOffZ"
        Me.lblOffZ.Size = New System.Drawing.Size(14, 13)
        Me.lblOffZ.TabIndex = 99
        Me.lblOffZ.Text = "Z"
        '
        'lblOffY
        '
        Me.lblOffY.AutoSize = True
        Me.lblOffY.Location = New System.Drawing.Point(234, 43)
        Me.lblOffY.Name = "lblOffY"
        Me.lblOffY.Size = New System.Drawing.Size(14, 13)
        Me.lblOffY.TabIndex = 94
        Me.lblOffY.Text = "Y"
        '
        'lblOffX
        '
        Me.lblOffX.AutoSize = True
        Me.lblOffX.Location = New System.Drawing.Point(103, 43)
        Me.lblOffX.Name = "lblOffX"
        Me.lblOffX.Size = New System.Drawing.Size(14, 13)
        Me.lblOffX.TabIndex = 89
        Me.lblOffX.Text = "X"
        '
        'OffZ
        '
        Me.OffZ.BackColor = System.Drawing.Color.White
        Me.OffZ.Location = New System.Drawing.Point(359, 37)
        Me.OffZ.Name = "OffZ"
        Me.OffZ.Size = New System.Drawing.Size(58, 20)
        Me.OffZ.TabIndex = 79
        Me.OffZ.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffZ.Text = "0"
        '
        'OffY
        '
        Me.OffY.BackColor = System.Drawing.Color.White
        Me.OffY.Location = New System.Drawing.Point(257, 37)
        Me.OffY.Name = "OffY"
        Me.OffY.Size = New System.Drawing.Size(58, 20)
        Me.OffY.TabIndex = 78
        Me.OffY.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffY.Text = "0"
        '
        'OffX
        '
        Me.OffX.BackColor = System.Drawing.Color.White
        Me.OffX.Location = New System.Drawing.Point(126, 37)
        Me.OffX.Name = "OffX"
        Me.OffX.Size = New System.Drawing.Size(58, 20)
        Me.OffX.TabIndex = 77
        Me.OffX.Tag = "^(([+|-]?\d+(\.\d*)?)|([+|-]?(\d*\.)?\d+))$"
        Me.OffX.Text = "0"
        '
        'lblOffset
        '
        Me.lblOffset.AutoSize = True
        Me.lblOffset.Location = New System.Drawing.Point(62, 43)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.Size = New System.Drawing.Size(35, 13)
        Me.lblOffset.TabIndex = 74
        Me.lblOffset.Text = "Offset"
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
        Me.ClientSize = New System.Drawing.Size(556, 479)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmObjGen"
        Me.Text = "VOBJ Object Generator Tool"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SelObj, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHeader.ResumeLayout(False)
        Me.grpHeader.PerformLayout()
        Me.grpColorSchema.ResumeLayout(False)
        Me.grpColorSchema.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.grpColorBase.ResumeLayout(False)
        Me.grpColorBase.PerformLayout()
        Me.grpColorMinMax.ResumeLayout(False)
        Me.grpColorMinMax.PerformLayout()
        Me.grpFields.ResumeLayout(False)
        Me.grpFields.PerformLayout()
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.grpMain.ResumeLayout(False)
        Me.grpMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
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
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents DialogOut As System.Windows.Forms.Button
    Friend WithEvents lblOutputVOBJ As System.Windows.Forms.Label
    Friend WithEvents lblOutput As System.Windows.Forms.Label
    Friend WithEvents Out As System.Windows.Forms.TextBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpFields As System.Windows.Forms.GroupBox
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
    Friend WithEvents lblpt9 As System.Windows.Forms.Label
    Friend WithEvents Inp9 As System.Windows.Forms.TextBox
    Friend WithEvents lblpt8 As System.Windows.Forms.Label
    Friend WithEvents Inp8 As System.Windows.Forms.TextBox
    Friend WithEvents Inp7 As System.Windows.Forms.TextBox
    Friend WithEvents lblpt7 As System.Windows.Forms.Label
    Friend WithEvents grpColorMinMax As System.Windows.Forms.GroupBox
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
    Friend WithEvents grpColorBase As System.Windows.Forms.GroupBox
    Friend WithEvents lblColBaseB As System.Windows.Forms.Label
    Friend WithEvents lblColBaseG As System.Windows.Forms.Label
    Friend WithEvents lblColBaseR As System.Windows.Forms.Label
    Friend WithEvents ColBaseB As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseG As System.Windows.Forms.TextBox
    Friend WithEvents ColBaseR As System.Windows.Forms.TextBox
    Friend WithEvents lblColBase As System.Windows.Forms.Label
    Friend WithEvents grpColorSchema As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents ColorSchema4 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchema3 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchema2 As System.Windows.Forms.RadioButton
    Friend WithEvents ColorSchema1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblColorSchema As System.Windows.Forms.Label
    Friend WithEvents grpHeader As System.Windows.Forms.GroupBox
    Friend WithEvents valSelObj As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SelObj As System.Windows.Forms.DataGridView
    Friend WithEvents TopPic As System.Windows.Forms.PictureBox
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextVal As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
