' Runs the path pickers, drag-and-drop targets and live validation for a form. The form takes an
' input object file or folder, an optional second file for merging, an output path, and transform
' and clone values. Every dialog, drop and edit ends in ValidateForm. That method re-syncs the
' on/off switches, the file-or-folder mode styling and the output path, then runs ValueCheck on
' each field and marks each group box through UpdateGroupLabels. It enables btnGo only while the
' shared AllOkay flag stays 1, and does nothing until Formloaded is True, so events raised while
' the form is being built are ignored. Option Compare Text makes the string equality tests below
' case-insensitive.
Option Compare Text

Imports System.IO

Namespace WindowsApplication1
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In file mode this opens a file picker seeded from In1; in folder mode it opens a folder
    ''' browser. The two blocks are separate checks, so which one runs depends only on which mode
    ''' box is checked at click time.
    ''' </summary>
    Private Sub DialogIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogIn1.Click

        Dim strOpenPath As String
        Dim tmp As Integer
        If InUseFile.Checked = True Then
            'Open a file by Dialog
            If In1.Text <> "" Then
                'SET STARTING DIR
                strOpenPath = My.Computer.FileSystem.GetParentPath(In1.Text)
                ' The start folder is first the parent of the typed text, then refined: an
                ' existing file is preselected, an existing folder becomes the start itself, an
                ' existing parent is used with an empty name, and anything else just clears the
                ' name.
                OpenFileDialog1.InitialDirectory = strOpenPath
                If My.Computer.FileSystem.FileExists(In1.Text) = True Then
                    OpenFileDialog1.FileName = In1.Text
                ElseIf My.Computer.FileSystem.DirectoryExists(In1.Text) = True Then
                    strOpenPath = In1.Text
                    OpenFileDialog1.InitialDirectory = strOpenPath
                    OpenFileDialog1.FileName = ""
                ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In1.Text)) = True Then
                    strOpenPath = My.Computer.FileSystem.GetParentPath(In1.Text)
                    OpenFileDialog1.InitialDirectory = strOpenPath
                    OpenFileDialog1.FileName = ""
                Else
                    OpenFileDialog1.FileName = ""
                End If
            Else
                OpenFileDialog1.FileName = ""
            End If
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
            tmp = OpenFileDialog1.ShowDialog()
            ' tmp holds the DialogResult as an Integer; any result other than Cancel or Abort
            ' counts as acceptance, so OK proceeds.
            If Not tmp = Windows.Forms.DialogResult.Cancel And Not tmp = Windows.Forms.DialogResult.Abort Then
                If OpenFileDialog1.FileName <> "" Then
                    'PUT NEW PATH IN TEXTBOX
                    In1.Text = OpenFileDialog1.FileName
                    ' When the output follows the input, Out is copied here so both match before
                    ' validation reruns.
                    If OutUseInput.Checked = True Then
                        Out.Text = In1.Text
                    End If
                End If
                ' Runs even if the dialog returned an empty name, so the form state is refreshed
                ' either way.
                ValidateForm()
            End If
        End If

        If InUseFolder.Checked = True Then
            If In1.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) = True Then
                    ' Only an existing folder is preselected; otherwise the browser keeps its
                    ' previous SelectedPath, which may come from the output browser since both
                    ' handlers share FolderBrowserDialog1.
                    FolderBrowserDialog1.SelectedPath = In1.Text
                End If
            End If
            FolderBrowserDialog1.Description = "Select the Folder to process."
            FolderBrowserDialog1.ShowNewFolderButton = False
            ' Only OK is accepted here, unlike the Cancel/Abort test used for the file picker.
            tmp = FolderBrowserDialog1.ShowDialog()
            If tmp = Windows.Forms.DialogResult.OK Then
                In1.Text = FolderBrowserDialog1.SelectedPath
                ' DetermineOutFileName runs here and again inside ValidateForm.
                DetermineOutFileName()
                ValidateForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DialogIn1_Click for the output path: a save dialog in file mode, and a folder
    ''' browser that may create folders in folder mode.
    ''' </summary>
    Private Sub DialogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogOut.Click
        Dim strOpenPath As String
        Dim tmp As Integer
        If InUseFile.Checked = True Then
            ' Seeding rules: an existing file keeps its folder and full name; an existing folder
            ' gets the default name Out.vobj; a path whose parent exists keeps the parent and the
            ' typed name. If none match, the dialog keeps what it held from its previous use.
            If Out.Text <> "" Then
                'OPEN AT LOCATION WHERE LAST FILE WAS CHOSEN
                If My.Computer.FileSystem.FileExists(Out.Text) = True Then
                    strOpenPath = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = strOpenPath
                    SaveFileDialog1.FileName = Out.Text
                ElseIf My.Computer.FileSystem.DirectoryExists(Out.Text) = True Then
                    strOpenPath = Out.Text
                    SaveFileDialog1.InitialDirectory = strOpenPath
                    SaveFileDialog1.FileName = "Out.vobj"
                ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) = True Then
                    strOpenPath = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = strOpenPath
                    SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(Out.Text)
                End If
            Else
                SaveFileDialog1.FileName = "Out.vobj"
            End If
            ' AddExtension with DefaultExt lets a bare name such as result be saved with an
            ' extension, with vobj as the default.
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.DefaultExt = "vobj"
            SaveFileDialog1.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
            SaveFileDialog1.CheckPathExists = True
            tmp = SaveFileDialog1.ShowDialog()
            If Not tmp = Windows.Forms.DialogResult.Cancel And Not tmp = Windows.Forms.DialogResult.Abort Then
                If SaveFileDialog1.FileName <> "" Then
                    'PUT NEW PATH IN TEXTBOX
                    Out.Text = SaveFileDialog1.FileName
                End If
                ValidateForm()
            End If

        End If

        If InUseFolder.Checked = True Then
            If Out.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(Out.Text) = True Then
                    FolderBrowserDialog1.SelectedPath = Out.Text
                End If
            End If
            FolderBrowserDialog1.Description = "Select the Output Folder to save the results to."
            ' New folders can be created here, unlike in the input browser, so an output folder
            ' need not exist beforehand.
            FolderBrowserDialog1.ShowNewFolderButton = True
            tmp = FolderBrowserDialog1.ShowDialog()
            If tmp = Windows.Forms.DialogResult.OK Then
                Out.Text = FolderBrowserDialog1.SelectedPath
                ValidateForm()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same seeding and picker logic as the file branch of DialogIn1_Click, but for the
    ''' second input, with no mode check and no output copying.
    ''' </summary>
    Private Sub DialogIn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogIn2.Click
        Dim strOpenPath As String
        If In2.Text <> "" Then
            If My.Computer.FileSystem.FileExists(In2.Text) = True Then
                strOpenPath = My.Computer.FileSystem.GetParentPath(In2.Text)
                OpenFileDialog2.InitialDirectory = strOpenPath
                OpenFileDialog2.FileName = In2.Text
            ElseIf My.Computer.FileSystem.DirectoryExists(In2.Text) = True Then
                strOpenPath = In2.Text
                OpenFileDialog2.InitialDirectory = strOpenPath
                OpenFileDialog2.FileName = ""
            ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In2.Text)) = True Then
                strOpenPath = My.Computer.FileSystem.GetParentPath(In2.Text)
                OpenFileDialog2.InitialDirectory = strOpenPath
                OpenFileDialog2.FileName = ""
            Else
                OpenFileDialog2.FileName = ""
            End If
        Else
            OpenFileDialog2.FileName = ""
        End If
        OpenFileDialog2.CheckFileExists = True
        OpenFileDialog2.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
        Dim tmp As Integer = OpenFileDialog2.ShowDialog()
        ' Unlike the other pickers, this exits early, so ValidateForm is skipped on Cancel or
        ' Abort.
        If tmp = Windows.Forms.DialogResult.Cancel Or tmp = Windows.Forms.DialogResult.Abort Then Exit Sub

        If OpenFileDialog2.FileName <> "" Then
            'PUT NEW PATH IN TEXTBOX
            In2.Text = OpenFileDialog2.FileName
        End If
        ValidateForm()

    End Sub
    ''' <summary>
    ''' Every transform, clone and path field re-validates the whole form on each change, so the
    ''' group labels and btnGo track the text live.
    ''' </summary>
    Private Sub DistX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DistX.TextChanged
        ValidateForm()
    End Sub

    Private Sub DistY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DistY.TextChanged
        ValidateForm()
    End Sub

    Private Sub DistZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DistZ.TextChanged
        ValidateForm()
    End Sub

    ''' <summary>
    ''' Recomputes all derived UI state from the current controls. The text it assigns below can
    ''' raise TextChanged events that call it again, so a repeated pass must reach the same state.
    ''' </summary>
    Sub ValidateForm()

        If Formloaded = True Then

            'CHECKS THE VALIDITY OF THE VALUES IN FORM, AND CHECKS IF ALL OKAY
            ' Switches ON
            If CenterXOn.Checked = True Then
                ' Each On/Off pair goes to SetSwitch with 1 when the On box is checked and 0
                ' otherwise.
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

                ' AccessibleDescription carries the check kind handed to ValueCheck: "R" in file
                ' mode and "D" in folder mode, so In1 and Out are judged differently per mode.
                In1.AccessibleDescription = "R"
                Out.AccessibleDescription = "R"

            Else
                InUseFolder.ForeColor = Color.Black
                InUseFile.ForeColor = Color.LightGray

                In1.AccessibleDescription = "D"
                Out.AccessibleDescription = "D"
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
                ' Writing Out.Text raises Out_TextChanged when the value differs, which calls
                ' ValidateForm again. The nested pass writes the same text, raises no further
                ' change, and so ends the chain.
                Out.Text = In1.Text
                Out.Enabled = False
                Out.BackColor = grpOutput.BackColor
                Out.ForeColor = Color.Gray
                DialogOut.Visible = False
            End If

            ' Runs after Out has been synced with In1, so it sees the current output path.
            DetermineOutFileName()

            ' With proportional scaling, SizeX drives Y and Z. Changing them fires their
            ' TextChanged handlers and re-enters this method, which ends the same way as for Out
            ' above.
            If bPropScale = True Then
                SizeZ.Text = SizeX.Text
                SizeY.Text = SizeX.Text
            End If
            ' The clone sizes follow CloneSizeX the same way when proportional clone scaling is
            ' on.
            If bPropscaleClone = True Then
                CloneSizeY.Text = CloneSizeX.Text
                CloneSizeZ.Text = CloneSizeX.Text
            End If

            ' One flag per area, where 1 means valid: Field1 In1, Field2 Out, Field5 In2, Field4
            ' the position, rotation and size fields, and Field3 the clone distance and clone size
            ' fields. Each starts at 1 and drops to 0 when any of its checks fails.
            Dim Field1 As Integer = 1
            Dim Field4 As Integer = 1
            Dim Field3 As Integer = 1
            Dim Field5 As Integer = 1
            Dim Field2 As Integer = 1

            ' AllOkay is reset to 1 before the checks, so the outcome reflects only this pass.
            AllOkay = 1
            ' ValueCheck receives the text, Tag, check kind, name and the control itself for each
            ' field.
            If ValueCheck(Me.Out.Text, Me.Out.Tag, Me.Out.AccessibleDescription, Me.Out.Name, Me.Out) = False Then Field2 = 0
            If ValueCheck(Me.In2.Text, Me.In2.Tag, Me.In2.AccessibleDescription, Me.In2.Name, Me.In2) = False Then Field5 = 0
            If ValueCheck(Me.In1.Text, Me.In1.Tag, Me.In1.AccessibleDescription, Me.In1.Name, Me.In1) = False Then Field1 = 0
            If ValueCheck(Me.PosZ.Text, Me.PosZ.Tag, Me.PosZ.AccessibleDescription, Me.PosZ.Name, Me.PosZ) = False Then Field4 = 0
            If ValueCheck(Me.PosY.Text, Me.PosY.Tag, Me.PosY.AccessibleDescription, Me.PosY.Name, Me.PosY) = False Then Field4 = 0
            If ValueCheck(Me.PosX.Text, Me.PosX.Tag, Me.PosX.AccessibleDescription, Me.PosX.Name, Me.PosX) = False Then Field4 = 0
            If ValueCheck(Me.RotateZ.Text, Me.RotateZ.Tag, Me.RotateZ.AccessibleDescription, Me.RotateZ.Name, Me.RotateZ) = False Then Field4 = 0
            If ValueCheck(Me.RotateY.Text, Me.RotateY.Tag, Me.RotateY.AccessibleDescription, Me.RotateY.Name, Me.RotateY) = False Then Field4 = 0
            If ValueCheck(Me.RotateX.Text, Me.RotateX.Tag, Me.RotateX.AccessibleDescription, Me.RotateX.Name, Me.RotateX) = False Then Field4 = 0
            If ValueCheck(Me.SizeZ.Text, Me.SizeZ.Tag, Me.SizeZ.AccessibleDescription, Me.SizeZ.Name, Me.SizeZ) = False Then Field4 = 0
            If ValueCheck(Me.SizeY.Text, Me.SizeY.Tag, Me.SizeY.AccessibleDescription, Me.SizeY.Name, Me.SizeY) = False Then Field4 = 0
            If ValueCheck(Me.SizeX.Text, Me.SizeX.Tag, Me.SizeX.AccessibleDescription, Me.SizeX.Name, Me.SizeX) = False Then Field4 = 0
            If ValueCheck(Me.DistZ.Text, Me.DistZ.Tag, Me.DistZ.AccessibleDescription, Me.DistZ.Name, Me.DistZ) = False Then Field3 = 0
            If ValueCheck(Me.DistY.Text, Me.DistY.Tag, Me.DistY.AccessibleDescription, Me.DistY.Name, Me.DistY) = False Then Field3 = 0
            If ValueCheck(Me.DistX.Text, Me.DistX.Tag, Me.DistX.AccessibleDescription, Me.DistX.Name, Me.DistX) = False Then Field3 = 0
            If ValueCheck(Me.CloneSizeZ.Text, Me.CloneSizeZ.Tag, Me.CloneSizeZ.AccessibleDescription, Me.CloneSizeZ.Name, Me.CloneSizeZ) = False Then Field3 = 0
            If ValueCheck(Me.CloneSizeY.Text, Me.CloneSizeY.Tag, Me.CloneSizeY.AccessibleDescription, Me.CloneSizeY.Name, Me.CloneSizeY) = False Then Field3 = 0
            If ValueCheck(Me.CloneSizeX.Text, Me.CloneSizeX.Tag, Me.CloneSizeX.AccessibleDescription, Me.CloneSizeX.Name, Me.CloneSizeX) = False Then Field3 = 0

            ' Any failing area clears AllOkay, which disables btnGo further down.
            If (Field1 = 0 Or Field4 = 0 Or Field3 = 0 Or Field5 = 0 Or Field2 = 0) Then
                AllOkay = 0
            End If

            ' The input counts as present when the path exists as the kind the mode asks for: a
            ' file in file mode, a folder in folder mode. The viewer and info tool show only then,
            ' and btnEdit additionally needs file mode.
            If (InUseFile.Checked = True And File.Exists(In1.Text) = True) Or (InUseFolder.Checked = True And My.Computer.FileSystem.DirectoryExists(In1.Text) = True) Then
                UpdateGroupLabels(grpInput, 1)
                InfoTool.Visible = True
                Viewer.Visible = True

                If InUseFolder.Checked = True Then
                    btnEdit.Enabled = False
                Else
                    btnEdit.Enabled = True
                End If
            Else
                UpdateGroupLabels(grpInput, 0)
                InfoTool.Visible = False
                Viewer.Visible = False
                btnEdit.Enabled = False
            End If

            ' The adjust group is active only when its fields pass and at least one value differs
            ' from identity: positions and rotations "0", sizes "1", with all flips and centring
            ' off. The test is on text, so SizeX "2" activates it, and so does "1.0", which is not
            ' the string "1".
            If Field4 = 1 And (PosX.Text <> "0" Or PosY.Text <> "0" Or PosZ.Text <> "0" Or RotateX.Text <> "0" Or RotateY.Text <> "0" Or RotateZ.Text <> "0" Or SizeX.Text <> "1" Or SizeY.Text <> "1" Or SizeZ.Text <> "1" Or FlipZOn.Checked = True Or FlipYOn.Checked = True Or FlipXOn.Checked = True Or CenterZOn.Checked = True Or CenterYOn.Checked = True Or CenterXOn.Checked = True) Then
                UpdateGroupLabels(grpAdjust, 1)
            Else
                UpdateGroupLabels(grpAdjust, 0)
            End If

            ' Cloning counts as on when the clone fields pass and any distance text differs from
            ' "0". For example, DistX "5" with Y and Z at "0" shows CloneOn and hides CloneOff.
            If Field3 = 1 And (DistX.Text <> "0" Or DistY.Text <> "0" Or DistZ.Text <> "0") Then
                CloneOff.Visible = False
                CloneOn.Visible = True
                UpdateGroupLabels(grpClone, 1)
            Else
                CloneOff.Visible = True
                CloneOn.Visible = False
                UpdateGroupLabels(grpClone, 0)
            End If

            ' The merge group is active exactly when In2 names an existing file; Field5 is not
            ' consulted here.
            If File.Exists(In2.Text) = True Then
                UpdateGroupLabels(grpMerge, 1)
            Else
                UpdateGroupLabels(grpMerge, 0)
            End If

            ' The output needs a valid, non-blank path. In file mode it must not be an existing
            ' folder, so a new or existing file both pass. In folder mode it must be an existing
            ' folder.
            If Field2 = 1 And Trim(Out.Text) <> "" Then
                If (InUseFile.Checked = True And Directory.Exists(Out.Text) = False) Or (InUseFolder.Checked = True And My.Computer.FileSystem.DirectoryExists(Out.Text) = True) Then
                    UpdateGroupLabels(grpOutput, 1)
                Else
                    UpdateGroupLabels(grpOutput, 0)
                End If
            Else
                UpdateGroupLabels(grpOutput, 0)
            End If

            ' btnGo follows AllOkay as it stands after the checks; the group label states set
            ' above are not consulted.
            If AllOkay = 1 Then
                btnGo.Enabled = True
            Else
                btnGo.Enabled = False
            End If
        End If
    End Sub
    Private Sub PosX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PosX.TextChanged
        ValidateForm()
    End Sub

    Private Sub RotateX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateX.TextChanged
        ValidateForm()
    End Sub

    Private Sub SizeX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SizeX.TextChanged
        ValidateForm()
    End Sub

    Private Sub PosY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PosY.TextChanged
        ValidateForm()
    End Sub

    Private Sub RotateY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateY.TextChanged
        ValidateForm()
    End Sub

    Private Sub SizeY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SizeY.TextChanged
        ValidateForm()
    End Sub

    Private Sub PosZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PosZ.TextChanged
        ValidateForm()
    End Sub

    Private Sub RotateZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RotateZ.TextChanged
        ValidateForm()
    End Sub

    Private Sub SizeZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SizeZ.TextChanged
        ValidateForm()
    End Sub

    Private Sub CloneSizeX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloneSizeX.TextChanged
        ValidateForm()
    End Sub

    Private Sub CloneSizeY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloneSizeY.TextChanged
        ValidateForm()
    End Sub

    Private Sub CloneSizeZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloneSizeZ.TextChanged
        ValidateForm()
    End Sub

    ''' <summary>
    ''' ValidateForm runs first, then ToolTipAndEvents receives the control and its new text.
    ''' </summary>
    Private Sub In2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles In2.TextChanged
        ValidateForm()
        Call ToolTipAndEvents(In2, In2.Text)
    End Sub

    Private Sub Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        ValidateForm()
        Call ToolTipAndEvents(Out, Out.Text)
    End Sub

    ''' <summary>
    ''' Each dropped path is written in turn, so when several items are dropped only the last one
    ''' remains in In1.
    ''' </summary>
    Private Sub in1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In1.DragDrop
        Dim MyFiles() As String
        Dim i As String
        ' Assign the files to an array.
        MyFiles = e.Data.GetData(DataFormats.FileDrop)
        ' Loop through the array and put each file in the text box.
        For Each i In MyFiles
            In1.Text = i
        Next

        ValidateForm()
    End Sub

    ''' <summary>
    ''' As with In1, the last dropped item wins. Each write raises In2_TextChanged, so validation
    ''' runs once per item and once more at the end.
    ''' </summary>
    Private Sub in2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In2.DragDrop
        Dim MyFiles() As String
        Dim i As String
        ' Assign the files to an array.
        MyFiles = e.Data.GetData(DataFormats.FileDrop)
        ' Loop through the array and put each file in the text box.
        For Each i In MyFiles
            In2.Text = i
        Next

        ValidateForm()
    End Sub

    ''' <summary>
    ''' Shared by both inputs. Only drops carrying file paths, including data convertible to that
    ''' format, get the copy effect and other data is refused, so the DragDrop handlers only receive
    ''' file drops.
    ''' </summary>
    Private Sub In_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In1.DragEnter, In2.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop, True) Then
            ' Allow dragging
            e.Effect = DragDropEffects.Copy
        Else
            ' Don't allow dragging
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub Main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub



    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Launch Program Documentation
        LaunchHelp("index.html")
    End Sub

    ''' <summary>
    ''' End stops the application at once after a Yes answer, so form closing events and any code
    ''' after this point do not run.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", MsgBoxStyle.YesNo, "Quit Application") = vbYes Then End
    End Sub

End Class
End Namespace
