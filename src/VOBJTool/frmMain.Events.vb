' Runs the main window: it starts up, validates its fields and opens the other tool windows from
' its buttons. Main_Load reads settings and the command line, builds the bottom button row in
' AddButtons, sets Formloaded and lays the row out. From then on, ValidateForm recomputes the
' switch states, the group status labels and whether Go and Edit are enabled, all from the current
' field values. Each button that opens another window first saves the main settings and gives that
' window this form's size and position. It then hides this form while the child runs modally,
' disposes the child, and shows this form again unless bQuitting was set. GetToolSettings copies
' every field into one CTool object.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO

Namespace VOBJTool
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole form state from scratch on every call, in three passes: mirrored switch
    ''' and text state, numeric validation into per-group flags, then group labels and button
    ''' enabling.
    ''' </summary>
    Public Sub ValidateForm()


        ' Main_Load sets Formloaded only near its end, so any call made earlier returns without
        ' touching the controls.
        If Formloaded = True Then

            'Buttons
            If CenterXOn.Checked = True Then
                ' SetSwitch gets 1 when the On radio is checked and 0 otherwise; the same pattern
                ' repeats for each centering and flipping axis.
                SetSwitch(CenterXOn, CenterXOff, 1)
            Else
                SetSwitch(CenterXOn, CenterXOff, 0)
            End If

            If CenterYOn.Checked = True Then
                SetSwitch(CenterYOn, CenterYOff, 1)
            Else
                SetSwitch(CenterYOn, CenterYOff, 0)
            End If

            If CenterZOn.Checked = True Then
                SetSwitch(CenterZOn, CenterZOff, 1)
            Else
                SetSwitch(CenterZOn, CenterZOff, 0)
            End If

            If FlipXOn.Checked = True Then
                SetSwitch(FlipXOn, FlipXOff, 1)
            Else
                SetSwitch(FlipXOn, FlipXOff, 0)
            End If

            If FlipYOn.Checked = True Then
                SetSwitch(FlipYOn, FlipYOff, 1)
            Else
                SetSwitch(FlipYOn, FlipYOff, 0)
            End If

            If FlipZOn.Checked = True Then
                SetSwitch(FlipZOn, FlipZOff, 1)
            Else
                SetSwitch(FlipZOn, FlipZOff, 0)
            End If

            If InUseFile.Checked = True Then
                InUseFile.ForeColor = Color.Black
                InUseFolder.ForeColor = Color.LightGray

                ' The codes assigned here are passed to Interfaces.ValueCheck in the validation
                ' pass below, so they must be set first; switching between file and folder mode
                ' changes what In1 and Out are checked with.
                In1.AccessibleDescription = "R"
                Out.AccessibleDescription = "RO"
            Else
                InUseFolder.ForeColor = Color.Black
                InUseFile.ForeColor = Color.LightGray

                In1.AccessibleDescription = "D"
                Out.AccessibleDescription = "DO"
            End If

            If OutUseCustom.Checked = True Then
                OutUseCustom.ForeColor = Color.Black
                OutUseInput.ForeColor = Color.LightGray
                Out.Enabled = True
                Out.BackColor = Color.White
                Out.ForeColor = Color.Black
                DialogOut.Visible = True
            Else
                OutUseInput.ForeColor = Color.Black
                OutUseCustom.ForeColor = Color.LightGray
                ' With the input path chosen as output, Out copies In1 before DetermineOutFileName
                ' runs and is disabled so it cannot be edited.
                Out.Text = In1.Text
                Out.Enabled = False
                Out.BackColor = grpOutput.BackColor
                Out.ForeColor = Color.Gray
                DialogOut.Visible = False
            End If

            ' Runs after Out has been mirrored or unlocked, so it sees the current output text.
            Call DetermineOutFileName()

            ' Proportional scaling copies the X size into Y and Z before validation, so only the X
            ' field's value decides the checks and the adjustment test below.
            If bPropScale = True Then
                SizeZ.Text = SizeX.Text
                SizeY.Text = SizeX.Text
            End If
            If bPropscaleClone = True Then
                CloneSizeY.Text = CloneSizeX.Text
                CloneSizeZ.Text = CloneSizeX.Text
            End If


            'Validation
            Dim Solo As Integer = 1
            ' Each flag starts at 1 and any failing ValueCheck in its group drops it to 0: Solo is
            ' In1, Two the position, rotation and size fields, Three the clone distance and clone
            ' size fields, Four In2, Five Out. Every field is still passed to ValueCheck after an
            ' earlier one fails.
            Dim Two As Integer = 1
            Dim Three As Integer = 1
            Dim Four As Integer = 1
            Dim Five As Integer = 1

            ' AllOkay is the shared result that decides Go at the end; it starts at 1 and every
            ' later step can only lower it.
            AllOkay = 1

            If Interfaces.ValueCheck(Out.Text, Out.Tag, Out.AccessibleDescription, Out.Name, Out) = False Then Five = 0
            If Interfaces.ValueCheck(In2.Text, In2.Tag, In2.AccessibleDescription, In2.Name, In2) = False Then Four = 0
            If Interfaces.ValueCheck(In1.Text, In1.Tag, In1.AccessibleDescription, In1.Name, In1) = False Then Solo = 0

            If Interfaces.ValueCheck(PosZ.Text, PosZ.Tag, PosZ.AccessibleDescription, PosZ.Name, PosZ) = False Then Two = 0
            If Interfaces.ValueCheck(PosY.Text, PosY.Tag, PosY.AccessibleDescription, PosY.Name, PosY) = False Then Two = 0
            If Interfaces.ValueCheck(PosX.Text, PosX.Tag, PosX.AccessibleDescription, PosX.Name, PosX) = False Then Two = 0
            If Interfaces.ValueCheck(RotateZ.Text, RotateZ.Tag, RotateZ.AccessibleDescription, RotateZ.Name, RotateZ) = False Then Two = 0
            If Interfaces.ValueCheck(RotateY.Text, RotateY.Tag, RotateY.AccessibleDescription, RotateY.Name, RotateY) = False Then Two = 0
            If Interfaces.ValueCheck(RotateX.Text, RotateX.Tag, RotateX.AccessibleDescription, RotateX.Name, RotateX) = False Then Two = 0
            If Interfaces.ValueCheck(SizeZ.Text, SizeZ.Tag, SizeZ.AccessibleDescription, SizeZ.Name, SizeZ) = False Then Two = 0
            If Interfaces.ValueCheck(SizeY.Text, SizeY.Tag, SizeY.AccessibleDescription, SizeY.Name, SizeY) = False Then Two = 0
            If Interfaces.ValueCheck(SizeX.Text, SizeX.Tag, SizeX.AccessibleDescription, SizeX.Name, SizeX) = False Then Two = 0

            If Interfaces.ValueCheck(DistZ.Text, DistZ.Tag, DistZ.AccessibleDescription, DistZ.Name, DistZ) = False Then Three = 0
            If Interfaces.ValueCheck(DistY.Text, DistY.Tag, DistY.AccessibleDescription, DistY.Name, DistY) = False Then Three = 0
            If Interfaces.ValueCheck(DistX.Text, DistX.Tag, DistX.AccessibleDescription, DistX.Name, DistX) = False Then Three = 0

            If Interfaces.ValueCheck(CloneSizeZ.Text, CloneSizeZ.Tag, CloneSizeZ.AccessibleDescription, CloneSizeZ.Name, CloneSizeZ) = False Then Three = 0
            If Interfaces.ValueCheck(CloneSizeY.Text, CloneSizeY.Tag, CloneSizeY.AccessibleDescription, CloneSizeY.Name, CloneSizeY) = False Then Three = 0
            If Interfaces.ValueCheck(CloneSizeX.Text, CloneSizeX.Tag, CloneSizeX.AccessibleDescription, CloneSizeX.Name, CloneSizeX) = False Then Three = 0

            ' Any failed group clears AllOkay, In2 through Four included; an In1 that passes
            ' ValueCheck but does not exist on disk does not clear it here.
            If Solo = 0 Or Two = 0 Or Three = 0 Or Four = 0 Or Five = 0 Then
                AllOkay = 0
            End If
            'End Validation

            'Updates

            If (InUseFile.Checked = True And System.IO.File.Exists(In1.Text) = True) Or InUseFolder.Checked = True And My.Computer.FileSystem.DirectoryExists(In1.Text) = True Then
                UpdateGroupLabels(grpInput, 1)

                ' Edit, InfoTool and Viewer work on a single file, so folder mode hides them even
                ' when the folder exists.
                If InUseFolder.Checked = True Then
                    btnEdit.Enabled = False
                    InfoTool.Visible = False
                    Viewer.Visible = False
                Else
                    btnEdit.Enabled = True
                    InfoTool.Visible = True
                    Viewer.Visible = True
                End If
            Else
                UpdateGroupLabels(grpInput, 0)

                InfoTool.Visible = False
                Viewer.Visible = False
                btnEdit.Enabled = False
            End If

            UpdateGroupLabels(grpAdjust, 0)

            ' Option Strict Off lets PosX.Text <> 0 compare text with a number by converting the
            ' text, which throws for non-numeric text; AndAlso skips the whole test when Two is 0,
            ' so only validated fields reach those conversions. The group lights when any value
            ' differs from the identity transform: with all positions and rotations "0" and SizeX
            ' "2.5", SizeX <> 1 is True and the status becomes 1, while "1.0" in every size field
            ' compares equal to 1 and leaves it at 0.
            If Two = 1 AndAlso (PosX.Text <> 0 Or PosY.Text <> 0 Or PosZ.Text <> 0 Or RotateX.Text <> 0 Or RotateY.Text <> 0 Or RotateZ.Text <> 0 Or SizeX.Text <> 1 Or SizeY.Text <> 1 Or SizeZ.Text <> 1 Or FlipZOn.Checked = True Or FlipYOn.Checked = True Or FlipXOn.Checked = True Or CenterZOn.Checked = True Or CenterYOn.Checked = True Or CenterXOn.Checked = True) Then

                UpdateGroupLabels(grpAdjust, 1)
            End If

            ' Clone indicators and status are reset to off first and turned on only when Three
            ' passed and at least one distance is nonzero; clone sizes alone never turn them on.
            CloneOff.Visible = True
            CloneOn.Visible = False
            UpdateGroupLabels(grpClone, 0)
            If Three = 1 AndAlso (DistX.Text <> 0 Or DistY.Text <> 0 Or DistZ.Text <> 0) Then
                CloneOff.Visible = False
                CloneOn.Visible = True
                UpdateGroupLabels(grpClone, 1)
            End If

            ' The merge status only reflects whether In2 names an existing file and does not touch
            ' AllOkay.
            If System.IO.File.Exists(In2.Text) = True Then
                UpdateGroupLabels(grpMerge, 1)
            Else
                UpdateGroupLabels(grpMerge, 0)
            End If

            ' Blank output text fails here even when Five passed.
            If Five = 1 And Trim(Out.Text) <> "" Then
                ' In file mode, the output is accepted unless it names an existing directory, so a
                ' file that does not exist yet is fine; in folder mode, it must be an existing
                ' directory. Either failure clears AllOkay.
                If (InUseFile.Checked = True And System.IO.Directory.Exists(Out.Text) = False) Or InUseFolder.Checked = True And My.Computer.FileSystem.DirectoryExists(Out.Text) = True Then
                    UpdateGroupLabels(grpOutput, 1)
                Else
                    UpdateGroupLabels(grpOutput, 0)
                    AllOkay = 0
                End If
            Else
                UpdateGroupLabels(grpOutput, 0)
                AllOkay = 0
            End If

            ' Go is enabled exactly when every step above left AllOkay at 1.
            If AllOkay = 1 Then
                btnGo.Enabled = True
            Else
                btnGo.Enabled = False
            End If
            'End Updates
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: Formloaded is set only after settings are read and converted to arrays,
    ''' so ValidateForm stays inert during setup, and PositionControls needs the buttons that
    ''' AddButtons creates.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ReadOptimizationSettings()  'BEFORE ANYTHING ELSE, PULL IN THE SESSION OPTIMIZATIONS()
        ' Settings read back as the string "1" switch a feature on; any other value leaves it off.
        If GetProgramSetting("optdebug") = "1" Then DebuggingEnabled = True
        CheckCommandLineOptions() 'check for CMDLine options

        If GetProgramSetting("optcheckforupd") = "1" Then
            ' The download prompt appears only when CheckForProgramUpdates returns 1, and a
            ' DownloadUpdate result of -1 is the only case reported as a failure.
            If CheckForProgramUpdates() = 1 Then
                If MsgBox("A new Update for the Tool is available. Would you like to Download and Install the new Version?", MsgBoxStyle.YesNo, "A New Version is Available") = vbYes Then
                    If DownloadUpdate() = -1 Then
                        MsgBox("I am sorry, but I am unable to download or install the new version of the tool. Please visit http://www.vobjtool-updates.example/vobjtool and download the new version of the tool manually or try again later.")
                    End If
                End If
            End If
        End If

        Me.Text = ApplicationTitle & " V" & VersionNumber
        Version.Text = VersionNumber
        In1.AllowDrop = True
        In2.AllowDrop = True
        ' Centers the form on the primary screen's working area: a working area 1040 high and a
        ' form 600 high give Top = 520 - 300 = 220, and CInt rounds any half pixel.
        Me.Top = CInt((Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
        Me.Left = CInt((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2))
        Call ReadOptimizationSettings()
        AddButtons() 'ADD THE NEW BUTTONS
        BackupGroupBackColor(grpInput)
        BackupGroupBackColor(grpAdjust)
        BackupGroupBackColor(grpMerge)
        BackupGroupBackColor(grpClone)
        BackupGroupBackColor(grpOutput)
        CreateFormToolTips()
        GetSettings()
        SettingsStringsToArrays()
        ' From here on ValidateForm does its work; everything above ran while it was still inert.
        Formloaded = True
        PositionControls()
        Call ReadMainToolSettings()
    End Sub

    ''' <summary>
    ''' Builds the bottom row of gradient buttons in code. Their handlers carry no Handles clause,
    ''' so AddHandler is their only link to the Click events. CreateControl creates each button's
    ''' window handle before the button is added to Controls.
    ''' </summary>
    Private Sub AddButtons()
        'Add help
        btnHelp = New GButton
        btnHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
        btnHelp.Name = "btnHelp"
        btnHelp.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Bold)
        btnHelp.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnHelp.UseMnemonic = True
        btnHelp.ForeColor = Color.White
        btnHelp.Text = "?"
        btnHelp.Width = 50
        btnHelp.Height = 50
        btnHelp.Enabled = True
        btnHelp.Cursor = Cursors.Hand
        btnHelp.CreateControl()
        Me.Controls.Add(btnHelp)
        AddHandler btnHelp.Click, AddressOf btnHelp_Click

        'the tool windows
        btnTools = New GButton
        btnTools.BeginColor = Color.Blue
        btnTools.EndColor = Color.White
        btnTools.Name = "btnTools"
        btnTools.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnTools.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnTools.UseMnemonic = True
        btnTools.ForeColor = Color.White
        ' The & marks the Alt-key shortcut, here Alt+T.
        btnTools.Text = "&Tools"
        btnTools.Width = 75
        btnTools.Height = 50
        btnTools.Enabled = True
        btnTools.Cursor = Cursors.Hand
        btnTools.CreateControl()
        Me.Controls.Add(btnTools)
        AddHandler btnTools.Click, AddressOf btnTools_Click

        btnObjGen = New GButton
        btnObjGen.BeginColor = Color.Blue
        btnObjGen.EndColor = Color.White
        btnObjGen.Name = "btnObjGen"
        btnObjGen.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnObjGen.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnObjGen.UseMnemonic = True
        btnObjGen.ForeColor = Color.White
        btnObjGen.Text = "&ObjGen"
        btnObjGen.Width = 85
        btnObjGen.Height = 50
        btnObjGen.Enabled = True
        btnObjGen.Cursor = Cursors.Hand
        btnObjGen.CreateControl()
        Me.Controls.Add(btnObjGen)
        AddHandler btnObjGen.Click, AddressOf btnObjGen_Click

        btnSet = New GButton
        btnSet.BeginColor = Color.Blue
        btnSet.EndColor = Color.White
        btnSet.Name = "btnSet"
        btnSet.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnSet.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnSet.UseMnemonic = True
        btnSet.ForeColor = Color.White
        btnSet.Text = "&Set"
        btnSet.Width = 60
        btnSet.Height = 50
        btnSet.Enabled = True
        btnSet.Cursor = Cursors.Hand
        btnSet.CreateControl()
        Me.Controls.Add(btnSet)
        AddHandler btnSet.Click, AddressOf btnSet_Click

        ' Edit and Go start disabled; ValidateForm enables them for valid input.
        btnEdit = New GButton
        btnEdit.BeginColor = Color.Blue
        btnEdit.EndColor = Color.White
        btnEdit.Name = "btnEdit"
        btnEdit.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnEdit.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnEdit.UseMnemonic = True
        btnEdit.ForeColor = Color.White
        btnEdit.Text = "&Edit"
        btnEdit.Width = 60
        btnEdit.Height = 50
        btnEdit.Enabled = False
        btnEdit.Cursor = Cursors.Hand
        btnEdit.CreateControl()
        Me.Controls.Add(btnEdit)
        AddHandler btnEdit.Click, AddressOf btnEdit_Click

        btnGo = New GButton
        btnGo.BeginColor = Color.Green
        btnGo.EndColor = Color.White
        btnGo.Name = "btnGo"
        btnGo.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnGo.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnGo.UseMnemonic = True
        btnGo.ForeColor = Color.White
        btnGo.Text = "&Go"
        btnGo.Width = 70
        btnGo.Height = 50
        btnGo.Enabled = False
        btnGo.Cursor = Cursors.Hand
        btnGo.CreateControl()
        Me.Controls.Add(btnGo)
        AddHandler btnGo.Click, AddressOf btnGo_Click

        btnQuit = New GButton
        btnQuit.BeginColor = Color.Red
        btnQuit.EndColor = Color.White
        btnQuit.Name = "btnQuit"
        btnQuit.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnQuit.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnQuit.UseMnemonic = True
        btnQuit.ForeColor = Color.White
        btnQuit.Text = "&QUIT"
        btnQuit.Width = 75
        btnQuit.Height = 50
        btnQuit.Enabled = True
        btnQuit.Cursor = Cursors.Hand
        btnQuit.CreateControl()
        Me.Controls.Add(btnQuit)
        AddHandler btnQuit.Click, AddressOf btnQuit_Click
    End Sub

    ''' <summary>
    ''' For an 800 by 600 form, every button gets Top = 600 - 50 - 40 = 510. Help sits at Left 10,
    ''' Tools at 70, ObjGen at 155, Set at 250 and Edit at 320; Quit sits at 800 - 75 - 20 = 705 and
    ''' Go at 705 - 70 - 20 = 615. Each IsNot Nothing check makes a call do nothing for a button
    ''' that does not exist yet.
    ''' </summary>
    Private Sub PositionControls()
        ' Help and the tool windows run left to right from 10 with 10 pixel gaps; Quit is
        ' right-aligned and Go sits left of it. Me.Height includes the title bar and borders, so
        ' the extra 40 pixels lift the buttons into the client area.
        If btnHelp IsNot Nothing Then
            btnHelp.Top = Me.Height - btnHelp.Height - 40
            btnHelp.Left = 10
            btnHelp.Visible = True
            btnHelp.BringToFront()
        End If
        If btnTools IsNot Nothing Then
            btnTools.Top = Me.Height - btnTools.Height - 40
            btnTools.Left = btnHelp.Left + btnHelp.Width + 10
            btnTools.Visible = True
            btnTools.BringToFront()
        End If
        If btnObjGen IsNot Nothing Then
            btnObjGen.Top = Me.Height - btnObjGen.Height - 40
            btnObjGen.Left = btnTools.Left + btnTools.Width + 10
            btnObjGen.Visible = True
            btnObjGen.BringToFront()
        End If
        If btnSet IsNot Nothing Then
            btnSet.Top = Me.Height - btnSet.Height - 40
            btnSet.Left = btnObjGen.Left + btnObjGen.Width + 10
            btnSet.Visible = True
            btnSet.BringToFront()
        End If
        If btnEdit IsNot Nothing Then
            btnEdit.Top = Me.Height - btnEdit.Height - 40
            btnEdit.Left = btnSet.Left + btnSet.Width + 10
            btnEdit.Visible = True
            btnEdit.BringToFront()
        End If
        If btnQuit IsNot Nothing Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            btnQuit.Left = Me.Width - btnQuit.Width - 20
            btnQuit.Visible = True
            btnQuit.BringToFront()
        End If
        If btnGo IsNot Nothing Then
            btnGo.Top = Me.Height - btnGo.Height - 40
            ' Go is placed from Quit's Left, so Quit must be positioned first.
            btnGo.Left = btnQuit.Left - btnGo.Width - 20
            btnGo.Visible = True
            btnGo.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the button row on the bottom edge, and Quit and Go on the right edge, whenever the
    ''' window changes size.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionControls()
    End Sub

    ''' <summary>
    ''' The child windows open at the position kept here (MainFormTopPosition/MainFormLeftPosition).
    ''' </summary>
    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move, Me.ResizeEnd
        ' Also runs on ResizeEnd, so the stored position stays current after a resize drags the
        ' top or left edge.
        MainFormTopPosition = Me.Top
        MainFormLeftPosition = Me.Left
    End Sub

    ''' <summary>
    ''' Closing the window keeps the values as Quit does, so the next start restores them.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveMainToolSettings()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LaunchHelp("index.html")
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", MsgBoxStyle.YesNo, "Quit Application") = MsgBoxResult.Yes Then
            SaveMainToolSettings()
            QuitProgram()
        End If
    End Sub

    ''' <summary>
    ''' bQuitting is set before Close so that a button handler still waiting in a child window's
    ''' ShowDialog sees it once that call returns, and does not show this form again.
    ''' </summary>
    Public Sub QuitProgram()
        bQuitting = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each child-window handler follows the same order: save settings, give the child this form's
    ''' bounds so it opens in place, hide this form, block in ShowDialog until the child closes,
    ''' dispose it, then show this form again unless a quit was requested meanwhile. Lines after
    ''' ShowDialog run only once the child has closed.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Records "main" in Interfaces.sTask before the processing window opens.
        Interfaces.sTask = "main"
        SaveMainToolSettings()
        frmProcessing.Width = Me.Width
        frmProcessing.Height = Me.Height
        frmProcessing.Top = Me.Top
        frmProcessing.Left = Me.Left
        Me.Hide()
        frmProcessing.Activate()
        frmProcessing.ShowDialog()
        frmProcessing.BringToFront()
        ' frmProcessing is the form's default instance; after Dispose, My.Forms creates a new one
        ' on the next access, so each opening starts with fresh form state.
        frmProcessing.Dispose()
        If bQuitting = False Then
            Me.Show()
            Me.BringToFront()
        End If
    End Sub

    Private Sub btnTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveMainToolSettings()
        frmTools.Width = Me.Width
        frmTools.Height = Me.Height
        frmTools.Top = Me.Top
        frmTools.Left = Me.Left
        Me.Hide()
        frmTools.Activate()
        frmTools.ShowDialog()
        frmTools.BringToFront()
        frmTools.Dispose()
        If bQuitting = False Then
            Me.Show()
            Me.BringToFront()
        End If
    End Sub

    Private Sub btnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveMainToolSettings()
        frmSettings.Width = Me.Width
        frmSettings.Height = Me.Height
        frmSettings.Top = Me.Top
        frmSettings.Left = Me.Left
        Me.Hide()
        frmSettings.Activate()
        frmSettings.ShowDialog()
        frmSettings.BringToFront()
        frmSettings.Dispose()
        If bQuitting = False Then
            Me.Show()
            Me.BringToFront()
        End If
    End Sub

    Private Sub btnObjGen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveMainToolSettings()
        frmObjGen.Width = Me.Width
        frmObjGen.Height = Me.Height
        frmObjGen.Top = Me.Top
        frmObjGen.Left = Me.Left
        Me.Hide()
        frmObjGen.Refresh()
        frmObjGen.Activate()
        frmObjGen.ShowDialog()
        frmObjGen.BringToFront()
        frmObjGen.Dispose()
        If bQuitting = False Then
            Me.Show()
            Me.BringToFront()
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call EditVOBJ()
    End Sub

    ''' <summary>
    ''' Opens the info window on the file in In1, or does nothing when In1 is not an existing file,
    ''' as in folder mode.
    ''' </summary>
    Public Sub EditVOBJ()
        If System.IO.File.Exists(In1.Text) = True Then
            SaveMainToolSettings()
            ' The path must be handed over before ShowDialog, because ShowDialog blocks until the
            ' window closes.
            frmInfo.varFileName.Text = In1.Text
            frmInfo.Width = Me.Width
            frmInfo.Height = Me.Height
            frmInfo.Top = Me.Top
            frmInfo.Left = Me.Left
            Me.Hide()
            frmInfo.Refresh()
            frmInfo.Activate()
            frmInfo.ShowDialog()
            frmInfo.BringToFront()
            frmInfo.Dispose()
            If bQuitting = False Then
                Me.Show()
                Me.BringToFront()
            End If
        End If
    End Sub

    Private Sub InfoTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoTool.Click
        Call EditVOBJ()
    End Sub

    Private Sub Viewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Viewer.Click
        ' The viewer is launched only for an existing file; a folder or a blank path does nothing.
        If System.IO.File.Exists(In1.Text) = True Then
            LaunchVOBJViewer(In1.Text)
        End If
    End Sub

    Private Sub btnPropScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPropScale.Click
        Call PropScale()
    End Sub

    Private Sub btnPropScaleClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPropScaleClone.Click
        Call PropScaleClone()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If System.IO.File.Exists(In1.Text) = True Then
            SaveMainToolSettings()
            frmInfo.Width = Me.Width
            frmInfo.Height = Me.Height
            frmInfo.Top = Me.Top
            frmInfo.Left = Me.Left
            Me.Hide()
            frmInfo.Refresh()
            frmInfo.Activate()
            frmInfo.ShowDialog()
            frmInfo.BringToFront()
            frmInfo.Dispose()
            If bQuitting = False Then
                Me.Show()
                Me.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies every field into a new CTool. CDbl and CInt throw on text that is not numeric, so
    ''' this should only be called when the fields have passed validation, as they have whenever Go
    ''' is enabled.
    ''' </summary>
    Public Function GetToolSettings() As CTool
        Dim toolsettings As CTool

        toolsettings = New CTool

        toolsettings.In1 = In1.Text
        ' A merge path that is not an existing file is passed on as an empty string, not as the
        ' raw text.
        If System.IO.File.Exists(In2.Text) = True Then
            toolsettings.In2 = In2.Text
        Else
            toolsettings.In2 = ""
        End If
        toolsettings.Out = Out.Text


        toolsettings.ShiftX = CDbl(PosX.Text)
        toolsettings.ShiftY = CDbl(PosY.Text)
        toolsettings.ShiftZ = CDbl(PosZ.Text)

        toolsettings.ScaleX = CDbl(SizeX.Text)
        toolsettings.ScaleY = CDbl(SizeY.Text)
        toolsettings.ScaleZ = CDbl(SizeZ.Text)

        ' CInt rounds rotations to whole numbers, with ties going to the even number: "12.5" gives
        ' 12, "13.5" gives 14 and "12.6" gives 13.
        toolsettings.RotateX = CInt(RotateX.Text)
        toolsettings.RotateY = CInt(RotateY.Text)
        toolsettings.RotateZ = CInt(RotateZ.Text)

        toolsettings.CScaleX = CDbl(CloneSizeX.Text)
        toolsettings.CScaleY = CDbl(CloneSizeY.Text)
        toolsettings.CScaleZ = CDbl(CloneSizeZ.Text)

        toolsettings.CShiftX = CDbl(DistX.Text)
        toolsettings.CShiftY = CDbl(DistY.Text)
        toolsettings.CShiftZ = CDbl(DistZ.Text)

        toolsettings.CenterX = CenterXOn.Checked
        toolsettings.CenterY = CenterYOn.Checked
        toolsettings.CenterZ = CenterZOn.Checked
        toolsettings.FlipX = FlipXOn.Checked
        toolsettings.FlipY = FlipYOn.Checked
        toolsettings.FlipZ = FlipZOn.Checked

        ' Precision comes from the iprecision field, not from any control.
        toolsettings.Precision = iprecision

        ' The form's current bounds travel with the values.
        toolsettings.FormWidth = Me.Width
        toolsettings.FormHeight = Me.Height
        toolsettings.FormTop = Me.Top
        toolsettings.FormLeft = Me.Left

        GetToolSettings = toolsettings

    End Function

    Private Sub grpMerge_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpMerge.Enter

    End Sub
End Class
End Namespace
