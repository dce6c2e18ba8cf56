' Handles the main form's controls. It colours group boxes for their enabled or disabled state and
' attaches tooltips that also show a help cursor. It toggles proportional scaling, styles on/off
' switch pairs, and keeps the input and output path boxes in step with drag-and-drop and the file
' or folder dialogs. Nearly every edit, check or dialog result here ends in a call to
' ValidateForm, so the form's state is rechecked after each change. When OutUseInput is checked,
' In1 feeds Out, and each path box shows its own text as its tooltip. Option Compare Text makes
' the string comparisons and InStr searches in this file case-insensitive.
Option Compare Text
#Region "Imports"
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.Cursor
Imports System.Globalization.CultureInfo
Imports System.Text.RegularExpressions '.Replace
Imports System.Diagnostics
#End Region

Namespace VOBJTool
Partial Public Class frmMain
#Region "Variables"
    Inherits System.Windows.Forms.Form
#Region "Main Form Controls"
#End Region
#End Region
#Region "Functions"
#Region "Color-Scheme and UI"
    ''' <summary>
    ''' OnOff = 1 enables the group and any other value disables it. On enable, the back colour is
    ''' rebuilt from the string that BackupGroupBackColor stored in Tag, so that backup has to have
    ''' run first. On disable, the group turns WhiteSmoke and its labels turn Gray.
    ''' </summary>
    Private Sub UpdateGroupLabels(ByVal Grp As System.Windows.Forms.GroupBox, ByVal OnOff As Integer)
        Dim LblEnabled, LblDisabled, GrpDisabled As System.Drawing.Color
        Dim i As Integer
        Dim LabelType As Object
        LblDisabled = Color.Gray
        GrpDisabled = System.Drawing.Color.WhiteSmoke
        LblEnabled = Color.Black
        If OnOff = 1 Then
            LblDisabled = LblEnabled
            ' A Tag holding R=, G= and B= came from an ARGB colour and is parsed back into one.
            ' Anything else is treated as a colour name, for example "Control".
            If InStr(Grp.Tag, "R=") > 0 And InStr(Grp.Tag, "G=") > 0 And InStr(Grp.Tag, "B=") > 0 Then
                Grp.BackColor = ColorRGBtoColor(ColorStringToRGB((Grp.Tag)))
            Else
                Grp.BackColor = Color.FromName(Grp.Tag)
            End If
        Else
            LblDisabled = LblDisabled
            Grp.BackColor = GrpDisabled
        End If
        ' Only direct children are visited, and a child counts only when its runtime type name is
        ' exactly System.Windows.Forms.Label. Labels nested in inner containers, and Label
        ' subclasses, keep their colour.
        For i = 0 To Grp.Controls.Count - 1
            LabelType = Grp.Controls.Item(i).GetType
            If LCase(LabelType.ToString) = LCase("System.Windows.Forms.Label") Then
                Grp.Controls.Item(i).ForeColor = LblDisabled
            End If
        Next
    End Sub
    ''' <summary>
    ''' Stores the control's current back colour as text in Tag, but only while Tag is empty. The
    ''' first backup is therefore kept, and later calls can't overwrite it with the disabled
    ''' WhiteSmoke.
    ''' </summary>
    Private Sub BackupGroupBackColor(ByVal grp As System.Windows.Forms.Control)
        If grp.Tag = "" Then
            Dim sTest As String
            sTest = grp.BackColor.ToString
            ' Color.ToString gives "Color [A=.., R=.., G=.., B=..]" for a colour built from ARGB
            ' values, and that whole text is kept for UpdateGroupLabels to parse.
            If InStr(sTest, "R=") > 0 Or InStr(sTest, "G=") > 0 Or InStr(sTest, "B=") > 0 Then
                grp.Tag = sTest
            Else
                ' A named colour prints as "Color [Name]". Dropping the last character and keeping
                ' all but the first 7 ("Color [") leaves just the name. For example, "Color
                ' [Control]" becomes "Color [Control" and then "Control".
                sTest = Microsoft.VisualBasic.Left(sTest, Len(sTest) - 1)
                grp.Tag = Microsoft.VisualBasic.Right(sTest, Len(sTest) - 7)
            End If
        End If
    End Sub
#End Region
#Region "General Form Adjustments and Functions"
    ''' <summary>
    ''' Every tooltip goes through ToolTipAndEvents, so each of these labels and buttons also gets
    ''' the help cursor on hover.
    ''' </summary>
    Private Sub CreateFormToolTips()
        'Main Form Area
        ToolTipAndEvents(lblInput, "Enter the name and path or select a OSDM .VOBJ Vector Object " & vbCrLf & _
                        "or .OBJ 3D Ball Object File to process")
        ToolTipAndEvents(lblRotate, "Rotate Object on X,Y and/or Z Axis. " & vbCrLf & _
                        "Specify amount in degrees (0-360) and not radians.")
        ToolTipAndEvents(lblflip, "Mirror/Flip Object along the X,Y and/or Z Axis. " & vbCrLf & _
                        "Remember that in OSDM the Y-Axis is inverted." & vbCrLf & "Flipping is the same as a 180 degrees rotation.")
        ToolTipAndEvents(lblPosition, "Transpose/Shift object by number of units on the X, Y and/or Z Axis." & vbCrLf & _
                        "You can specify positive and negative values here.")
        ToolTipAndEvents(lblSize, "Scale/Resize the object by Factor X on the X, Y and/or Z Axis." & vbCrLf & _
                        "Factor < 1 reduces the Size and everything > 1 will enlarge the object.")
        ToolTipAndEvents(lblCenter, "Shift/Transpose the object by the necessary amount " & vbCrLf & _
                        "to put the objects center right on the 0 coordinate of the selected axis")
        ToolTipAndEvents(lblClone, "Replicates the input object file AFTER  all the adjusts were " & _
                        "applied to it. " & vbCrLf & "To auto-activate cloning, specify an offset/distance for the copy " & _
                        "from the original.")
        ToolTipAndEvents(lblCloneDistance, "Change any value for distance from 0 to something else to " & _
                        "auto-activate the cloing/replication of the source object." & vbCrLf & _
                        "The copy will be exported to the same output mesh as the original.")
        ToolTipAndEvents(lblCloneSize, "After the input object was replicated and transposed to " & _
                        "the distance specified, you can also reduce or enlarge its size. " & vbCrLf & _
                        "Factors < 1 reduce and Factors > 1 enlarge the copy.")
        ToolTipAndEvents(lblMerge, "Combine 2 vector object files into one. " & vbCrLf & _
                        "The second vector object file will be combined with the input object " & vbCrLf & _
                        "AFTER its transformations and replication")
        ToolTipAndEvents(lblAdjust, "Transpose, Transform and Scale the source vector object on the X, Y and/or Z axis")
        ToolTipAndEvents(btnObjGen, "Object Generator Tool." & vbCrLf & _
                        "Create Spheres, Toruses and other Primitives")
        ToolTipAndEvents(btnEdit, "Some Object Stats and " & vbCrLf & "manual VOBJ Editor Tool")
        ToolTipAndEvents(btnTools, "Additional Tools, mainly " & vbCrLf & "file converters to or from VOBJ.")
        ToolTipAndEvents(btnHelp, "Open the VOBJTool Help and " & vbCrLf & _
                        "Documentation file in Windows CHM format.")
        ToolTipAndEvents(btnQuit, "Quit the Tool. " & vbCrLf & "NO! Really?! :)")
        ToolTipAndEvents(btnSet, "Program Settings, " & vbCrLf & "Rounding Options, " & vbCrLf & _
                        "VOBJ Viewer Integration " & vbCrLf & "and Program Updates")
        'Output Tooltips
        ToolTipAndEvents(OutUseCustom, "Specify a different output file " & vbCrLf & "or path for the results.")
        'Zoom Level Tooltips
        ToolTipAndEvents(btnPropScale, "Scale the object proportinally " & vbCrLf & "in all directions, using the same " & vbCrLf & _
                        "scale factor for X, Y and Z")
        ToolTipAndEvents(btnPropScaleClone, "Scale the new cloned version " & vbCrLf & "of the object proportinally " & _
                        "in all directions, " & vbCrLf & "using the same scale factor for X, Y and Z")
    End Sub
    ''' <summary>
    ''' Uses the single ToolTip1 component for every control. Calling it again for the same control
    ''' replaces that control's text rather than adding a second tooltip.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As System.Windows.Forms.Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        ' Each call removes and re-adds the hover and leave handlers, so a control keeps one of
        ' each, while SetToolTip only replaces the text. Calling this on every text change
        ' therefore only changes the tooltip.
        RemoveHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        RemoveHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub
    ''' <summary>
    ''' sender is late-bound, so any control with a Cursor property works. A control that already
    ''' shows the Hand cursor keeps it.
    ''' </summary>
    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        If CType(sender.Cursor, Cursor) = Cursors.Hand Then Exit Sub
        sender.Cursor = Cursors.Help
    End Sub
    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Resets only a Help cursor. A cursor that other code changed during the hover is left
        ' alone.
        If CType(sender.cursor, Cursor) = Cursors.Help Then sender.Cursor = Cursors.Default
    End Sub
#End Region
#Region "More Controls and Stuff!"
    'process all the Checkedboxes and Radio buttons
    Private Sub Switch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloneSizeZ.TextChanged, CloneSizeY.TextChanged, CloneSizeX.TextChanged, SizeZ.TextChanged, SizeY.TextChanged, SizeX.TextChanged, RotateZ.TextChanged, RotateY.TextChanged, RotateX.TextChanged, PosZ.TextChanged, PosY.TextChanged, PosX.TextChanged, OutUseInput.CheckedChanged, OutUseCustom.CheckedChanged
        ' The size, rotate and position boxes and the two output-mode buttons all share this
        ' handler. Any keystroke in those boxes re-runs ValidateForm.
        ValidateForm()
    End Sub

    'Everything that has to do with transforming (shifting and or replicating) an object or resizing it
    Private Sub DistXYZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DistZ.TextChanged, DistY.TextChanged, DistX.TextChanged
        ValidateForm()
    End Sub

    ''' <summary>
    ''' Toggles bPropScale, and each call flips the state. Turning it on copies SizeX into SizeY and
    ''' SizeZ, so one factor applies to all axes. For example, SizeX "1.5" makes all three "1.5". It
    ''' then hides the Y and Z boxes and labels and shows lblpropScale in lblSizeY's place. Turning
    ''' it off shows them again with whatever text they hold and turns the button red.
    ''' </summary>
    Sub PropScale()

        If bPropScale = True Then
            bPropScale = False
            SizeY.Visible = True
            SizeZ.Visible = True
            lblSizeY.Visible = True
            lblSizeZ.Visible = True
            lblpropScale.Visible = False
            btnPropScale.BackColor = Color.Red
        Else
            bPropScale = True

            lblpropScale.Top = lblSizeY.Top
            lblpropScale.Left = lblSizeY.Left
            lblpropScale.Visible = True

            ' These assignments fire the TextChanged handler, so ValidateForm runs once for each
            ' copied box. Y and Z are synced only at the moment of switching on; later SizeX edits
            ' are not copied by this method.
            SizeY.Text = SizeX.Text
            SizeZ.Text = SizeX.Text

            SizeY.Visible = False
            SizeZ.Visible = False
            lblSizeY.Visible = False
            lblSizeZ.Visible = False
            ' The green "on" colour is built from an ARGB string through the Interfaces parsing
            ' helpers rather than from a named colour.
            btnPropScale.BackColor = Interfaces.ColorRGBtoColor(Interfaces.ColorStringToRGB("Color [A=255,R=0,G=192,B=0]"))
        End If

    End Sub

    ''' <summary>
    ''' Works the same as PropScale, but for the clone's size boxes and the bPropscaleClone flag.
    ''' Switching on copies CloneSizeX into CloneSizeY and CloneSizeZ, and each copy fires
    ''' ValidateForm through the TextChanged handler.
    ''' </summary>
    Sub PropScaleClone()

        If bPropscaleClone = True Then
            bPropscaleClone = False
            CloneSizeY.Visible = True
            CloneSizeZ.Visible = True

            lblCloneSizeY.Visible = True
            lblCloneSizeZ.Visible = True
            lblPropScaleClone.Visible = False
            btnPropScaleClone.BackColor = Color.Red
        Else
            bPropscaleClone = True

            lblPropScaleClone.Top = lblCloneSizeY.Top
            lblPropScaleClone.Left = lblCloneSizeY.Left
            lblPropScaleClone.Visible = True

            CloneSizeY.Text = CloneSizeX.Text
            CloneSizeZ.Text = CloneSizeX.Text

            CloneSizeY.Visible = False
            CloneSizeZ.Visible = False
            lblCloneSizeY.Visible = False
            lblCloneSizeZ.Visible = False
            btnPropScaleClone.BackColor = Interfaces.ColorRGBtoColor(Interfaces.ColorStringToRGB("Color [A=255,R=0,G=192,B=0]"))
        End If

    End Sub

    ''' <summary>
    ''' Cached bold and regular fonts shared by every switch pair. SetSwitch creates them on first
    ''' use from the form's font at that moment, so a later change to Me.Font doesn't reach them.
    ''' </summary>
    Dim fntSwitchBold As Font
    Dim fntSwitchRegular As Font
    ''' <summary>
    ''' Styles a pair of controls as a two-way switch. isOn = 1 marks OnSwitch lime green and bold
    ''' and resets OffSwitch. Any other value marks OffSwitch dark red and bold and resets OnSwitch.
    ''' The parameters are late-bound Objects, so any control with BackColor, ForeColor and Font can
    ''' be passed.
    ''' </summary>
    Sub SetSwitch(ByRef OnSwitch As Object, ByRef OffSwitch As Object, ByVal isOn As Integer)

        ' Both fonts are created once and reused on every call.
        If fntSwitchBold Is Nothing Then fntSwitchBold = New Font(Me.Font, FontStyle.Bold)
        If fntSwitchRegular Is Nothing Then fntSwitchRegular = New Font(Me.Font, FontStyle.Regular)
        Dim fontBold As Font = fntSwitchBold
        Dim fontRegular As Font = fntSwitchRegular

        If isOn = 1 Then

            OnSwitch.BackColor = Color.LimeGreen
            OnSwitch.ForeColor = Color.White
            OnSwitch.Font = fontBold

            ' Color.Empty clears the explicit back colour, so the control goes back to inheriting
            ' from its parent.
            OffSwitch.BackColor = Color.Empty
            OffSwitch.ForeColor = Color.Black
            OffSwitch.Font = fontRegular

        Else 'is Off Click
            OnSwitch.BackColor = Color.Empty
            OnSwitch.ForeColor = Color.Black
            OnSwitch.Font = fontRegular

            OffSwitch.BackColor = Color.DarkRed
            OffSwitch.ForeColor = Color.White
            OffSwitch.Font = fontBold

        End If

    End Sub

    ''' <summary>
    ''' The Center, Flip and input-mode handlers below do no work of their own; each only re-runs
    ''' ValidateForm for its button's change.
    ''' </summary>
    Private Sub CenterXOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterXOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterXOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterXOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub CenterYOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterYOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterYOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterYOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub CenterZOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterZOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub CenterZOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterZOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipXOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipXOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipXOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipXOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipYOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipYOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipYOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipYOff.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub FlipZOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipZOn.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub FlipZOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipZOff.CheckedChanged
        ValidateForm()
    End Sub

    ''' <summary>
    ''' Switching between file and folder input doesn't call DetermineOutFileName here, so Out keeps
    ''' its current text until In1 changes or a dialog is used.
    ''' </summary>
    Private Sub InUseFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InUseFile.CheckedChanged
        ValidateForm()
    End Sub

    Private Sub InUseFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InUseFolder.CheckedChanged
        ValidateForm()
    End Sub

#Region "Input Output Handling Subs"
    ''' <summary>
    ''' Derives Out before validating, so ValidateForm sees the updated output path. Setting
    ''' Out.Text also fires Out_TextChanged, which validates once more.
    ''' </summary>
    Private Sub In1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles In1.TextChanged
        DetermineOutFileName()
        ValidateForm()
        ' The full path becomes the box's tooltip and is refreshed on every keystroke.
        ToolTipAndEvents(In1, In1.Text)
    End Sub
    ''' <summary>
    ''' The second input has no output derivation; it is only validated and mirrored into its
    ''' tooltip.
    ''' </summary>
    Private Sub In2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles In2.TextChanged
        ValidateForm()
        ToolTipAndEvents(In2, In2.Text)
    End Sub
    Private Sub Out_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        ValidateForm()
        ToolTipAndEvents(Out, Out.Text)
    End Sub

    ''' <summary>
    ''' In_DragEnter allows a drop only when file-drop data is present, so files holds the dropped
    ''' paths. With several files, each one is assigned in turn, firing In1_TextChanged each time,
    ''' and only the last one stays.
    ''' </summary>
    Private Sub in1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In1.DragDrop
        Dim files As String()
        files = e.Data.GetData(DataFormats.FileDrop)
        Dim sFile As String
        For Each sFile In files
            In1.Text = sFile
        Next
        ValidateForm()
    End Sub
    ''' <summary>
    ''' Same as in1_DragDrop: when several files are dropped, the last one becomes In2's text.
    ''' </summary>
    Private Sub in2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In2.DragDrop
        Dim files As String()
        files = e.Data.GetData(DataFormats.FileDrop)
        Dim sFile As String
        For Each sFile In files
            In2.Text = sFile
        Next
        ValidateForm()
    End Sub

    Private Sub In_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles In2.DragEnter, In1.DragEnter
        ' Returning Copy is what lets the drop go ahead. Passing True to GetDataPresent also
        ' accepts data that can be converted to the file-drop format.
        If e.Data.GetDataPresent(DataFormats.FileDrop, True) Then
            e.Effect = DragDropEffects.Copy

        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

#End Region

#Region "Browse Dialogs"
    ''' <summary>
    ''' Runs only when OutUseInput is checked and In1 isn't empty. The output defaults to the input
    ''' path itself: in folder mode In1 must be an existing directory, and in file mode an existing
    ''' file. For example, an existing file models\cube.vobj in file mode makes Out models\cube.vobj
    ''' as well. If the path doesn't exist yet, Out is left as it was.
    ''' </summary>
    Private Sub DetermineOutFileName()
        Dim sTempStr As String = ""
        If OutUseInput.Checked Then
            If In1.Text = "" Then Exit Sub
            If InUseFolder.Checked Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                    'Folder Found
                    Out.Text = In1.Text
                    ToolTipAndEvents(Out, Out.Text)
                End If
            End If
            If InUseFile.Checked Then
                If System.IO.File.Exists(In1.Text) Then
                    'File Found
                    sTempStr = In1.Text
                    Out.Text = sTempStr
                    ToolTipAndEvents(Out, sTempStr)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In file mode, seeds the open dialog from In1 before showing it. An existing file is
    ''' preselected. An existing folder becomes the start directory. Otherwise the parent folder is
    ''' used if it exists, and the file name is cleared.
    ''' </summary>
    Private Sub DialogIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogIn1.Click
        If InUseFile.Checked Then
            Dim sTempStr As String
            If In1.Text <> "" Then
                ' Starts in the parent folder by default; the branches below override this when
                ' In1 is itself a folder.
                sTempStr = My.Computer.FileSystem.GetParentPath(In1.Text)
                OpenFileDialog1.InitialDirectory = sTempStr
                If My.Computer.FileSystem.FileExists(In1.Text) Then
                    OpenFileDialog1.FileName = In1.Text
                Else    'file not found,  try next to folders?
                    If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                        sTempStr = In1.Text
                        OpenFileDialog1.InitialDirectory = sTempStr
                    Else
                        If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In1.Text)) Then
                            sTempStr = My.Computer.FileSystem.GetParentPath(In1.Text)
                            OpenFileDialog1.InitialDirectory = sTempStr
                        End If
                    End If
                    OpenFileDialog1.FileName = ""
                End If
            Else
                OpenFileDialog1.FileName = ""
            End If
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
            Dim iRes As Integer = OpenFileDialog1.ShowDialog
            ' DialogResult Cancel is 2 and Abort is 3. Every other result is taken as acceptance,
            ' and an empty FileName leaves In1 unchanged.
            If Not iRes = 2 And Not iRes = 3 Then
                If OpenFileDialog1.FileName <> "" Then
                    ' Setting In1 fires In1_TextChanged, which runs DetermineOutFileName. The next
                    ' line also copies the path into Out directly.
                    In1.Text = OpenFileDialog1.FileName
                    If OutUseInput.Checked = True Then Out.Text = In1.Text
                End If
                ValidateForm()
            End If
        End If
        ' The folder branch uses the folder browser and starts from In1 only when In1 is an
        ' existing directory. On any result other than OK, the handler exits and changes nothing.
        If InUseFolder.Checked Then
            If In1.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) Then FolderBrowserDialog1.SelectedPath = In1.Text
            End If
            FolderBrowserDialog1.Description = "Select the Folder to process."
            FolderBrowserDialog1.ShowNewFolderButton = False
            Dim iRes As Integer = FolderBrowserDialog1.ShowDialog
            ' MsgBoxResult.Ok and DialogResult.OK share the value 1, so this integer comparison
            ' works as an OK check.
            If iRes <> MsgBoxResult.Ok Then
                Exit Sub
            Else
                In1.Text = FolderBrowserDialog1.SelectedPath
                DetermineOutFileName()
                ValidateForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors DialogIn1_Click for the output path with a save dialog. If Out is empty or names an
    ''' existing folder, the file name defaults to "Out.vobj". A path whose parent exists is split
    ''' into folder and name. If neither the path nor its parent exists, the dialog keeps the folder
    ''' and name from its last use.
    ''' </summary>
    Private Sub DialogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogOut.Click
        If InUseFile.Checked Then
            Dim sTempStr As String
            Dim sName As String
            If Out.Text <> "" Then
                If My.Computer.FileSystem.FileExists(Out.Text) Then
                    sTempStr = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = sTempStr
                    SaveFileDialog1.FileName = Out.Text
                Else    'file not found, neither is it a folder
                    If My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                        sTempStr = Out.Text
                        SaveFileDialog1.InitialDirectory = sTempStr
                        SaveFileDialog1.FileName = "Out.vobj"
                    Else    'not a directory, complete new file/path?
                        If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) Then
                            sTempStr = My.Computer.FileSystem.GetParentPath(Out.Text)
                            sName = My.Computer.FileSystem.GetName(Out.Text)
                            SaveFileDialog1.InitialDirectory = sTempStr
                            SaveFileDialog1.FileName = sName
                        End If
                    End If
                End If
            Else
                SaveFileDialog1.FileName = "Out.vobj"
            End If
            ' With AddExtension and DefaultExt set, a name typed without an extension is saved
            ' with ".vobj" added.
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.DefaultExt = "vobj"
            SaveFileDialog1.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
            SaveFileDialog1.CheckPathExists = True
            Dim iRes As Integer = SaveFileDialog1.ShowDialog
            If Not iRes = 2 And Not iRes = 3 Then
                If SaveFileDialog1.FileName <> "" Then Out.Text = SaveFileDialog1.FileName
                ValidateForm()
            End If
        End If
        ' Unlike the input browser, the output browser lets the user create a new folder.
        If InUseFolder.Checked Then
            If Out.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(Out.Text) Then FolderBrowserDialog1.SelectedPath = Out.Text
            End If
            FolderBrowserDialog1.Description = "Select the Output Folder to save the results to."
            FolderBrowserDialog1.ShowNewFolderButton = True
            Dim iRes As Integer = FolderBrowserDialog1.ShowDialog
            If iRes <> MsgBoxResult.Ok Then
                Exit Sub
            Else
                Out.Text = FolderBrowserDialog1.SelectedPath
                ValidateForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Always opens a file dialog, whatever the InUseFile or InUseFolder mode, and seeds it from
    ''' In2 the same way DialogIn1 seeds from In1.
    ''' </summary>
    Private Sub DialogIn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogIn2.Click
        Dim sTempStr As String
        If In2.Text <> "" Then
            If My.Computer.FileSystem.FileExists(In2.Text) Then
                sTempStr = My.Computer.FileSystem.GetParentPath(In2.Text)
                OpenFileDialog2.InitialDirectory = sTempStr
                OpenFileDialog2.FileName = In2.Text
            Else    'file not found, neither is it a folder
                If My.Computer.FileSystem.DirectoryExists(In2.Text) Then
                    sTempStr = In2.Text
                    OpenFileDialog2.InitialDirectory = sTempStr
                Else    'not a directory, possibly a new file/path combo?
                    If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In2.Text)) Then
                        sTempStr = My.Computer.FileSystem.GetParentPath(In2.Text)
                        OpenFileDialog2.InitialDirectory = sTempStr
                    End If
                End If
                OpenFileDialog2.FileName = ""
            End If
        Else
            OpenFileDialog2.FileName = ""
        End If
        OpenFileDialog2.CheckFileExists = True
        OpenFileDialog2.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
        Dim iRes As Integer = OpenFileDialog2.ShowDialog
        ' A Cancel or Abort result (2 or 3) leaves In2 unchanged and skips validation.
        If iRes = 2 Or iRes = 3 Then Exit Sub
        If OpenFileDialog2.FileName <> "" Then In2.Text = OpenFileDialog2.FileName
        ValidateForm()
    End Sub
#End Region

#End Region
#End Region
End Class
End Namespace
