' Runs the conversion tools page: the user picks one import or export tool from a grid, fills in
' the input and output paths and the numeric options, and starts the processing form. Load builds
' the footer buttons, stacks the group boxes, reads the default tool and its saved settings, fills
' the grid and only then sets Formloaded, because ValidateForm and the selection handler do
' nothing until that flag is True. After that, every text, switch or mode change goes through
' ValidateForm. It repaints the on/off switches, derives the output path, checks each visible text
' box and enables Go only when all checks pass. Choosing another row reads that tool's settings
' and reconfigures the dialogs and panels. Back, Quit and Go all save the settings of the current
' tool before they leave, and GetToolSettings copies the current values into a CTool.
Option Compare Text
Option Explicit On

Imports VOBJTool.Interfaces
Imports VOBJTool.ProgSettings


Namespace VOBJTool
Public Class frmTools
    ''' <summary>
    ''' The footer buttons are created in code by AddFormControls, not by the designer, so
    ''' PositionFormControls tests each one for Nothing before placing it.
    ''' </summary>
    Dim btnHelp As GButton
    Dim btnClose As GButton
    Dim btnQuit As GButton
    Dim btnGo As GButton
    ''' <summary>
    ''' Created on the first SetSwitch call from the form's font and then reused for every switch.
    ''' </summary>
    Dim fntSwitchBold As Font
    Dim fntSwitchRegular As Font
    ''' <summary>
    ''' Set only at the end of Load. While it is False, Activated, ValidateForm and
    ''' SelTool_SelectionChanged skip their work, so events raised while the grid is filled and the
    ''' settings are read don't act on half-set controls.
    ''' </summary>
    Dim Formloaded As Boolean = False
    Public iColorSchema As Integer
 
    Private Sub frmTools_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated also fires when btnGo_Click shows this form again after the processing dialog
        ' closes, so the page is reconfigured for the current tool each time it comes back.
        If Formloaded Then ConfigureToolsPage(sSelTool)
    End Sub

    Private Sub frmTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The buttons must exist before PositionFormControls runs, because it places them relative
        ' to the current form size.
        AddFormControls()
        PositionFormControls()
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition

        Dim shiftup As Integer = 40
        ' Moves the splitter 40 pixels further than its designer position.
        SplitContainer1.SplitterDistance = SplitContainer1.SplitterDistance + shiftup

        ' Stacks the groups below the header in the order input, color base, main, switch, output.
        ' grpPercent gets the same top as grpColorBase and overlaps it; the pospanel calls in
        ' ConfigureToolsPage later move panels into their final slots.
        grpInput.Top = grpHeader.Top + grpHeader.Height
        grpColorBase.Top = grpInput.Top + grpInput.Height
        grpMain.Top = grpColorBase.Top + grpColorBase.Height
        grpSwitch.Top = grpMain.Top + grpMain.Height
        grpPercent.Top = grpInput.Top + grpInput.Height
        grpOutput.Top = grpSwitch.Top + grpSwitch.Height

        'get default tool
        ReadDefaultTool()
        ' Runs after ReadDefaultTool so that sSelTool already names the default tool when its
        ' settings are read for this form.
        ReadToolReg(sSelTool, Me)


        ' Runs while Formloaded is still False, so selection events raised as rows are added and
        ' selected don't reload settings.
        InitToolsPage(sSelTool)
        Formloaded = True

        ' The first call that does real work: it paints the switches and sets the enabled state of
        ' Go for the loaded settings.
        ValidateForm()
        Me.BringToFront()
    End Sub
    Private Sub AddFormControls()
        'Add help
        btnHelp = New GButton
        ' The colours are given as strings in the format of Color.ToString and converted back to
        ' Color values through ColorStringToRGB and ColorRGBtoColor.
        btnHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))

        btnHelp.Name = "btnHelp"
        btnHelp.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Bold)
        btnHelp.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnHelp.UseMnemonic = True
        btnHelp.ForeColor = Color.White
        btnHelp.Text = "?"
        btnHelp.Width = 60
        btnHelp.Height = 50
        btnHelp.Enabled = True
        btnHelp.Cursor = Cursors.Hand
        ' Creates the control's window handle before the button is added to the form.
        btnHelp.CreateControl()
        Me.Controls.Add(btnHelp)
        AddHandler btnHelp.Click, AddressOf btnHelp_Click

        'external close button
        btnClose = New GButton
        btnClose.BeginColor = Color.Blue
        btnClose.EndColor = Color.White

        btnClose.Name = "btnClose"
        btnClose.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnClose.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        btnClose.Text = "&Back"
        btnClose.Width = 80
        btnClose.Height = 50
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        ' If this form is shown with ShowDialog, clicking Back also ends the dialog with an OK
        ' result. The click handler saves the settings and closes the form in any case.
        btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        ' external go button
        btnGo = New GButton
        btnGo.BeginColor = Color.Green
        btnGo.EndColor = Color.White

        btnGo.Name = "btnGo"
        btnGo.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnGo.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnGo.UseMnemonic = True
        btnGo.ForeColor = Color.White
        btnGo.Text = "&Go"
        btnGo.Width = 80
        btnGo.Height = 50
        btnGo.Enabled = True
        btnGo.Cursor = Cursors.Hand
        btnGo.CreateControl()
        Me.Controls.Add(btnGo)
        AddHandler btnGo.Click, AddressOf btnGo_Click
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Saves under the current tool's name so that reopening the page restores the same values.
        SaveToolReg(sSelTool, Me)
        Me.Close()
    End Sub
    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing is saved unless the user confirms. The settings are stored before
        ' frmMain.QuitProgram runs.
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", MsgBoxStyle.YesNo, "Quit Application") = MsgBoxResult.Yes Then
            SaveToolReg(sSelTool, Me)
            frmMain.QuitProgram()

        End If
    End Sub
    Private Sub PositionFormControls()
        If btnHelp IsNot Nothing Then
            ' Each button sits 40 pixels above the form's bottom edge. Help is at x=10 and Back
            ' starts 20 pixels to its right (10+60+20 = 90). Go is 30 pixels from the right, so on
            ' an 800-wide form it starts at 800-80-30 = 690.
            btnHelp.Top = Me.Height - btnHelp.Height - 40
            btnHelp.Left = 10
            btnHelp.Visible = True
            btnHelp.BringToFront()
        End If

        'Set the close button
        If btnClose IsNot Nothing Then
            btnClose.Top = Me.Height - btnClose.Height - 40
            ' Reads btnHelp's position, so it relies on btnHelp already being created and placed;
            ' AddFormControls creates btnHelp first.
            btnClose.Left = btnHelp.Left + btnHelp.Width + 20
            btnClose.Visible = True
            btnClose.BringToFront()
        End If

        If btnQuit IsNot Nothing Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            btnQuit.Left = Me.Width - btnQuit.Width - 20
            btnQuit.Visible = True
            btnQuit.BringToFront()
        End If

        'Set the go button
        If btnGo IsNot Nothing Then
            btnGo.Top = Me.Height - btnGo.Height - 40
            btnGo.Left = Me.Width - btnGo.Width - 30
            btnGo.Visible = True
            btnGo.BringToFront()
        End If


        'make all areas the same width
        grpOutput.Width = Me.Width
        grpPercent.Width = Me.Width
        grpColorBase.Width = Me.Width
        grpSwitch.Width = Me.Width
        grpMain.Width = Me.Width
        grpInput.Width = Me.Width
        grpHeader.Width = Me.Width
    End Sub

    Private Sub frmTools_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize can fire before Load has created the buttons; the Nothing checks in
        ' PositionFormControls let that call pass.
        PositionFormControls()
    End Sub
    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' sTask and the saved settings are both set before the processing form is shown.
        sTask = "tools"
        SaveToolReg(sSelTool, Me)

        ' The processing form takes exactly this form's bounds, and this form is hidden while it
        ' runs. ShowDialog blocks until it closes. It is then disposed, which makes the default
        ' instance be created anew on its next use. Showing this form again raises Activated,
        ' which reconfigures the page.
        frmProcessing.Width = Me.Width
        frmProcessing.Height = Me.Height
        frmProcessing.Top = Me.Top
        frmProcessing.Left = Me.Left
        Me.Hide()
        frmProcessing.Activate()
        frmProcessing.BringToFront()
        frmProcessing.ShowDialog()
        frmProcessing.Dispose()
        Me.Show()
        Me.BringToFront()
    End Sub
    Private Sub InitToolsPage(ByVal sDefault As String)
        ' Clearing first keeps repeated calls from duplicating the list. Column 0 holds the tool
        ' code and column 1 its description. ConfigureToolsPage relies on the code pattern: import
        ' tools end in "2VOBJ" and export tools begin with "VOBJ2".
        SelTool.Rows.Clear()
        'LIST VALID TOOLS
        SelTool.Rows.Add("OBJ2VOBJ", "Convert TO VOBJ - Wavefront (.OBJ) to .VOBJ")
        SelTool.Rows.Add("RWX2VOBJ", "Convert TO VOBJ - Renderware (.RWX) to .VOBJ")
        SelTool.Rows.Add("WRL2VOBJ", "Convert TO VOBJ - VRML 1.0 (.WRL) to .VOBJ")
        SelTool.Rows.Add("PLG2VOBJ", "Convert TO VOBJ - Render 386 (.PLG) to .VOBJ")
        SelTool.Rows.Add("GVO2VOBJ", "Convert TO VOBJ - Inertia 3DFX (.GVO) to .VOBJ")
        SelTool.Rows.Add("ASC2VOBJ", "Convert TO VOBJ - 3D Studio ASCII (.ASC) to .VOBJ")
        SelTool.Rows.Add("RAW2VOBJ", "Convert TO VOBJ - Aldus Super 3D (.RAW) to .VOBJ")
        SelTool.Rows.Add("TXT2VOBJ", "Convert TO VOBJ - Bezier Surface (.TXT) to .VOBJ")
        SelTool.Rows.Add("OFF2VOBJ", "Convert TO VOBJ - Geomview OFF/GEO (.OFF) to .VOBJ")
        SelTool.Rows.Add("VOBJ2OBJ", "Convert FROM VOBJ - .VOBJ to Wavefront (.OBJ)")
        SelTool.Rows.Add("VOBJ2RWX", "Convert FROM VOBJ - .VOBJ to Renderware (.RWX)")

        Dim r As Integer = 0
        Dim i As Integer

        ' The codes are trimmed and compared in lower case. If no row matches sDefault, nothing is
        ' selected and lblTitle keeps its old text.
        For i = 0 To SelTool.Rows.Count - 1
            If Trim(LCase(SelTool(0, i).Value)) = LCase(sDefault) Then 'convert to lowercase for the toollist array
                ' default import type is shown as highlighted
                'tools changed to default row here
                r = i
                lblTitle.Text = SelTool(1, i).Value
                SelTool.Rows(i).Selected = True

            End If
        Next i


        ' Walks two levels only, each container in Panel2 and its direct children, and matches
        ' exactly the TextBox type by name. InitToolsPage is called only from Load here, so each
        ' text box gets this handler once.
        Dim p As Integer
        Dim sc As Integer
        For p = 0 To SplitContainer1.Panel2.Controls.Count - 1
            Dim [cObj] As Object = SplitContainer1.Panel2.Controls.Item(p)
            For sc = 0 To [cObj].Controls.Count - 1
                Dim objname As System.Type = [cObj].Controls.Item(sc).GetType
                If LCase(objname.ToString) = LCase("System.Windows.Forms.Textbox") Then
                    Dim TextBoxX As TextBox = [cObj].Controls.Item(sc)
                    AddHandler TextBoxX.TextChanged, AddressOf All_TextChanged
                End If
            Next
        Next p
        ' Each described label gets a tooltip plus the hover handlers that switch it to the help
        ' cursor.
        ToolTipAndEvents(lblPercent, "Percent:" & vbCrLf & "Maximum percent of polygons to eliminate from source object")
        ToolTipAndEvents(lblColBase, "Default Base Color for Object in RGB")
        ToolTipAndEvents(lblColBaseR, "R - Red Value:" & vbCrLf & "Default Value for red component of RGB color." & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseG, "G - Green Value:" & vbCrLf & "Default Value for Green component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseB, "B - Blue Value:" & vbCrLf & "Default Value for Blue component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblOffset, "Adjust X, Y and/or Z location of generated object: " & vbCrLf & "Move object on X, Y and/or Z-Axis by specified value")
        ToolTipAndEvents(lblOffX, "Adjust X - Location:" & vbCrLf & "Move object on X-Axis by specified value")
        ToolTipAndEvents(lblOffY, "Adjust Y - Location:" & vbCrLf & "Move object on Y-Axis by specified value")
        ToolTipAndEvents(lblOffZ, "Adjust Z - Location:" & vbCrLf & "Move object on Z-Axis by specified value")
        ToolTipAndEvents(lblAlpha, "Alpha Transparency:" & vbCrLf & "Default Alpha transparency of generated polygons. " & vbCrLf & "Range from 0 = 100% transparent to 255 = opaque")
        ToolTipAndEvents(lblShadow, "Shadow / Lighting:" & vbCrLf & "Default shadow value for generated polygons. " & vbCrLf & "Affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20")
        ToolTipAndEvents(lblScaleFactor, "Scale Factor: " & vbCrLf & "Dimensions/scale/size of object in source file might be too small or to large. " & vbCrLf & "Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh")
        ToolTipAndEvents(lblSplit, "On = create separate VOBJ files for each individual object in source file, " & vbCrLf & "OFF = merge all objects into a single VOBJ")
        ToolTipAndEvents(lblAddColObj, "Add a new color to output VOBJ for each " & vbCrLf & "new object in the source mesh")
        ToolTipAndEvents(lblInclCmt, "keep/add/include comments in output file " & vbCrLf & "(which might be helpful for manual tweaking afterwards)")
        ToolTipAndEvents(lblAutoSF, "Automatically Scale Objects to a minimum size of 100 " & vbCrLf & "and Maximum size of 10,000 (Minimum takes precedence).")
        ToolTipAndEvents(lblCenter, "Automatically Center the converted oject " & vbCrLf & "at the coordinates 0,0,0.")

        ToolTipAndEvents(lblInput, "Specify the path and file name to " & vbCrLf & "load the file to be processed from.")
        ToolTipAndEvents(lblOutput, "Specify the path and file name to " & vbCrLf & "save the generated output file to.")
        ' Applies the filters, help page and panel layout for the default tool.
        ConfigureToolsPage(sDefault)
    End Sub
    Private Sub ConfigureToolsPage(ByVal sObj As String)
        'CONFIGURES INPUT AND OUTPUT OPTIONS
        If Out.Text <> "" And InStr(1, Out.Text, "\") <= 0 Then
            If InUseFile.Checked Then
                Out.Text = System.IO.Directory.GetCurrentDirectory & "\" & Out.Text
            End If
            If InUseFolder.Checked Then
                Out.Text = System.IO.Directory.GetCurrentDirectory & "\" & Out.Text
            End If

        End If
        'move the filler panels back into place
        Call pospanel(grpFiller1, grpMain)
        Call pospanel(grpFiller2, grpColorBase)
        Call pospanel(grpFiller3, grpSwitch)
        Call pospanel(grpFiller4, grpPercent)


        ' Because of Option Compare Text this test ignores case; for "OBJ2VOBJ", Right(…, 5) is
        ' "2VOBJ". Import tools always save .vobj, while export tools get their save filter in the
        ' Select Case below.
        If Strings.Right(sObj, 5) = "2VOBJ" Then
            SaveFileDialog1.Filter = "3D Vector Object|*.VOBJ|All Files|*.*"
            SaveFileDialog1.DefaultExt = "vobj"
            'Move the panels into the proper place
            Call pospanel(grpMain, grpFiller1)
            Call pospanel(grpColorBase, grpFiller2)
            grpColorBase.Visible = True
            ' GVO, TXT and RAW imports don't get the switch group placed. Instead AutoScaleOff is
            ' forced on, and its CheckedChanged runs ValidateForm, which keeps ScaleFactor
            ' visible.
            If Strings.Left(sObj, 3) <> "GVO" And Strings.Left(sObj, 3) <> "TXT" And Strings.Left(sObj, 3) <> "RAW" Then
                grpSwitch.Visible = True
                Call pospanel(grpSwitch, grpFiller3)

            Else ''GVO2VOBJ  'TXT2VOBJ 'RAW2VOBJ  do not use groupbox4, but scalefactor groupbox
                AutoScaleOff.Checked = True
                ScaleFactor.Visible = True
                lblScaleFactor.Visible = True
            End If
        End If

        ' Select Case also follows Option Compare Text. A code not listed leaves both dialogs and
        ' the help tag as they were.
        Select Case sObj
            Case "OBJ2VOBJ"
                OpenFileDialog1.Filter = "Wavefront|*.OBJ|All Files|*.*"
                OpenFileDialog1.DefaultExt = "obj"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "WRL2VOBJ"
                OpenFileDialog1.Filter = "VRML 1.0|*.WRL|All Files|*.*"
                OpenFileDialog1.DefaultExt = "wrl"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "RWX2VOBJ"
                OpenFileDialog1.Filter = "Renderware|*.RWX|All Files|*.*"
                OpenFileDialog1.DefaultExt = "rwx"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "PLG2VOBJ"
                OpenFileDialog1.Filter = "Render 386|*.PLG|All Files|*.*"
                OpenFileDialog1.DefaultExt = "plg"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "GVO2VOBJ"
                OpenFileDialog1.Filter = "Inertia 3DFX|*.GVO|All Files|*.*"
                OpenFileDialog1.DefaultExt = "gvo"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "ASC2VOBJ"
                OpenFileDialog1.Filter = "3D Studio ASCII|*.ASC|All Files|*.*"
                OpenFileDialog1.DefaultExt = "asc"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "RAW2VOBJ"
                OpenFileDialog1.Filter = "Aldus Super 3D|*.RAW|Aldus Super 3D|*.Super3D|All Files|*.*"
                OpenFileDialog1.DefaultExt = "raw"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "TXT2VOBJ"
                ' Only files whose names end in "_Nodes.TXT" pass this filter; the All Files entry
                ' lets others through.
                OpenFileDialog1.Filter = "Bezier Surface|*_Nodes.TXT|All Files|*.*"
                OpenFileDialog1.DefaultExt = "txt"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "OFF2VOBJ"
                OpenFileDialog1.Filter = "Geomview|*.OFF|Geomview|*.GEO|All Files|*.*"
                OpenFileDialog1.DefaultExt = "off"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "VOBJ2OBJ"
                OpenFileDialog1.Filter = "3D Vector Object|*.VOBJ|All Files|*.*"
                OpenFileDialog1.DefaultExt = "vobj"
                SaveFileDialog1.Filter = "Wavefront|*.OBJ|All Files|*.*"
                SaveFileDialog1.DefaultExt = "obj"
                btnHelp.Tag = "Tools\ConvertFromVobj.html"
            Case "VOBJ2RWX"
                OpenFileDialog1.Filter = "3D Vector Object|*.VOBJ|All Files|*.*"
                OpenFileDialog1.DefaultExt = "vobj"
                SaveFileDialog1.Filter = "Renderware|*.RWX|All Files|*.*"
                SaveFileDialog1.DefaultExt = "rwx"
                btnHelp.Tag = "Tools\ConvertFromVobj.html"

        End Select
    End Sub

    ''' <summary>
    ''' Each call detaches any pair of handlers attached earlier before attaching a new pair, so a
    ''' control holds at most one pair.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        ' RemoveHandler on a handler that isn't attached does nothing, so a first call is
        ' harmless.
        RemoveHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        RemoveHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub
    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Buttons keep their hand cursor; every other control shows the help cursor while hovered.
        ' The sender is late-bound, so any object with a Cursor property works.
        If sender.Cursor <> Cursors.Hand Then sender.Cursor = Cursors.Help
    End Sub

    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the help cursor set on hover is reset, so a cursor set elsewhere stays in place.
        If sender.cursor = Cursors.Help Then sender.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' An isOn of 1 shows the on state; any other value shows off. Both switches are late-bound, so
    ''' any control with BackColor, ForeColor and Font works. The two switch fonts are created once
    ''' and reused.
    ''' </summary>
    Public Sub SetSwitch(ByRef OnSwitch As Object, ByRef OffSwitch As Object, ByVal isOn As Integer)
        Dim FontBold, FontRegular As Object
        ' Both fonts are derived from the form's font at the first call; a later change to Me.Font
        ' does not reach them.
        If fntSwitchBold Is Nothing Then fntSwitchBold = New Font(Me.Font, FontStyle.Bold)
        If fntSwitchRegular Is Nothing Then fntSwitchRegular = New Font(Me.Font, FontStyle.Regular)
        FontBold = fntSwitchBold
        FontRegular = fntSwitchRegular
        If isOn = 1 Then
            OnSwitch.BackColor = Color.LimeGreen
            OnSwitch.ForeColor = Color.White
            OnSwitch.Font = FontBold
            ' Color.Empty makes the control take its back colour from its parent again instead of
            ' keeping a fixed one.
            OffSwitch.BackColor = Color.Empty
            OffSwitch.ForeColor = Color.Black
            OffSwitch.Font = FontRegular
        Else
            OnSwitch.BackColor = Color.Empty
            OnSwitch.ForeColor = Color.Black
            OnSwitch.Font = FontRegular
            OffSwitch.BackColor = Color.DarkRed
            OffSwitch.ForeColor = Color.White
            OffSwitch.Font = FontBold
        End If
    End Sub
    Private Sub ValidateForm()
        'checks to see if required values have been filled in on the form
        Dim p As Integer
        Dim sc As Integer
        Dim ValidProjectOptions As Integer
        ' Starts as valid (1), and any failed check drops it to 0. If Formloaded is False the
        ' whole body is skipped and Go keeps its current state.
        ValidProjectOptions = 1
        If Formloaded = True Then
            'IF The Switch sections are set then show the appropriate switch color
            If SplitOn.Checked = True Then
                SetSwitch(SplitOn, SplitOff, 1)
            Else
                SetSwitch(SplitOn, SplitOff, 0)
            End If

            If AutoScaleOn.Checked = True Then
                SetSwitch(AutoScaleOn, AutoScaleOff, 1)
                ' With auto scale on, the scale factor box is hidden, and the loop below skips
                ' hidden boxes, so its contents can't block Go.
                ScaleFactor.Visible = False
                lblScaleFactor.Visible = False
            Else
                SetSwitch(AutoScaleOn, AutoScaleOff, 0)
                ScaleFactor.Visible = True
                lblScaleFactor.Visible = True
            End If
            If AddColOn.Checked = True Then
                SetSwitch(AddColOn, AddColOff, 1)
            Else
                SetSwitch(AddColOn, AddColOff, 0)
            End If
            If CenterObjOn.Checked = True Then
                SetSwitch(CenterObjOn, CenterObjOff, 1)
            Else
                SetSwitch(CenterObjOn, CenterObjOff, 0)
            End If
            If InclCmtOn.Checked = True Then
                SetSwitch(InclCmtOn, InclCmtOff, 1)
            Else
                SetSwitch(InclCmtOn, InclCmtOff, 0)
            End If

            ' With custom output the user edits Out and may browse; otherwise Out is read-only and
            ' is filled by DetermineOutFileName from the input path.
            If OutUseCustom.Checked Then
                OutUseCustom.ForeColor = Color.Black
                OutUseInput.ForeColor = Color.LightGray
                Out.Enabled = True
                Out.BackColor = Color.White
                Out.ForeColor = Color.Black
                DialogOut.Visible = True
            Else
                OutUseInput.ForeColor = Color.Black
                OutUseCustom.ForeColor = Color.LightGray
                DetermineOutFileName()
                Out.Enabled = False
                Out.BackColor = Me.grpOutput.BackColor
                Out.ForeColor = Color.Gray
                DialogOut.Visible = False
            End If

            If InUseFile.Checked Then
                InUseFile.ForeColor = Color.Black
                InUseFolder.ForeColor = Color.LightGray
                ' The AccessibleDescription value is the code handed to ValueCheck for the two
                ' path boxes: "R" and "RO" in single-file mode, "D" and "DO" in folder mode.
                In1.AccessibleDescription = "R"
                Out.AccessibleDescription = "RO"
            Else
                InUseFolder.ForeColor = Color.Black
                InUseFile.ForeColor = Color.LightGray
                In1.AccessibleDescription = "D"
                Out.AccessibleDescription = "DO"
            End If
            ' Called for both output modes; with custom output it changes nothing because
            ' DetermineOutFileName acts only when OutUseInput is checked. A change to Out.Text
            ' here raises Out_TextChanged, which calls ValidateForm again.
            Call DetermineOutFileName()

            ' The same two-level walk as InitToolsPage, but hidden boxes are skipped. Each visible
            ' box is passed with its Tag, AccessibleDescription and Name, and one failure disables
            ' Go.
            For p = 0 To SplitContainer1.Panel2.Controls.Count - 1
                Dim [cObj] As Object = SplitContainer1.Panel2.Controls.Item(p)
                For sc = 0 To [cObj].Controls.Count - 1
                    Dim objname As System.Type = [cObj].Controls.Item(sc).GetType
                    If LCase(objname.ToString) = LCase("System.Windows.Forms.Textbox") Then
                        If [cObj].Controls.Item(sc).Visible = True Then
                            Dim TextBoxX As TextBox = [cObj].Controls.Item(sc)
                            If ValueCheck(TextBoxX.Text, TextBoxX.Tag, TextBoxX.AccessibleDescription, TextBoxX.Name, TextBoxX) = False Then ValidProjectOptions = 0
                        End If
                    End If
                Next sc
            Next p

            ' And binds tighter than Or, so this reads as: file mode with Out not an existing
            ' folder, or folder mode with Out an existing folder. For example, folder mode with an
            ' output folder that doesn't exist yet disables Go.
            If (InUseFile.Checked = True And Not IO.Directory.Exists(Out.Text) Or (InUseFolder.Checked = True And My.Computer.FileSystem.DirectoryExists(Out.Text))) Then
                'ok
            Else
                ValidProjectOptions = 0
            End If
            If ValidProjectOptions = 0 Then btnGo.Enabled = False Else btnGo.Enabled = True
        End If
    End Sub
    Private Sub SelTool_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelTool.SelectionChanged
        ' The below line solves the problem of the correct setting not getting reset
        ' Mono also raises SelectionChanged while the form disposes the grid.
        If Formloaded = True And Not Disposing Then
            ' Settings are read before ConfigureToolsPage runs, so the path prefixing and panel
            ' layout apply to the newly loaded values.
            SelTool.Rows(SelTool.CurrentRow.Index).Selected = True
            sSelTool = SelTool(0, SelTool.CurrentRow.Index).Value
            lblTitle.Text = SelTool(1, SelTool.CurrentRow.Index).Value
            ReadToolReg(sSelTool, Me)
            ConfigureToolsPage(sSelTool)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The tag is set by ConfigureToolsPage. A Tag of Nothing compares equal to "" here, so a
        ' page with no configured tool opens the tools index.
        If btnHelp.Tag <> "" Then
            LaunchHelp(btnHelp.Tag)
        Else
            LaunchHelp("Tools\Index.html")
        End If
    End Sub
    Private Sub All_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ValidateForm()
    End Sub
    Private Sub DialogIn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DialogIn1.Click
        Dim resultI As Integer
        Dim sTemp As String

        ' In file mode the dialog starts in the folder of the current input. If the input is
        ' itself a folder, the dialog starts there with no file name. Any result other than Cancel
        ' or Abort is taken as a choice.
        If InUseFile.Checked Then
            If In1.Text <> "" Then
                ' GetParentPath is called on the raw text before it is known whether that path
                ' exists.
                sTemp = My.Computer.FileSystem.GetParentPath(In1.Text)
                OpenFileDialog1.InitialDirectory = sTemp
                If My.Computer.FileSystem.FileExists(In1.Text) Then
                    OpenFileDialog1.FileName = In1.Text
                Else
                    If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                        sTemp = In1.Text
                        OpenFileDialog1.InitialDirectory = sTemp
                    ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In1.Text)) Then
                        sTemp = My.Computer.FileSystem.GetParentPath(In1.Text)
                        OpenFileDialog1.InitialDirectory = sTemp
                    End If
                    OpenFileDialog1.FileName = ""
                End If
            Else
                OpenFileDialog1.FileName = ""
            End If
            ' The dialog refuses names of files that don't exist, so In1 only gets existing files
            ' from here.
            OpenFileDialog1.CheckFileExists = True
            resultI = OpenFileDialog1.ShowDialog
            If Not resultI = DialogResult.Cancel And Not resultI = DialogResult.Abort Then
                If OpenFileDialog1.FileName <> "" Then
                    In1.Text = OpenFileDialog1.FileName
                    Call DetermineOutFileName()
                End If
                ValidateForm()
            End If
        End If

        If InUseFolder.Checked Then
            If In1.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                    FolderBrowserDialog1.SelectedPath = In1.Text
                End If
            End If
            FolderBrowserDialog1.Description = "Select the Folder to process."
            ' The input folder must already exist, so creating new folders is not offered here,
            ' unlike the output browser.
            FolderBrowserDialog1.ShowNewFolderButton = False
            resultI = FolderBrowserDialog1.ShowDialog
            If resultI = DialogResult.OK Then
                In1.Text = FolderBrowserDialog1.SelectedPath
                Call DetermineOutFileName()
                ValidateForm()
            End If
        End If
    End Sub
    Private Sub DialogOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DialogOut.Click
        Dim resultI As Integer
        Dim sTemp As String

        ' In file mode the save dialog proposes a name. An existing file is kept as it is. For an
        ' existing folder or an empty box it offers "Out." plus the current extension, for example
        ' "Out.rwx" for VOBJ2RWX. Otherwise it keeps the file name inside its existing parent
        ' folder.
        If InUseFile.Checked Then
            If Out.Text <> "" Then
                If My.Computer.FileSystem.FileExists(Out.Text) Then
                    sTemp = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = sTemp
                    SaveFileDialog1.FileName = Out.Text
                ElseIf My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                    sTemp = Out.Text
                    SaveFileDialog1.InitialDirectory = sTemp
                    SaveFileDialog1.FileName = "Out." & SaveFileDialog1.DefaultExt
                ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) Then
                    sTemp = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = sTemp
                    SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(Out.Text)
                End If
            Else
                SaveFileDialog1.FileName = "Out." & SaveFileDialog1.DefaultExt
            End If
            ' AddExtension appends DefaultExt when the user types a name without one.
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.CheckPathExists = True
            resultI = SaveFileDialog1.ShowDialog
            If Not resultI = DialogResult.Cancel And Not resultI = DialogResult.Abort Then
                If SaveFileDialog1.FileName <> "" Then
                    Out.Text = SaveFileDialog1.FileName
                End If
                ValidateForm()
            End If
        End If
        If InUseFolder.Checked Then
            If Out.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                    FolderBrowserDialog1.SelectedPath = Out.Text
                End If
            End If
            FolderBrowserDialog1.Description = "Select the Output Folder to save the results to."
            ' Output folders may be created from the browser, unlike the input folder browser.
            FolderBrowserDialog1.ShowNewFolderButton = True
            resultI = FolderBrowserDialog1.ShowDialog
            If resultI = DialogResult.OK Then
                Out.Text = FolderBrowserDialog1.SelectedPath
                ValidateForm()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text fields are copied exactly as typed. Each toggle is set to 1 only when its On button
    ''' is checked; otherwise the CTool keeps its own default. Precision comes from iprecision, not
    ''' from a control on this form.
    ''' </summary>
    Public Function GetToolSettings() As CTool
        Dim ToolP As New CTool
        ToolP.In1 = In1.Text
        ToolP.Out = Out.Text
        ToolP.ShiftX = OffX.Text
        ToolP.ShiftY = OffY.Text
        ToolP.ShiftZ = OffZ.Text
        ToolP.DefColB = ColBaseB.Text
        ToolP.DefColG = ColBaseG.Text
        ToolP.DefColR = ColBaseR.Text
        ToolP.Shadow = Shadow.Text
        ToolP.Alpha = Alpha.Text
        ToolP.ScaleFactor = ScaleFactor.Text
        ''toggle controls
        If AutoScaleOn.Checked = True Then ToolP.AutoScale = 1
        If SplitOn.Checked = True Then ToolP.NewFilePerObj = 1
        If InclCmtOn.Checked = True Then ToolP.PreserveCmts = 1
        If AddColOn.Checked = True Then ToolP.NewColPerObj = 1
        If CenterObjOn.Checked = True Then ToolP.CenterObject = 1


        ToolP.Precision = iprecision
        Return ToolP
    End Function
    ''' <summary>
    ''' One handler serves every on/off pair and both mode pairs. Toggling a radio pair raises
    ''' CheckedChanged on both buttons, so ValidateForm runs twice per toggle.
    ''' </summary>
    Private Sub SplitOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitOn.CheckedChanged, SplitOff.CheckedChanged, InclCmtOn.CheckedChanged, InclCmtOff.CheckedChanged, AutoScaleOn.CheckedChanged, AutoScaleOff.CheckedChanged, CenterObjOn.CheckedChanged, CenterObjOff.CheckedChanged, AddColOn.CheckedChanged, AddColOff.CheckedChanged, InUseFile.CheckedChanged, InUseFolder.CheckedChanged, OutUseInput.CheckedChanged, OutUseCustom.CheckedChanged
        ValidateForm()
    End Sub
    Private Sub DetermineOutFileName()
        Dim outname As String = ""
        ' Does nothing with custom output, with an empty input, or when the input path doesn't
        ' exist, so Out keeps its previous value in those cases.
        If OutUseInput.Checked Then
            If In1.Text <> "" Then
                If InUseFolder.Checked Then
                    If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                        Out.Text = In1.Text
                        ToolTipAndEvents(Out, Out.Text)
                    End If
                End If
                If InUseFile.Checked Then
                    If IO.File.Exists(In1.Text) Then
                        ' Keeps the input's folder and base name and swaps in the save dialog's
                        ' extension. For example, "C:\m\cube.obj" under OBJ2VOBJ (DefaultExt
                        ' "vobj") gives "C:\m\cube.vobj".
                        outname = IO.Path.Combine(IO.Path.GetDirectoryName(In1.Text), IO.Path.GetFileNameWithoutExtension(In1.Text) + "." & SaveFileDialog1.DefaultExt)
                        Out.Text = outname
                        ToolTipAndEvents(Out, outname)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub In1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColBaseR.TextChanged, ColBaseG.TextChanged, ColBaseB.TextChanged, Percent.TextChanged, OffX.TextChanged, OffY.TextChanged, OffZ.TextChanged, Shadow.TextChanged, Alpha.TextChanged, ScaleFactor.TextChanged
        ' Despite its name, this handles the option boxes and not In1. Each edit revalidates and
        ' refreshes In1's tooltip to the current input path.
        ValidateForm()
        ToolTipAndEvents(In1, In1.Text)
    End Sub
    Private Sub Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        ' Keeps Out's tooltip equal to the full output path, which may be wider than the box.
        ValidateForm()
        ToolTipAndEvents(Out, Out.Text)
    End Sub

    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel2.Paint

    End Sub
End Class
End Namespace
