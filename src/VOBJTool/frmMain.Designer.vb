Namespace VOBJTool
Partial Class frmMain
     Inherits System.Windows.Forms.Form

     'NOTE: The following procedure is required by the Windows Form Designer
     'It can be modified using the Windows Form Designer.  
     'Do not modify it using the code editor.
     <System.Diagnostics.DebuggerStepThrough()> _
     Private Sub InitializeComponent()
          Me.components = New System.ComponentModel.Container()
          Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
          Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
          Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
          Me.grpOutput = New System.Windows.Forms.GroupBox()
          Me.OutUseCustom = New System.Windows.Forms.RadioButton()
          Me.OutUseInput = New System.Windows.Forms.RadioButton()
          Me.DialogOut = New System.Windows.Forms.Button()
          Me.lblOutput = New System.Windows.Forms.Label()
          Me.Out = New System.Windows.Forms.TextBox()
          Me.grpMerge = New System.Windows.Forms.GroupBox()
          Me.DialogIn2 = New System.Windows.Forms.Button()
          Me.lblMergeVOBJ = New System.Windows.Forms.Label()
          Me.lblMerge = New System.Windows.Forms.Label()
          Me.In2 = New System.Windows.Forms.TextBox()
          Me.grpClone = New System.Windows.Forms.GroupBox()
          Me.lblPropScaleClone = New System.Windows.Forms.Label()
          Me.btnPropScaleClone = New System.Windows.Forms.Button()
          Me.CloneOff = New System.Windows.Forms.PictureBox()
          Me.CloneOn = New System.Windows.Forms.PictureBox()
          Me.lblDistZ = New System.Windows.Forms.Label()
          Me.lblCloneSizeZ = New System.Windows.Forms.Label()
          Me.lblDistY = New System.Windows.Forms.Label()
          Me.lblCloneSizeY = New System.Windows.Forms.Label()
          Me.lblDistX = New System.Windows.Forms.Label()
          Me.lblCloneSizeX = New System.Windows.Forms.Label()
          Me.lblClone = New System.Windows.Forms.Label()
          Me.CloneSizeZ = New System.Windows.Forms.TextBox()
          Me.CloneSizeY = New System.Windows.Forms.TextBox()
          Me.CloneSizeX = New System.Windows.Forms.TextBox()
          Me.DistZ = New System.Windows.Forms.TextBox()
          Me.DistY = New System.Windows.Forms.TextBox()
          Me.DistX = New System.Windows.Forms.TextBox()
          Me.lblCloneSize = New System.Windows.Forms.Label()
          Me.lblCloneDistance = New System.Windows.Forms.Label()
          Me.grpAdjust = New System.Windows.Forms.GroupBox()
          Me.GroupBox7 = New System.Windows.Forms.Panel()
          Me.FlipZOff = New System.Windows.Forms.RadioButton()
          Me.FlipZOn = New System.Windows.Forms.RadioButton()
          Me.GroupBox5 = New System.Windows.Forms.Panel()
          Me.CenterZOff = New System.Windows.Forms.RadioButton()
          Me.CenterZOn = New System.Windows.Forms.RadioButton()
          Me.GroupBox4 = New System.Windows.Forms.Panel()
          Me.FlipYOff = New System.Windows.Forms.RadioButton()
          Me.FlipYOn = New System.Windows.Forms.RadioButton()
          Me.GroupBox3 = New System.Windows.Forms.Panel()
          Me.CenterYOff = New System.Windows.Forms.RadioButton()
          Me.CenterYOn = New System.Windows.Forms.RadioButton()
          Me.GroupBox2 = New System.Windows.Forms.Panel()
          Me.FlipXOff = New System.Windows.Forms.RadioButton()
          Me.FlipXOn = New System.Windows.Forms.RadioButton()
          Me.GroupBox1 = New System.Windows.Forms.Panel()
          Me.CenterXOff = New System.Windows.Forms.RadioButton()
          Me.CenterXOn = New System.Windows.Forms.RadioButton()
          Me.lblpropScale = New System.Windows.Forms.Label()
          Me.btnPropScale = New System.Windows.Forms.Button()
          Me.lblCenterX = New System.Windows.Forms.Label()
          Me.lblFlipZ = New System.Windows.Forms.Label()
          Me.lblPositionZ = New System.Windows.Forms.Label()
          Me.lblRotateZ = New System.Windows.Forms.Label()
          Me.lblSizeZ = New System.Windows.Forms.Label()
          Me.lblSizeY = New System.Windows.Forms.Label()
          Me.lblRotateY = New System.Windows.Forms.Label()
          Me.lblPositionY = New System.Windows.Forms.Label()
          Me.lblFlipY = New System.Windows.Forms.Label()
          Me.lblSizeX = New System.Windows.Forms.Label()
          Me.lblFlipX = New System.Windows.Forms.Label()
          Me.lblRotateX = New System.Windows.Forms.Label()
          Me.lblPositionX = New System.Windows.Forms.Label()
          Me.lblCenterZ = New System.Windows.Forms.Label()
          Me.lblCenterY = New System.Windows.Forms.Label()
          Me.lblAdjust = New System.Windows.Forms.Label()
          Me.SizeZ = New System.Windows.Forms.TextBox()
          Me.SizeY = New System.Windows.Forms.TextBox()
          Me.SizeX = New System.Windows.Forms.TextBox()
          Me.RotateZ = New System.Windows.Forms.TextBox()
          Me.RotateY = New System.Windows.Forms.TextBox()
          Me.RotateX = New System.Windows.Forms.TextBox()
          Me.PosZ = New System.Windows.Forms.TextBox()
          Me.PosY = New System.Windows.Forms.TextBox()
          Me.PosX = New System.Windows.Forms.TextBox()
          Me.lblSize = New System.Windows.Forms.Label()
          Me.lblRotate = New System.Windows.Forms.Label()
          Me.lblPosition = New System.Windows.Forms.Label()
          Me.lblflip = New System.Windows.Forms.Label()
          Me.lblCenter = New System.Windows.Forms.Label()
          Me.grpInput = New System.Windows.Forms.GroupBox()
          Me.InUseFile = New System.Windows.Forms.RadioButton()
          Me.InUseFolder = New System.Windows.Forms.RadioButton()
          Me.Viewer = New System.Windows.Forms.Button()
          Me.InfoTool = New System.Windows.Forms.Button()
          Me.DialogIn1 = New System.Windows.Forms.Button()
          Me.lblInput = New System.Windows.Forms.Label()
          Me.In1 = New System.Windows.Forms.TextBox()
          Me.grpHeader = New System.Windows.Forms.GroupBox()
          Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
          Me.Version = New System.Windows.Forms.Label()
          Me.lblVersionLabel = New System.Windows.Forms.Label()
          Me.lblQualaZa = New System.Windows.Forms.Label()
          Me.lblToolTitle = New System.Windows.Forms.Label()
          Me.lblOSDMHeader = New System.Windows.Forms.Label()
          Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
          Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
          Me.grpOutput.SuspendLayout()
          Me.grpMerge.SuspendLayout()
          Me.grpClone.SuspendLayout()
          CType(Me.CloneOff, System.ComponentModel.ISupportInitialize).BeginInit()
          CType(Me.CloneOn, System.ComponentModel.ISupportInitialize).BeginInit()
          Me.grpAdjust.SuspendLayout()
          Me.GroupBox7.SuspendLayout()
          Me.GroupBox5.SuspendLayout()
          Me.GroupBox4.SuspendLayout()
          Me.GroupBox3.SuspendLayout()
          Me.GroupBox2.SuspendLayout()
          Me.GroupBox1.SuspendLayout()
          Me.grpInput.SuspendLayout()
          Me.grpHeader.SuspendLayout()
          Me.SuspendLayout()
          '
          'OpenFileDialog1
          '
          Me.OpenFileDialog1.FileName = "OpenFileDialog1"
          '
          'OpenFileDialog2
          '
          Me.OpenFileDialog2.FileName = "OpenFileDialog2"
          '
          'grpOutput
          '
          Me.grpOutput.BackColor = System.Drawing.Color.Lime
          Me.grpOutput.Controls.Add(Me.OutUseCustom)
          Me.grpOutput.Controls.Add(Me.OutUseInput)
          Me.grpOutput.Controls.Add(Me.DialogOut)
          Me.grpOutput.Controls.Add(Me.lblOutput)
          Me.grpOutput.Controls.Add(Me.Out)
          Me.grpOutput.Location = New System.Drawing.Point(-1, 370)
          Me.grpOutput.Margin = New System.Windows.Forms.Padding(0)
          Me.grpOutput.Name = "grpOutput"
          Me.grpOutput.Padding = New System.Windows.Forms.Padding(0)
          Me.grpOutput.Size = New System.Drawing.Size(590, 49)
          Me.grpOutput.TabIndex = 72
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
          Me.OutUseCustom.Location = New System.Drawing.Point(160, 16)
          Me.OutUseCustom.Name = "OutUseCustom"
          Me.OutUseCustom.Size = New System.Drawing.Size(50, 25)
          Me.OutUseCustom.TabIndex = 71
          Me.OutUseCustom.TabStop = True
          Me.OutUseCustom.Text = "Other"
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
          Me.OutUseInput.Location = New System.Drawing.Point(107, 16)
          Me.OutUseInput.Name = "OutUseInput"
          Me.OutUseInput.Size = New System.Drawing.Size(48, 25)
          Me.OutUseInput.TabIndex = 70
          Me.OutUseInput.Text = "Input"
          Me.ToolTip1.SetToolTip(Me.OutUseInput, "Use the Input File Name and Path for the Output")
          Me.OutUseInput.UseVisualStyleBackColor = False
          '
          'DialogOut
          '
          Me.DialogOut.Cursor = System.Windows.Forms.Cursors.Hand
          Me.DialogOut.Location = New System.Drawing.Point(522, 16)
          Me.DialogOut.Name = "DialogOut"
          Me.DialogOut.Size = New System.Drawing.Size(22, 21)
          Me.DialogOut.TabIndex = 73
          Me.DialogOut.Text = ">"
          Me.DialogOut.UseVisualStyleBackColor = True
          '
          'lblOutput
          '
          Me.lblOutput.AutoSize = True
          Me.lblOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblOutput.Location = New System.Drawing.Point(15, 14)
          Me.lblOutput.Name = "lblOutput"
          Me.lblOutput.Size = New System.Drawing.Size(72, 24)
          Me.lblOutput.TabIndex = 69
          Me.lblOutput.Text = "Output"
          '
          'Out
          '
          Me.Out.AccessibleDescription = "RO"
          Me.Out.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
          Me.Out.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystemDirectories
          Me.Out.Location = New System.Drawing.Point(223, 19)
          Me.Out.Name = "Out"
          Me.Out.Size = New System.Drawing.Size(292, 20)
          Me.Out.TabIndex = 72
          Me.Out.Tag = "^[^/?*<>|]+$"
          '
          'grpMerge
          '
          Me.grpMerge.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.grpMerge.Controls.Add(Me.DialogIn2)
          Me.grpMerge.Controls.Add(Me.lblMergeVOBJ)
          Me.grpMerge.Controls.Add(Me.lblMerge)
          Me.grpMerge.Controls.Add(Me.In2)
          Me.grpMerge.Location = New System.Drawing.Point(-1, 328)
          Me.grpMerge.Margin = New System.Windows.Forms.Padding(0)
          Me.grpMerge.Name = "grpMerge"
          Me.grpMerge.Padding = New System.Windows.Forms.Padding(0)
          Me.grpMerge.Size = New System.Drawing.Size(590, 50)
          Me.grpMerge.TabIndex = 73
          Me.grpMerge.TabStop = False
          '
          'DialogIn2
          '
          Me.DialogIn2.Cursor = System.Windows.Forms.Cursors.Hand
          Me.DialogIn2.Location = New System.Drawing.Point(522, 11)
          Me.DialogIn2.Name = "DialogIn2"
          Me.DialogIn2.Size = New System.Drawing.Size(25, 21)
          Me.DialogIn2.TabIndex = 68
          Me.DialogIn2.Text = ">"
          Me.DialogIn2.UseVisualStyleBackColor = True
          '
          'lblMergeVOBJ
          '
          Me.lblMergeVOBJ.AutoSize = True
          Me.lblMergeVOBJ.Location = New System.Drawing.Point(122, 13)
          Me.lblMergeVOBJ.Name = "lblMergeVOBJ"
          Me.lblMergeVOBJ.Size = New System.Drawing.Size(59, 13)
          Me.lblMergeVOBJ.TabIndex = 66
          Me.lblMergeVOBJ.Text = "VOBJ/OBJ"
          '
          'lblMerge
          '
          Me.lblMerge.AutoSize = True
          Me.lblMerge.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblMerge.Location = New System.Drawing.Point(16, 14)
          Me.lblMerge.Name = "lblMerge"
          Me.lblMerge.Size = New System.Drawing.Size(70, 24)
          Me.lblMerge.TabIndex = 65
          Me.lblMerge.Text = "Merge"
          '
          'In2
          '
          Me.In2.AccessibleDescription = "EOK"
          Me.In2.AccessibleName = ""
          Me.In2.AllowDrop = True
          Me.In2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
          Me.In2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.FileSystem
          Me.In2.BackColor = System.Drawing.Color.White
          Me.In2.Location = New System.Drawing.Point(226, 13)
          Me.In2.Name = "In2"
          Me.In2.Size = New System.Drawing.Size(292, 20)
          Me.In2.TabIndex = 67
          Me.In2.Tag = "^[^/\?\*\<\>\|]+$"
          '
          'grpClone
          '
          Me.grpClone.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
          Me.grpClone.Controls.Add(Me.lblPropScaleClone)
          Me.grpClone.Controls.Add(Me.btnPropScaleClone)
          Me.grpClone.Controls.Add(Me.CloneOff)
          Me.grpClone.Controls.Add(Me.CloneOn)
          Me.grpClone.Controls.Add(Me.lblDistZ)
          Me.grpClone.Controls.Add(Me.lblCloneSizeZ)
          Me.grpClone.Controls.Add(Me.lblDistY)
          Me.grpClone.Controls.Add(Me.lblCloneSizeY)
          Me.grpClone.Controls.Add(Me.lblDistX)
          Me.grpClone.Controls.Add(Me.lblCloneSizeX)
          Me.grpClone.Controls.Add(Me.lblClone)
          Me.grpClone.Controls.Add(Me.CloneSizeZ)
          Me.grpClone.Controls.Add(Me.CloneSizeY)
          Me.grpClone.Controls.Add(Me.CloneSizeX)
          Me.grpClone.Controls.Add(Me.DistZ)
          Me.grpClone.Controls.Add(Me.DistY)
          Me.grpClone.Controls.Add(Me.DistX)
          Me.grpClone.Controls.Add(Me.lblCloneSize)
          Me.grpClone.Controls.Add(Me.lblCloneDistance)
          Me.grpClone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.grpClone.Location = New System.Drawing.Point(-1, 270)
          Me.grpClone.Margin = New System.Windows.Forms.Padding(0)
          Me.grpClone.Name = "grpClone"
          Me.grpClone.Padding = New System.Windows.Forms.Padding(0)
          Me.grpClone.Size = New System.Drawing.Size(590, 64)
          Me.grpClone.TabIndex = 74
          Me.grpClone.TabStop = False
          '
          'lblPropScaleClone
          '
          Me.lblPropScaleClone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblPropScaleClone.Location = New System.Drawing.Point(321, 38)
          Me.lblPropScaleClone.Name = "lblPropScaleClone"
          Me.lblPropScaleClone.Size = New System.Drawing.Size(181, 20)
          Me.lblPropScaleClone.TabIndex = 82
          Me.lblPropScaleClone.Text = "proportional scaling"
          Me.lblPropScaleClone.Visible = False
          '
          'btnPropScaleClone
          '
          Me.btnPropScaleClone.BackColor = System.Drawing.Color.Red
          Me.btnPropScaleClone.Cursor = System.Windows.Forms.Cursors.Hand
          Me.btnPropScaleClone.Font = New System.Drawing.Font("BigNoodleTitling", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.btnPropScaleClone.ForeColor = System.Drawing.Color.White
          Me.btnPropScaleClone.Location = New System.Drawing.Point(525, 32)
          Me.btnPropScaleClone.Name = "btnPropScaleClone"
          Me.btnPropScaleClone.Size = New System.Drawing.Size(35, 21)
          Me.btnPropScaleClone.TabIndex = 64
          Me.btnPropScaleClone.Text = "prop"
          Me.btnPropScaleClone.UseVisualStyleBackColor = False
          '
          'CloneOff
          '
          Me.CloneOff.Image = My.Resources.Resources.clone_off1
          Me.CloneOff.Location = New System.Drawing.Point(94, 15)
          Me.CloneOff.Name = "CloneOff"
          Me.CloneOff.Size = New System.Drawing.Size(31, 27)
          Me.CloneOff.TabIndex = 79
          Me.CloneOff.TabStop = False
          '
          'CloneOn
          '
          Me.CloneOn.Image = My.Resources.Resources.clone_on1
          Me.CloneOn.Location = New System.Drawing.Point(94, 15)
          Me.CloneOn.Name = "CloneOn"
          Me.CloneOn.Size = New System.Drawing.Size(31, 27)
          Me.CloneOn.TabIndex = 78
          Me.CloneOn.TabStop = False
          Me.CloneOn.Visible = False
          '
          'lblDistZ
          '
          Me.lblDistZ.AutoSize = True
          Me.lblDistZ.Location = New System.Drawing.Point(442, 10)
          Me.lblDistZ.Name = "lblDistZ"
          Me.lblDistZ.Size = New System.Drawing.Size(14, 13)
          Me.lblDistZ.TabIndex = 55
          Me.lblDistZ.Text = "Z"
          '
          'lblCloneSizeZ
          '
          Me.lblCloneSizeZ.AutoSize = True
          Me.lblCloneSizeZ.Location = New System.Drawing.Point(442, 36)
          Me.lblCloneSizeZ.Name = "lblCloneSizeZ"
          Me.lblCloneSizeZ.Size = New System.Drawing.Size(14, 13)
          Me.lblCloneSizeZ.TabIndex = 62
          Me.lblCloneSizeZ.Text = "Z"
          '
          'lblDistY
          '
          Me.lblDistY.AutoSize = True
          Me.lblDistY.Location = New System.Drawing.Point(321, 10)
          Me.lblDistY.Name = "lblDistY"
          Me.lblDistY.Size = New System.Drawing.Size(14, 13)
          Me.lblDistY.TabIndex = 53
          Me.lblDistY.Text = "Y"
          '
          'lblCloneSizeY
          '
          Me.lblCloneSizeY.AutoSize = True
          Me.lblCloneSizeY.Location = New System.Drawing.Point(321, 36)
          Me.lblCloneSizeY.Name = "lblCloneSizeY"
          Me.lblCloneSizeY.Size = New System.Drawing.Size(14, 13)
          Me.lblCloneSizeY.TabIndex = 60
          Me.lblCloneSizeY.Text = "Y"
          '
          'lblDistX
          '
          Me.lblDistX.AutoSize = True
          Me.lblDistX.Location = New System.Drawing.Point(200, 10)
          Me.lblDistX.Name = "lblDistX"
          Me.lblDistX.Size = New System.Drawing.Size(14, 13)
          Me.lblDistX.TabIndex = 51
          Me.lblDistX.Text = "X"
          '
          'lblCloneSizeX
          '
          Me.lblCloneSizeX.AutoSize = True
          Me.lblCloneSizeX.Location = New System.Drawing.Point(200, 36)
          Me.lblCloneSizeX.Name = "lblCloneSizeX"
          Me.lblCloneSizeX.Size = New System.Drawing.Size(14, 13)
          Me.lblCloneSizeX.TabIndex = 58
          Me.lblCloneSizeX.Text = "X"
          '
          'lblClone
          '
          Me.lblClone.AutoSize = True
          Me.lblClone.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblClone.Location = New System.Drawing.Point(20, 12)
          Me.lblClone.Name = "lblClone"
          Me.lblClone.Size = New System.Drawing.Size(65, 24)
          Me.lblClone.TabIndex = 49
          Me.lblClone.Text = "Clone"
          '
          'CloneSizeZ
          '
          Me.CloneSizeZ.Location = New System.Drawing.Point(462, 33)
          Me.CloneSizeZ.Name = "CloneSizeZ"
          Me.CloneSizeZ.Size = New System.Drawing.Size(58, 20)
          Me.CloneSizeZ.TabIndex = 63
          Me.CloneSizeZ.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.CloneSizeZ.Text = "1.00"
          '
          'CloneSizeY
          '
          Me.CloneSizeY.Location = New System.Drawing.Point(344, 34)
          Me.CloneSizeY.Name = "CloneSizeY"
          Me.CloneSizeY.Size = New System.Drawing.Size(58, 20)
          Me.CloneSizeY.TabIndex = 61
          Me.CloneSizeY.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.CloneSizeY.Text = "1.00"
          '
          'CloneSizeX
          '
          Me.CloneSizeX.Location = New System.Drawing.Point(223, 34)
          Me.CloneSizeX.Name = "CloneSizeX"
          Me.CloneSizeX.Size = New System.Drawing.Size(58, 20)
          Me.CloneSizeX.TabIndex = 59
          Me.CloneSizeX.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.CloneSizeX.Text = "1.00"
          '
          'DistZ
          '
          Me.DistZ.Location = New System.Drawing.Point(462, 7)
          Me.DistZ.Name = "DistZ"
          Me.DistZ.Size = New System.Drawing.Size(58, 20)
          Me.DistZ.TabIndex = 56
          Me.DistZ.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.DistZ.Text = "0.00"
          '
          'DistY
          '
          Me.DistY.Location = New System.Drawing.Point(344, 8)
          Me.DistY.Name = "DistY"
          Me.DistY.Size = New System.Drawing.Size(58, 20)
          Me.DistY.TabIndex = 54
          Me.DistY.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.DistY.Text = "0.00"
          '
          'DistX
          '
          Me.DistX.Location = New System.Drawing.Point(223, 8)
          Me.DistX.Name = "DistX"
          Me.DistX.Size = New System.Drawing.Size(58, 20)
          Me.DistX.TabIndex = 52
          Me.DistX.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.DistX.Text = "0.00"
          '
          'lblCloneSize
          '
          Me.lblCloneSize.AutoSize = True
          Me.lblCloneSize.Location = New System.Drawing.Point(128, 36)
          Me.lblCloneSize.Name = "lblCloneSize"
          Me.lblCloneSize.Size = New System.Drawing.Size(27, 13)
          Me.lblCloneSize.TabIndex = 57
          Me.lblCloneSize.Text = "Size"
          '
          'lblCloneDistance
          '
          Me.lblCloneDistance.AutoSize = True
          Me.lblCloneDistance.Location = New System.Drawing.Point(128, 10)
          Me.lblCloneDistance.Name = "lblCloneDistance"
          Me.lblCloneDistance.Size = New System.Drawing.Size(49, 13)
          Me.lblCloneDistance.TabIndex = 50
          Me.lblCloneDistance.Text = "Distance"
          '
          'grpAdjust
          '
          Me.grpAdjust.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.grpAdjust.Controls.Add(Me.GroupBox7)
          Me.grpAdjust.Controls.Add(Me.GroupBox5)
          Me.grpAdjust.Controls.Add(Me.GroupBox4)
          Me.grpAdjust.Controls.Add(Me.GroupBox3)
          Me.grpAdjust.Controls.Add(Me.GroupBox2)
          Me.grpAdjust.Controls.Add(Me.GroupBox1)
          Me.grpAdjust.Controls.Add(Me.lblpropScale)
          Me.grpAdjust.Controls.Add(Me.btnPropScale)
          Me.grpAdjust.Controls.Add(Me.lblCenterX)
          Me.grpAdjust.Controls.Add(Me.lblFlipZ)
          Me.grpAdjust.Controls.Add(Me.lblPositionZ)
          Me.grpAdjust.Controls.Add(Me.lblRotateZ)
          Me.grpAdjust.Controls.Add(Me.lblSizeZ)
          Me.grpAdjust.Controls.Add(Me.lblSizeY)
          Me.grpAdjust.Controls.Add(Me.lblRotateY)
          Me.grpAdjust.Controls.Add(Me.lblPositionY)
          Me.grpAdjust.Controls.Add(Me.lblFlipY)
          Me.grpAdjust.Controls.Add(Me.lblSizeX)
          Me.grpAdjust.Controls.Add(Me.lblFlipX)
          Me.grpAdjust.Controls.Add(Me.lblRotateX)
          Me.grpAdjust.Controls.Add(Me.lblPositionX)
          Me.grpAdjust.Controls.Add(Me.lblCenterZ)
          Me.grpAdjust.Controls.Add(Me.lblCenterY)
          Me.grpAdjust.Controls.Add(Me.lblAdjust)
          Me.grpAdjust.Controls.Add(Me.SizeZ)
          Me.grpAdjust.Controls.Add(Me.SizeY)
          Me.grpAdjust.Controls.Add(Me.SizeX)
          Me.grpAdjust.Controls.Add(Me.RotateZ)
          Me.grpAdjust.Controls.Add(Me.RotateY)
          Me.grpAdjust.Controls.Add(Me.RotateX)
          Me.grpAdjust.Controls.Add(Me.PosZ)
          Me.grpAdjust.Controls.Add(Me.PosY)
          Me.grpAdjust.Controls.Add(Me.PosX)
          Me.grpAdjust.Controls.Add(Me.lblSize)
          Me.grpAdjust.Controls.Add(Me.lblRotate)
          Me.grpAdjust.Controls.Add(Me.lblPosition)
          Me.grpAdjust.Controls.Add(Me.lblflip)
          Me.grpAdjust.Controls.Add(Me.lblCenter)
          Me.grpAdjust.Location = New System.Drawing.Point(-1, 116)
          Me.grpAdjust.Margin = New System.Windows.Forms.Padding(0)
          Me.grpAdjust.Name = "grpAdjust"
          Me.grpAdjust.Padding = New System.Windows.Forms.Padding(0)
          Me.grpAdjust.Size = New System.Drawing.Size(590, 160)
          Me.grpAdjust.TabIndex = 75
          Me.grpAdjust.TabStop = False
          '
          'GroupBox7
          '
          Me.GroupBox7.Controls.Add(Me.FlipZOff)
          Me.GroupBox7.Controls.Add(Me.FlipZOn)
          Me.GroupBox7.Location = New System.Drawing.Point(467, 44)
          Me.GroupBox7.Name = "GroupBox7"
          Me.GroupBox7.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox7.TabIndex = 78
          '
          'FlipZOff
          '
          Me.FlipZOff.AccessibleDescription = "Off"
          Me.FlipZOff.AccessibleName = ""
          Me.FlipZOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipZOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipZOff.Checked = True
          Me.FlipZOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipZOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipZOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.FlipZOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.FlipZOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipZOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipZOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipZOff.ForeColor = System.Drawing.Color.White
          Me.FlipZOff.Location = New System.Drawing.Point(42, 0)
          Me.FlipZOff.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipZOff.Name = "FlipZOff"
          Me.FlipZOff.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipZOff.Size = New System.Drawing.Size(39, 29)
          Me.FlipZOff.TabIndex = 28
          Me.FlipZOff.TabStop = True
          Me.FlipZOff.Tag = "Flip"
          Me.FlipZOff.Text = "Off"
          Me.FlipZOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipZOff.UseVisualStyleBackColor = True
          '
          'FlipZOn
          '
          Me.FlipZOn.AccessibleDescription = "On"
          Me.FlipZOn.AccessibleName = ""
          Me.FlipZOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipZOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipZOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipZOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipZOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipZOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipZOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipZOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipZOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipZOn.ForeColor = System.Drawing.Color.Black
          Me.FlipZOn.Location = New System.Drawing.Point(0, 0)
          Me.FlipZOn.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipZOn.Name = "FlipZOn"
          Me.FlipZOn.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipZOn.Size = New System.Drawing.Size(39, 29)
          Me.FlipZOn.TabIndex = 27
          Me.FlipZOn.Tag = "Flip"
          Me.FlipZOn.Text = "On"
          Me.FlipZOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipZOn.UseVisualStyleBackColor = True
          '
          'GroupBox5
          '
          Me.GroupBox5.Controls.Add(Me.CenterZOff)
          Me.GroupBox5.Controls.Add(Me.CenterZOn)
          Me.GroupBox5.Location = New System.Drawing.Point(467, 11)
          Me.GroupBox5.Name = "GroupBox5"
          Me.GroupBox5.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox5.TabIndex = 78
          '
          'CenterZOff
          '
          Me.CenterZOff.AccessibleDescription = "Off"
          Me.CenterZOff.AccessibleName = "CenterX"
          Me.CenterZOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterZOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterZOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterZOff.Checked = True
          Me.CenterZOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterZOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterZOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.CenterZOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.CenterZOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterZOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterZOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
          Me.CenterZOff.ForeColor = System.Drawing.Color.White
          Me.CenterZOff.Location = New System.Drawing.Point(42, 0)
          Me.CenterZOff.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterZOff.Name = "CenterZOff"
          Me.CenterZOff.Padding = New System.Windows.Forms.Padding(1)
          Me.CenterZOff.Size = New System.Drawing.Size(39, 29)
          Me.CenterZOff.TabIndex = 18
          Me.CenterZOff.TabStop = True
          Me.CenterZOff.Tag = "Center"
          Me.CenterZOff.Text = "Off"
          Me.CenterZOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterZOff.UseVisualStyleBackColor = True
          '
          'CenterZOn
          '
          Me.CenterZOn.AccessibleDescription = "On"
          Me.CenterZOn.AccessibleName = "CenterX"
          Me.CenterZOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterZOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterZOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterZOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterZOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterZOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterZOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterZOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterZOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterZOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
          Me.CenterZOn.ForeColor = System.Drawing.Color.Black
          Me.CenterZOn.Location = New System.Drawing.Point(0, 0)
          Me.CenterZOn.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterZOn.Name = "CenterZOn"
          Me.CenterZOn.Padding = New System.Windows.Forms.Padding(3, 1, 1, 1)
          Me.CenterZOn.Size = New System.Drawing.Size(39, 29)
          Me.CenterZOn.TabIndex = 17
          Me.CenterZOn.Tag = "Center"
          Me.CenterZOn.Text = "On"
          Me.CenterZOn.UseVisualStyleBackColor = True
          '
          'GroupBox4
          '
          Me.GroupBox4.Controls.Add(Me.FlipYOff)
          Me.GroupBox4.Controls.Add(Me.FlipYOn)
          Me.GroupBox4.Location = New System.Drawing.Point(347, 45)
          Me.GroupBox4.Name = "GroupBox4"
          Me.GroupBox4.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox4.TabIndex = 78
          '
          'FlipYOff
          '
          Me.FlipYOff.AccessibleDescription = "Off"
          Me.FlipYOff.AccessibleName = "CenterX"
          Me.FlipYOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.FlipYOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipYOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipYOff.Checked = True
          Me.FlipYOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipYOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipYOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.FlipYOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.FlipYOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipYOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipYOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipYOff.ForeColor = System.Drawing.Color.White
          Me.FlipYOff.Location = New System.Drawing.Point(42, 0)
          Me.FlipYOff.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipYOff.Name = "FlipYOff"
          Me.FlipYOff.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipYOff.Size = New System.Drawing.Size(39, 29)
          Me.FlipYOff.TabIndex = 25
          Me.FlipYOff.TabStop = True
          Me.FlipYOff.Tag = "Flip"
          Me.FlipYOff.Text = "Off"
          Me.FlipYOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipYOff.UseVisualStyleBackColor = True
          '
          'FlipYOn
          '
          Me.FlipYOn.AccessibleDescription = "On"
          Me.FlipYOn.AccessibleName = "CenterX"
          Me.FlipYOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.FlipYOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipYOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipYOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipYOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipYOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipYOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipYOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipYOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipYOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipYOn.ForeColor = System.Drawing.Color.Black
          Me.FlipYOn.Location = New System.Drawing.Point(0, 0)
          Me.FlipYOn.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipYOn.Name = "FlipYOn"
          Me.FlipYOn.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipYOn.Size = New System.Drawing.Size(39, 29)
          Me.FlipYOn.TabIndex = 24
          Me.FlipYOn.Tag = "Flip"
          Me.FlipYOn.Text = "On"
          Me.FlipYOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipYOn.UseVisualStyleBackColor = True
          '
          'GroupBox3
          '
          Me.GroupBox3.Controls.Add(Me.CenterYOff)
          Me.GroupBox3.Controls.Add(Me.CenterYOn)
          Me.GroupBox3.Location = New System.Drawing.Point(347, 11)
          Me.GroupBox3.Name = "GroupBox3"
          Me.GroupBox3.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox3.TabIndex = 78
          '
          'CenterYOff
          '
          Me.CenterYOff.AccessibleDescription = "Off"
          Me.CenterYOff.AccessibleName = "CenterX"
          Me.CenterYOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterYOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterYOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterYOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterYOff.Checked = True
          Me.CenterYOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterYOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterYOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.CenterYOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.CenterYOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterYOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterYOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
          Me.CenterYOff.ForeColor = System.Drawing.Color.White
          Me.CenterYOff.Location = New System.Drawing.Point(42, 0)
          Me.CenterYOff.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterYOff.Name = "CenterYOff"
          Me.CenterYOff.Padding = New System.Windows.Forms.Padding(1)
          Me.CenterYOff.Size = New System.Drawing.Size(39, 29)
          Me.CenterYOff.TabIndex = 15
          Me.CenterYOff.TabStop = True
          Me.CenterYOff.Tag = "Center"
          Me.CenterYOff.Text = "Off"
          Me.CenterYOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterYOff.UseVisualStyleBackColor = True
          '
          'CenterYOn
          '
          Me.CenterYOn.AccessibleDescription = "On"
          Me.CenterYOn.AccessibleName = "CenterX"
          Me.CenterYOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterYOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterYOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterYOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterYOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterYOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterYOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterYOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterYOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterYOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
          Me.CenterYOn.ForeColor = System.Drawing.Color.Black
          Me.CenterYOn.Location = New System.Drawing.Point(0, 0)
          Me.CenterYOn.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterYOn.Name = "CenterYOn"
          Me.CenterYOn.Padding = New System.Windows.Forms.Padding(1)
          Me.CenterYOn.Size = New System.Drawing.Size(39, 29)
          Me.CenterYOn.TabIndex = 14
          Me.CenterYOn.Tag = "Center"
          Me.CenterYOn.Text = "On"
          Me.CenterYOn.UseVisualStyleBackColor = True
          '
          'GroupBox2
          '
          Me.GroupBox2.Controls.Add(Me.FlipXOff)
          Me.GroupBox2.Controls.Add(Me.FlipXOn)
          Me.GroupBox2.Location = New System.Drawing.Point(224, 45)
          Me.GroupBox2.Name = "GroupBox2"
          Me.GroupBox2.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox2.TabIndex = 78
          '
          'FlipXOff
          '
          Me.FlipXOff.AccessibleDescription = "Off"
          Me.FlipXOff.AccessibleName = "CenterX"
          Me.FlipXOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.FlipXOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipXOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipXOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipXOff.Checked = True
          Me.FlipXOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipXOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipXOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.FlipXOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.FlipXOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipXOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipXOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipXOff.ForeColor = System.Drawing.Color.White
          Me.FlipXOff.Location = New System.Drawing.Point(42, 0)
          Me.FlipXOff.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipXOff.Name = "FlipXOff"
          Me.FlipXOff.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipXOff.Size = New System.Drawing.Size(39, 29)
          Me.FlipXOff.TabIndex = 22
          Me.FlipXOff.TabStop = True
          Me.FlipXOff.Tag = "Flip"
          Me.FlipXOff.Text = "Off"
          Me.FlipXOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipXOff.UseVisualStyleBackColor = False
          '
          'FlipXOn
          '
          Me.FlipXOn.AccessibleDescription = "On"
          Me.FlipXOn.AccessibleName = "CenterX"
          Me.FlipXOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.FlipXOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.FlipXOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipXOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.FlipXOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.FlipXOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipXOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.FlipXOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.FlipXOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.FlipXOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.FlipXOn.ForeColor = System.Drawing.Color.Black
          Me.FlipXOn.Location = New System.Drawing.Point(0, 0)
          Me.FlipXOn.Margin = New System.Windows.Forms.Padding(1)
          Me.FlipXOn.Name = "FlipXOn"
          Me.FlipXOn.Padding = New System.Windows.Forms.Padding(1)
          Me.FlipXOn.Size = New System.Drawing.Size(39, 29)
          Me.FlipXOn.TabIndex = 21
          Me.FlipXOn.Tag = "Flip"
          Me.FlipXOn.Text = "On"
          Me.FlipXOn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.FlipXOn.UseVisualStyleBackColor = True
          '
          'GroupBox1
          '
          Me.GroupBox1.Controls.Add(Me.CenterXOff)
          Me.GroupBox1.Controls.Add(Me.CenterXOn)
          Me.GroupBox1.Location = New System.Drawing.Point(224, 12)
          Me.GroupBox1.Name = "GroupBox1"
          Me.GroupBox1.Size = New System.Drawing.Size(86, 30)
          Me.GroupBox1.TabIndex = 78
          '
          'CenterXOff
          '
          Me.CenterXOff.AccessibleDescription = "Off"
          Me.CenterXOff.AccessibleName = "CenterX"
          Me.CenterXOff.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterXOff.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterXOff.AutoSize = True
          Me.CenterXOff.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterXOff.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterXOff.Checked = True
          Me.CenterXOff.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterXOff.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterXOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Red
          Me.CenterXOff.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Maroon
          Me.CenterXOff.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterXOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterXOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.CenterXOff.ForeColor = System.Drawing.Color.White
          Me.CenterXOff.Location = New System.Drawing.Point(42, 0)
          Me.CenterXOff.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterXOff.Name = "CenterXOff"
          Me.CenterXOff.Padding = New System.Windows.Forms.Padding(1)
          Me.CenterXOff.Size = New System.Drawing.Size(39, 29)
          Me.CenterXOff.TabIndex = 12
          Me.CenterXOff.TabStop = True
          Me.CenterXOff.Tag = "Center"
          Me.CenterXOff.Text = "Off"
          Me.CenterXOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterXOff.UseVisualStyleBackColor = False
          '
          'CenterXOn
          '
          Me.CenterXOn.AccessibleDescription = "On"
          Me.CenterXOn.AccessibleName = "CenterX"
          Me.CenterXOn.AccessibleRole = System.Windows.Forms.AccessibleRole.RadioButton
          Me.CenterXOn.Appearance = System.Windows.Forms.Appearance.Button
          Me.CenterXOn.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.CenterXOn.Cursor = System.Windows.Forms.Cursors.Hand
          Me.CenterXOn.FlatAppearance.BorderColor = System.Drawing.Color.Black
          Me.CenterXOn.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterXOn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.CenterXOn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.CenterXOn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
          Me.CenterXOn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
          Me.CenterXOn.ForeColor = System.Drawing.Color.Black
          Me.CenterXOn.Location = New System.Drawing.Point(0, 0)
          Me.CenterXOn.Margin = New System.Windows.Forms.Padding(1)
          Me.CenterXOn.Name = "CenterXOn"
          Me.CenterXOn.Padding = New System.Windows.Forms.Padding(1)
          Me.CenterXOn.Size = New System.Drawing.Size(39, 29)
          Me.CenterXOn.TabIndex = 11
          Me.CenterXOn.Tag = "Center"
          Me.CenterXOn.Text = "On"
          Me.CenterXOn.UseVisualStyleBackColor = True
          '
          'lblpropScale
          '
          Me.lblpropScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblpropScale.Location = New System.Drawing.Point(344, 130)
          Me.lblpropScale.Name = "lblpropScale"
          Me.lblpropScale.Size = New System.Drawing.Size(181, 20)
          Me.lblpropScale.TabIndex = 108
          Me.lblpropScale.Text = "proportional scaling"
          Me.lblpropScale.Visible = False
          '
          'btnPropScale
          '
          Me.btnPropScale.BackColor = System.Drawing.Color.Red
          Me.btnPropScale.Cursor = System.Windows.Forms.Cursors.Hand
          Me.btnPropScale.Font = New System.Drawing.Font("BigNoodleTitling", 8.999999!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.btnPropScale.ForeColor = System.Drawing.Color.White
          Me.btnPropScale.Location = New System.Drawing.Point(525, 129)
          Me.btnPropScale.Name = "btnPropScale"
          Me.btnPropScale.Size = New System.Drawing.Size(35, 21)
          Me.btnPropScale.TabIndex = 48
          Me.btnPropScale.Text = "prop"
          Me.btnPropScale.UseVisualStyleBackColor = False
          '
          'lblCenterX
          '
          Me.lblCenterX.AutoSize = True
          Me.lblCenterX.Location = New System.Drawing.Point(200, 21)
          Me.lblCenterX.Name = "lblCenterX"
          Me.lblCenterX.Size = New System.Drawing.Size(14, 13)
          Me.lblCenterX.TabIndex = 8
          Me.lblCenterX.Text = "X"
          '
          'lblFlipZ
          '
          Me.lblFlipZ.AutoSize = True
          Me.lblFlipZ.Location = New System.Drawing.Point(439, 54)
          Me.lblFlipZ.Name = "lblFlipZ"
          Me.lblFlipZ.Size = New System.Drawing.Size(14, 13)
          Me.lblFlipZ.TabIndex = 24
          Me.lblFlipZ.Text = "Z"
          '
          'lblPositionZ
          '
          Me.lblPositionZ.AutoSize = True
          Me.lblPositionZ.Location = New System.Drawing.Point(439, 81)
          Me.lblPositionZ.Name = "lblPositionZ"
          Me.lblPositionZ.Size = New System.Drawing.Size(14, 13)
          Me.lblPositionZ.TabIndex = 32
          Me.lblPositionZ.Text = "Z"
          '
          'lblRotateZ
          '
          Me.lblRotateZ.AutoSize = True
          Me.lblRotateZ.Location = New System.Drawing.Point(439, 105)
          Me.lblRotateZ.Name = "lblRotateZ"
          Me.lblRotateZ.Size = New System.Drawing.Size(14, 13)
          Me.lblRotateZ.TabIndex = 39
          Me.lblRotateZ.Text = "Z"
          '
          'lblSizeZ
          '
          Me.lblSizeZ.AutoSize = True
          Me.lblSizeZ.Location = New System.Drawing.Point(439, 132)
          Me.lblSizeZ.Name = "lblSizeZ"
          Me.lblSizeZ.Size = New System.Drawing.Size(14, 13)
          Me.lblSizeZ.TabIndex = 46
          Me.lblSizeZ.Text = "Z"
          '
          'lblSizeY
          '
          Me.lblSizeY.AutoSize = True
          Me.lblSizeY.Location = New System.Drawing.Point(321, 132)
          Me.lblSizeY.Name = "lblSizeY"
          Me.lblSizeY.Size = New System.Drawing.Size(14, 13)
          Me.lblSizeY.TabIndex = 44
          Me.lblSizeY.Text = "Y"
          '
          'lblRotateY
          '
          Me.lblRotateY.AutoSize = True
          Me.lblRotateY.Location = New System.Drawing.Point(321, 105)
          Me.lblRotateY.Name = "lblRotateY"
          Me.lblRotateY.Size = New System.Drawing.Size(14, 13)
          Me.lblRotateY.TabIndex = 37
          Me.lblRotateY.Text = "Y"
          '
          'lblPositionY
          '
          Me.lblPositionY.AutoSize = True
          Me.lblPositionY.Location = New System.Drawing.Point(321, 81)
          Me.lblPositionY.Name = "lblPositionY"
          Me.lblPositionY.Size = New System.Drawing.Size(14, 13)
          Me.lblPositionY.TabIndex = 30
          Me.lblPositionY.Text = "Y"
          '
          'lblFlipY
          '
          Me.lblFlipY.AutoSize = True
          Me.lblFlipY.Location = New System.Drawing.Point(321, 54)
          Me.lblFlipY.Name = "lblFlipY"
          Me.lblFlipY.Size = New System.Drawing.Size(14, 13)
          Me.lblFlipY.TabIndex = 21
          Me.lblFlipY.Text = "Y"
          '
          'lblSizeX
          '
          Me.lblSizeX.AutoSize = True
          Me.lblSizeX.Location = New System.Drawing.Point(200, 132)
          Me.lblSizeX.Name = "lblSizeX"
          Me.lblSizeX.Size = New System.Drawing.Size(14, 13)
          Me.lblSizeX.TabIndex = 42
          Me.lblSizeX.Text = "X"
          '
          'lblFlipX
          '
          Me.lblFlipX.AutoSize = True
          Me.lblFlipX.Location = New System.Drawing.Point(200, 54)
          Me.lblFlipX.Name = "lblFlipX"
          Me.lblFlipX.Size = New System.Drawing.Size(14, 13)
          Me.lblFlipX.TabIndex = 18
          Me.lblFlipX.Text = "X"
          '
          'lblRotateX
          '
          Me.lblRotateX.AutoSize = True
          Me.lblRotateX.Location = New System.Drawing.Point(200, 105)
          Me.lblRotateX.Name = "lblRotateX"
          Me.lblRotateX.Size = New System.Drawing.Size(14, 13)
          Me.lblRotateX.TabIndex = 35
          Me.lblRotateX.Text = "X"
          '
          'lblPositionX
          '
          Me.lblPositionX.AutoSize = True
          Me.lblPositionX.Location = New System.Drawing.Point(200, 81)
          Me.lblPositionX.Name = "lblPositionX"
          Me.lblPositionX.Size = New System.Drawing.Size(14, 13)
          Me.lblPositionX.TabIndex = 28
          Me.lblPositionX.Text = "X"
          '
          'lblCenterZ
          '
          Me.lblCenterZ.AutoSize = True
          Me.lblCenterZ.Location = New System.Drawing.Point(439, 21)
          Me.lblCenterZ.Name = "lblCenterZ"
          Me.lblCenterZ.Size = New System.Drawing.Size(14, 13)
          Me.lblCenterZ.TabIndex = 14
          Me.lblCenterZ.Text = "Z"
          '
          'lblCenterY
          '
          Me.lblCenterY.AutoSize = True
          Me.lblCenterY.Location = New System.Drawing.Point(321, 21)
          Me.lblCenterY.Name = "lblCenterY"
          Me.lblCenterY.Size = New System.Drawing.Size(14, 13)
          Me.lblCenterY.TabIndex = 11
          Me.lblCenterY.Text = "Y"
          '
          'lblAdjust
          '
          Me.lblAdjust.AutoSize = True
          Me.lblAdjust.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblAdjust.Location = New System.Drawing.Point(21, 21)
          Me.lblAdjust.Name = "lblAdjust"
          Me.lblAdjust.Size = New System.Drawing.Size(68, 24)
          Me.lblAdjust.TabIndex = 6
          Me.lblAdjust.Text = "Adjust"
          '
          'SizeZ
          '
          Me.SizeZ.Location = New System.Drawing.Point(462, 129)
          Me.SizeZ.Name = "SizeZ"
          Me.SizeZ.Size = New System.Drawing.Size(58, 20)
          Me.SizeZ.TabIndex = 47
          Me.SizeZ.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.SizeZ.Text = "1.00"
          '
          'SizeY
          '
          Me.SizeY.Location = New System.Drawing.Point(344, 130)
          Me.SizeY.Name = "SizeY"
          Me.SizeY.Size = New System.Drawing.Size(58, 20)
          Me.SizeY.TabIndex = 45
          Me.SizeY.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.SizeY.Text = "1.00"
          '
          'SizeX
          '
          Me.SizeX.Location = New System.Drawing.Point(223, 130)
          Me.SizeX.Name = "SizeX"
          Me.SizeX.Size = New System.Drawing.Size(58, 20)
          Me.SizeX.TabIndex = 43
          Me.SizeX.Tag = "^((\d+(\.\d*)?)|((\d*\.)?\d+))$"
          Me.SizeX.Text = "1.00"
          '
          'RotateZ
          '
          Me.RotateZ.Location = New System.Drawing.Point(462, 103)
          Me.RotateZ.Name = "RotateZ"
          Me.RotateZ.Size = New System.Drawing.Size(58, 20)
          Me.RotateZ.TabIndex = 40
          Me.RotateZ.Tag = "^((3[0-5][0-9])|(2[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
          Me.RotateZ.Text = "0"
          '
          'RotateY
          '
          Me.RotateY.Location = New System.Drawing.Point(344, 105)
          Me.RotateY.Name = "RotateY"
          Me.RotateY.Size = New System.Drawing.Size(58, 20)
          Me.RotateY.TabIndex = 38
          Me.RotateY.Tag = "^((3[0-5][0-9])|(2[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
          Me.RotateY.Text = "0"
          '
          'RotateX
          '
          Me.RotateX.Location = New System.Drawing.Point(223, 104)
          Me.RotateX.Name = "RotateX"
          Me.RotateX.Size = New System.Drawing.Size(58, 20)
          Me.RotateX.TabIndex = 36
          Me.RotateX.Tag = "^((3[0-5][0-9])|(2[0-9][0-9])|(1[0-9][0-9])|([0-9][0-9])|([0-9]))$"
          Me.RotateX.Text = "0"
          '
          'PosZ
          '
          Me.PosZ.BackColor = System.Drawing.Color.White
          Me.PosZ.Location = New System.Drawing.Point(462, 78)
          Me.PosZ.Name = "PosZ"
          Me.PosZ.Size = New System.Drawing.Size(58, 20)
          Me.PosZ.TabIndex = 33
          Me.PosZ.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.PosZ.Text = "0.00"
          '
          'PosY
          '
          Me.PosY.BackColor = System.Drawing.Color.White
          Me.PosY.Location = New System.Drawing.Point(344, 79)
          Me.PosY.Name = "PosY"
          Me.PosY.Size = New System.Drawing.Size(58, 20)
          Me.PosY.TabIndex = 31
          Me.PosY.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.PosY.Text = "0.00"
          '
          'PosX
          '
          Me.PosX.BackColor = System.Drawing.Color.White
          Me.PosX.Location = New System.Drawing.Point(223, 78)
          Me.PosX.Name = "PosX"
          Me.PosX.Size = New System.Drawing.Size(58, 20)
          Me.PosX.TabIndex = 29
          Me.PosX.Tag = "^(([+-]?\d+(\.\d*)?)|([+-]?(\d*\.)?\d+))$"
          Me.PosX.Text = "0.00"
          '
          'lblSize
          '
          Me.lblSize.AutoSize = True
          Me.lblSize.Location = New System.Drawing.Point(122, 132)
          Me.lblSize.Name = "lblSize"
          Me.lblSize.Size = New System.Drawing.Size(27, 13)
          Me.lblSize.TabIndex = 41
          Me.lblSize.Text = "Size"
          '
          'lblRotate
          '
          Me.lblRotate.AutoSize = True
          Me.lblRotate.Location = New System.Drawing.Point(122, 105)
          Me.lblRotate.Name = "lblRotate"
          Me.lblRotate.Size = New System.Drawing.Size(75, 13)
          Me.lblRotate.TabIndex = 34
          Me.lblRotate.Text = "Rotate (0-360)"
          '
          'lblPosition
          '
          Me.lblPosition.AutoSize = True
          Me.lblPosition.Location = New System.Drawing.Point(122, 81)
          Me.lblPosition.Name = "lblPosition"
          Me.lblPosition.Size = New System.Drawing.Size(44, 13)
          Me.lblPosition.TabIndex = 27
          Me.lblPosition.Text = "Position"
          '
          'lblflip
          '
          Me.lblflip.AutoSize = True
          Me.lblflip.Location = New System.Drawing.Point(122, 54)
          Me.lblflip.Name = "lblflip"
          Me.lblflip.Size = New System.Drawing.Size(23, 13)
          Me.lblflip.TabIndex = 17
          Me.lblflip.Text = "Flip"
          '
          'lblCenter
          '
          Me.lblCenter.AutoSize = True
          Me.lblCenter.Location = New System.Drawing.Point(122, 21)
          Me.lblCenter.Name = "lblCenter"
          Me.lblCenter.Size = New System.Drawing.Size(38, 13)
          Me.lblCenter.TabIndex = 7
          Me.lblCenter.Text = "Center"
          '
          'grpInput
          '
          Me.grpInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
          Me.grpInput.Controls.Add(Me.InUseFile)
          Me.grpInput.Controls.Add(Me.InUseFolder)
          Me.grpInput.Controls.Add(Me.Viewer)
          Me.grpInput.Controls.Add(Me.InfoTool)
          Me.grpInput.Controls.Add(Me.DialogIn1)
          Me.grpInput.Controls.Add(Me.lblInput)
          Me.grpInput.Controls.Add(Me.In1)
          Me.grpInput.Location = New System.Drawing.Point(-1, 72)
          Me.grpInput.Margin = New System.Windows.Forms.Padding(0)
          Me.grpInput.Name = "grpInput"
          Me.grpInput.Padding = New System.Windows.Forms.Padding(0)
          Me.grpInput.Size = New System.Drawing.Size(590, 50)
          Me.grpInput.TabIndex = 76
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
          Me.InUseFile.Location = New System.Drawing.Point(148, 15)
          Me.InUseFile.Name = "InUseFile"
          Me.InUseFile.Size = New System.Drawing.Size(39, 25)
          Me.InUseFile.TabIndex = 54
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
          Me.InUseFolder.Location = New System.Drawing.Point(80, 15)
          Me.InUseFolder.Name = "InUseFolder"
          Me.InUseFolder.Size = New System.Drawing.Size(65, 25)
          Me.InUseFolder.TabIndex = 53
          Me.InUseFolder.Text = "Folder"
          Me.InUseFolder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
          Me.ToolTip1.SetToolTip(Me.InUseFolder, "Batch process all VOBJ/OBJ files in the selected folder")
          Me.InUseFolder.UseVisualStyleBackColor = False
          '
          'Viewer
          '
          Me.Viewer.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
          Me.Viewer.Cursor = System.Windows.Forms.Cursors.Hand
          Me.Viewer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.Viewer.ImageAlign = System.Drawing.ContentAlignment.TopCenter
          Me.Viewer.Location = New System.Drawing.Point(543, 19)
          Me.Viewer.Margin = New System.Windows.Forms.Padding(1)
          Me.Viewer.Name = "Viewer"
          Me.Viewer.Size = New System.Drawing.Size(20, 19)
          Me.Viewer.TabIndex = 5
          Me.Viewer.Text = "v"
          Me.ToolTip1.SetToolTip(Me.Viewer, "View the VOBJ in the external VOBJ Viewer tool")
          Me.Viewer.UseVisualStyleBackColor = False
          '
          'InfoTool
          '
          Me.InfoTool.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
          Me.InfoTool.Cursor = System.Windows.Forms.Cursors.Hand
          Me.InfoTool.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.InfoTool.ImageAlign = System.Drawing.ContentAlignment.TopCenter
          Me.InfoTool.Location = New System.Drawing.Point(517, 19)
          Me.InfoTool.Name = "InfoTool"
          Me.InfoTool.Size = New System.Drawing.Size(20, 19)
          Me.InfoTool.TabIndex = 4
          Me.InfoTool.Text = "i"
          Me.ToolTip1.SetToolTip(Me.InfoTool, "VOBJ Info and Manual Editor")
          Me.InfoTool.UseVisualStyleBackColor = False
          '
          'DialogIn1
          '
          Me.DialogIn1.Cursor = System.Windows.Forms.Cursors.Hand
          Me.DialogIn1.Location = New System.Drawing.Point(491, 19)
          Me.DialogIn1.Name = "DialogIn1"
          Me.DialogIn1.Size = New System.Drawing.Size(20, 19)
          Me.DialogIn1.TabIndex = 3
          Me.DialogIn1.Text = ">"
          Me.DialogIn1.UseVisualStyleBackColor = True
          '
          'lblInput
          '
          Me.lblInput.AutoSize = True
          Me.lblInput.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblInput.Location = New System.Drawing.Point(23, 16)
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
          Me.In1.Location = New System.Drawing.Point(191, 19)
          Me.In1.Multiline = True
          Me.In1.Name = "In1"
          Me.In1.Size = New System.Drawing.Size(294, 20)
          Me.In1.TabIndex = 2
          Me.In1.Tag = "^[^/?*<>|]+$"
          '
          'grpHeader
          '
          Me.grpHeader.BackColor = System.Drawing.Color.White
          Me.grpHeader.Controls.Add(Me.LinkLabel1)
          Me.grpHeader.Controls.Add(Me.Version)
          Me.grpHeader.Controls.Add(Me.lblVersionLabel)
          Me.grpHeader.Controls.Add(Me.lblQualaZa)
          Me.grpHeader.Controls.Add(Me.lblToolTitle)
          Me.grpHeader.Controls.Add(Me.lblOSDMHeader)
          Me.grpHeader.Location = New System.Drawing.Point(-1, -5)
          Me.grpHeader.Margin = New System.Windows.Forms.Padding(0)
          Me.grpHeader.Name = "grpHeader"
          Me.grpHeader.Padding = New System.Windows.Forms.Padding(0)
          Me.grpHeader.Size = New System.Drawing.Size(590, 84)
          Me.grpHeader.TabIndex = 77
          Me.grpHeader.TabStop = False
          '
          'LinkLabel1
          '
          Me.LinkLabel1.AutoSize = True
          Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.LinkLabel1.Location = New System.Drawing.Point(464, 29)
          Me.LinkLabel1.Name = "LinkLabel1"
          Me.LinkLabel1.Size = New System.Drawing.Size(80, 13)
          Me.LinkLabel1.TabIndex = 6
          Me.LinkLabel1.TabStop = True
          Me.LinkLabel1.Text = "QualaZa.example"
          '
          'Version
          '
          Me.Version.AutoSize = True
          Me.Version.ForeColor = System.Drawing.Color.Gray
          Me.Version.Location = New System.Drawing.Point(507, 13)
          Me.Version.Name = "Version"
          Me.Version.Size = New System.Drawing.Size(29, 13)
          Me.Version.TabIndex = 5
          Me.Version.Text = "V0.0"
          '
          'lblVersionLabel
          '
          Me.lblVersionLabel.AutoSize = True
          Me.lblVersionLabel.ForeColor = System.Drawing.Color.Gray
          Me.lblVersionLabel.Location = New System.Drawing.Point(464, 13)
          Me.lblVersionLabel.Name = "lblVersionLabel"
          Me.lblVersionLabel.Size = New System.Drawing.Size(42, 13)
          Me.lblVersionLabel.TabIndex = 3
          Me.lblVersionLabel.Text = "Version"
          '
          'lblQualaZa
          '
          Me.lblQualaZa.AutoSize = True
          Me.lblQualaZa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblQualaZa.ForeColor = System.Drawing.Color.Navy
          Me.lblQualaZa.Location = New System.Drawing.Point(254, 22)
          Me.lblQualaZa.Name = "lblQualaZa"
          Me.lblQualaZa.Size = New System.Drawing.Size(94, 20)
          Me.lblQualaZa.TabIndex = 2
          Me.lblQualaZa.Text = "by Zendedex/JALRINIX"
          '
          'lblToolTitle
          '
          Me.lblToolTitle.AutoSize = True
          Me.lblToolTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblToolTitle.Location = New System.Drawing.Point(0, 42)
          Me.lblToolTitle.Name = "lblToolTitle"
          Me.lblToolTitle.Size = New System.Drawing.Size(389, 25)
          Me.lblToolTitle.TabIndex = 1
          Me.lblToolTitle.Text = "Vector + 3D Ball Object Manipulator"
          '
          'lblOSDMHeader
          '
          Me.lblOSDMHeader.AutoSize = True
          Me.lblOSDMHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
          Me.lblOSDMHeader.ForeColor = System.Drawing.Color.Navy
          Me.lblOSDMHeader.Location = New System.Drawing.Point(1, 22)
          Me.lblOSDMHeader.Name = "lblOSDMHeader"
          Me.lblOSDMHeader.Size = New System.Drawing.Size(247, 20)
          Me.lblOSDMHeader.TabIndex = 0
          Me.lblOSDMHeader.Text = "OSDM - Oldskool Demomaker"
          '
          'ToolTip1
          '
          Me.ToolTip1.AutomaticDelay = 100
          Me.ToolTip1.IsBalloon = True
          Me.ToolTip1.ShowAlways = True
          Me.ToolTip1.StripAmpersands = True
          Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
          Me.ToolTip1.ToolTipTitle = "Quick Help"
          '
          'frmMain
          '
          Me.AcceptButton = Me.Viewer
          Me.AllowDrop = True
          Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
          Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
          Me.ClientSize = New System.Drawing.Size(574, 518)
          Me.Controls.Add(Me.grpHeader)
          Me.Controls.Add(Me.grpInput)
          Me.Controls.Add(Me.grpAdjust)
          Me.Controls.Add(Me.grpClone)
          Me.Controls.Add(Me.grpMerge)
          Me.Controls.Add(Me.grpOutput)
          Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
          Me.HelpButton = True
          Me.MaximizeBox = False
          Me.Name = "frmMain"
          Me.Text = "OSDM - VOBJ Tool"
          Me.grpOutput.ResumeLayout(False)
          Me.grpOutput.PerformLayout()
          Me.grpMerge.ResumeLayout(False)
          Me.grpMerge.PerformLayout()
          Me.grpClone.ResumeLayout(False)
          Me.grpClone.PerformLayout()
          CType(Me.CloneOff, System.ComponentModel.ISupportInitialize).EndInit()
          CType(Me.CloneOn, System.ComponentModel.ISupportInitialize).EndInit()
          Me.grpAdjust.ResumeLayout(False)
          Me.grpAdjust.PerformLayout()
          Me.GroupBox7.ResumeLayout(False)
          Me.GroupBox5.ResumeLayout(False)
          Me.GroupBox4.ResumeLayout(False)
          Me.GroupBox3.ResumeLayout(False)
          Me.GroupBox2.ResumeLayout(False)
          Me.GroupBox1.ResumeLayout(False)
          Me.GroupBox1.PerformLayout()
          Me.grpInput.ResumeLayout(False)
          Me.grpInput.PerformLayout()
          Me.grpHeader.ResumeLayout(False)
          Me.grpHeader.PerformLayout()
          Me.ResumeLayout(False)

     End Sub
End Class
End Namespace
