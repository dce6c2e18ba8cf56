' Presents a set of conversion tools that turn 3D model files into VOBJ files and VOBJ files back
' into other formats. A grid lists the tool codes. Picking one loads that tool's settings through
' ReadToolReg, shows only the option groups it uses, and sets the file dialogs' filters, default
' extensions and help page. Input and output paths are typed or browsed in file or folder mode,
' and the output name can be derived from the input. Every text change reruns ValidateForm, which
' enables Go only while every visible text box passes ValueCheck. Go saves the settings and shows
' frmProcessing modally in this form's place. Option Compare Text makes the string =, <> and
' Select Case tests here case-insensitive.
Option Compare Text

Namespace WindowsApplication1
Public Class frmTools
    ''' <summary>
    ''' Stays False while the tool grid is being filled, so SelTool_SelectionChanged and
    ''' frmTools_Activated ignore the selections InitToolsPage makes. ConfigureToolsPage sets it
    ''' True at its end, and ValidateForm does nothing until then.
    ''' </summary>
    Dim Formloaded As Boolean = False
    Public iColorSchema As Integer
    Dim btnHelp As GButton
    Dim btnClose As GButton
    Dim btnQuit As GButton
    Dim btnGo As GButton
    ''' <summary>
    ''' Bold and regular fonts for the on/off switch captions. SetSwitch creates them on first use
    ''' from the form's font and reuses them on later calls instead of making a new Font on each
    ''' toggle.
    ''' </summary>
    Dim fntSwitchBold As Font
    Dim fntSwitchRegular As Font

    ''' <summary>
    ''' Reruns ConfigureToolsPage whenever the form regains focus, for example when Me.Show follows
    ''' the processing dialog in btnGo_Click, so the dialogs and visible groups match sSelTool
    ''' again.
    ''' </summary>
    Private Sub frmTools_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Formloaded Then
            ConfigureToolsPage(sSelTool)
        End If
    End Sub

    ''' <summary>
    ''' The order matters. The buttons must exist before PositionFormControls places them.
    ''' ReadDefaultTool runs before ReadToolReg and InitToolsPage, which both take sSelTool.
    ''' </summary>
    Private Sub frmTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddFormControls()
        PositionFormControls()
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition
        ReadDefaultTool()
        ReadToolReg(sSelTool, Me)
        InitToolsPage(sSelTool)
        ' Moves the splitter 40 pixels further than its designer position, then stacks the groups
        ' top to bottom from their heights. For example, a header at Top 0 with Height 60 and an
        ' input group of Height 80 put grpInput at 60 and grpMain at 140. grpPercent shares
        ' grpMain's top. The heights are used whether or not a group is visible.
        Dim SplitBy As Integer = 40
        SplitContainer1.SplitterDistance = SplitContainer1.SplitterDistance + SplitBy
        grpInput.Top = grpHeader.Top + grpHeader.Height
        grpMain.Top = grpInput.Top + grpInput.Height
        grpSwitch.Top = grpMain.Top + grpMain.Height
        grpColorBase.Top = grpSwitch.Top + grpSwitch.Height
        grpPercent.Top = grpInput.Top + grpInput.Height
        grpOutput.Top = grpColorBase.Top + grpColorBase.Height
        ' ConfigureToolsPage has already set the flag by this point. ValidateForm then runs once
        ' with the layout and the loaded values in place, so Go starts enabled or disabled
        ' correctly.
        Formloaded = True
        ValidateForm()
    End Sub

    ''' <summary>
    ''' Builds the three gradient buttons in code, with fixed sizes, hand cursors and Click
    ''' handlers. CreateControl gives each one its window handle before it joins the form's Controls
    ''' collection.
    ''' </summary>
    Private Sub AddFormControls()
        btnHelp = New GButton
        ' The help button's gradient colours are parsed from Color-style strings through
        ' ColorStringToRGB and ColorRGBtoColor, while the other two buttons use named colours.
        btnHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
        btnHelp.Name = "btnHelp"
        btnHelp.Font = New Font("Verdana", 14, FontStyle.Bold)
        btnHelp.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnHelp.UseMnemonic = True
        btnHelp.ForeColor = Color.White
        btnHelp.Text = "?"
        btnHelp.Width = 60
        btnHelp.Height = 50
        btnHelp.Enabled = True
        btnHelp.Cursor = Cursors.Hand
        btnHelp.CreateControl()
        Me.Controls.Add(btnHelp)
        AddHandler btnHelp.Click, AddressOf btnHelp_Click

        btnClose = New GButton
        btnClose.BeginColor = Color.Blue
        btnClose.EndColor = Color.White
        btnClose.Name = "btnClose"
        btnClose.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnClose.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        ' The ampersand with UseMnemonic makes Alt+B trigger Back, and "&Go" below gives Alt+G.
        btnClose.Text = "&Back"
        btnClose.Width = 80
        btnClose.Height = 50
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        ' When this form is shown modally, this makes Back close it with DialogResult.OK.
        ' btnClose_Click also calls Close for the modeless case.
        btnClose.DialogResult = DialogResult.OK
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click


        btnGo = New GButton
        btnGo.BeginColor = Color.Green
        btnGo.EndColor = Color.White
        btnGo.Name = "btnGo"
        btnGo.Font = New Font("Verdana", 12, FontStyle.Bold)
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
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' End stops the whole application at once, without raising the forms' closing events.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    ''' <summary>
    ''' Pins the buttons 40 pixels above the form's outer bottom edge. Help sits at the left, Close
    ''' 20 pixels to its right, and Go 30 pixels from the right edge. On an 800 by 600 form, Go
    ''' lands at Top 600-50-40 = 510 and Left 800-80-30 = 690. The Nothing checks let this run from
    ''' Resize even when a button has not been created.
    ''' </summary>
    Private Sub PositionFormControls()
        If Not btnHelp Is Nothing Then
            btnHelp.Top = Me.Height - btnHelp.Height - 40
            btnHelp.Left = 10
            btnHelp.Visible = True
            btnHelp.BringToFront()
        End If
        If Not btnClose Is Nothing Then
            btnClose.Top = Me.Height - btnClose.Height - 40
            ' Close is placed relative to btnHelp, so this step relies on btnHelp already
            ' existing. AddFormControls always creates Help before Close.
            btnClose.Left = btnHelp.Left + btnHelp.Width + 20
            btnClose.Visible = True
            btnClose.BringToFront()
        End If
        If Not btnQuit Is Nothing Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            btnQuit.Left = Me.Width - btnQuit.Width - 20
            btnQuit.Visible = True
            btnQuit.BringToFront()
        End If
        If Not btnGo Is Nothing Then
            btnGo.Top = Me.Height - btnGo.Height - 40
            btnGo.Left = Me.Width - btnGo.Width - 30
            btnGo.Visible = True
            btnGo.BringToFront()
        End If
    End Sub
    Private Sub frmTools_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionFormControls()
    End Sub

    ''' <summary>
    ''' SaveToolReg takes the current tool and this form before processing starts. frmProcessing
    ''' then takes this form's exact bounds so it appears in the same place while this form is
    ''' hidden. ShowDialog blocks until processing ends. The form is then disposed and this one is
    ''' shown again, which raises Activated and reconfigures the page.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sTask = "tools"
        SaveToolReg(sSelTool, Me)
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

    ''' <summary>
    ''' Runs once from Load. It fills the grid with tool codes and descriptions, selects the row
    ''' whose code matches sDefault, and hooks text validation and tooltips. It ends with
    ''' ConfigureToolsPage. Row adds and selections here do not reach SelTool_SelectionChanged
    ''' because Formloaded is still False.
    ''' </summary>
    Private Sub InitToolsPage(ByVal sDefault As String)
        Dim i, c, idef As Integer
        Dim ctrl As Object
        Dim objt As Type
        Dim txt As TextBox
        SelTool.Rows.Clear()
        SelTool.Rows.Add(New String() {"OBJ2VOBJ", "Convert TO VOBJ - Wavefront (.OBJ) to .VOBJ"})
        SelTool.Rows.Add(New String() {"RWX2VOBJ", "Convert TO VOBJ - Renderware (.RWX) to .VOBJ"})
        SelTool.Rows.Add(New String() {"WRL2VOBJ", "Convert TO VOBJ - VRML 1.0 (.WRL) to .VOBJ"})
        SelTool.Rows.Add(New String() {"PLG2VOBJ", "Convert TO VOBJ - Render 386 (.PLG) to .VOBJ"})
        SelTool.Rows.Add(New String() {"GVO2VOBJ", "Convert TO VOBJ - Inertia 3DFX (.GVO) to .VOBJ"})
        SelTool.Rows.Add(New String() {"ASC2VOBJ", "Convert TO VOBJ - 3D Studio ASCII (.ASC) to .VOBJ"})
        SelTool.Rows.Add(New String() {"RAW2VOBJ", "Convert TO VOBJ - Aldus Super 3D (.RAW) to .VOBJ"})
        SelTool.Rows.Add(New String() {"TXT2VOBJ", "Convert TO VOBJ - Bezier Surface (.TXT) to .VOBJ"})
        SelTool.Rows.Add(New String() {"VOBJ2OBJ", "Convert FROM VOBJ - .VOBJ to Wavefront (.OBJ)"})
        SelTool.Rows.Add(New String() {"VOBJ2RWX", "Convert FROM VOBJ - .VOBJ to Renderware (.RWX)"})
        idef = 0
        ' The match trims and lowercases the grid code. If several rows matched, the last one
        ' would set the title. If none match, lblTitle keeps its designer text and no row is
        ' selected here.
        For c = 0 To SelTool.Rows.Count - 1 Step +1
            If Trim(LCase(SelTool(0, c).Value)) = LCase(sDefault) Then
                idef = c
                lblTitle.Text = SelTool(1, c).Value
                SelTool.Rows(c).Selected = True
            End If
        Next
        ' Walks one level of nesting: every control directly in Panel2 and each child of those,
        ' which are the group boxes' contents. The type test compares full type names, so only
        ' plain TextBox instances get the All_TextChanged handler, and they get it whether visible
        ' or not.
        For i = 0 To SplitContainer1.Panel2.Controls.Count - 1 Step +1
            ctrl = SplitContainer1.Panel2.Controls.Item(i)
            For c = 0 To ctrl.Controls.Count - 1 Step +1
                objt = ctrl.Controls.Item(c).GetType
                If LCase(objt.ToString) = LCase("System.Windows.Forms.Textbox") Then
                    txt = CType(ctrl.Controls.Item(c), TextBox)
                    AddHandler txt.TextChanged, AddressOf All_TextChanged
                End If
            Next
        Next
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
        ' Shows the groups and dialogs for the starting tool only after the grid and handlers are
        ' ready. This call also flips Formloaded to True.
        ConfigureToolsPage(sDefault)
    End Sub

    ''' <summary>
    ''' Called at load, on grid selection changes and on every activation. It first turns a bare
    ''' output name into an absolute one: "out.vobj" with a current directory of C:\Work becomes
    ''' C:\Work\out.vobj. A value that already has a backslash is left as is.
    ''' </summary>
    Private Sub ConfigureToolsPage(ByVal sObj As String)
        If Out.Text <> "" And InStr(1, Out.Text, "\") <= 0 Then
            If InUseFile.Checked Then
                Out.Text = System.IO.Directory.GetCurrentDirectory & "\" & Out.Text
            End If
            If InUseFolder.Checked Then
                Out.Text = System.IO.Directory.GetCurrentDirectory & "\" & Out.Text
            End If
        End If
        ' All optional groups are hidden first, then only those the chosen tool needs are turned
        ' back on. This way, switching from a VOBJ-producing tool to a VOBJ-reading one leaves no
        ' stale groups showing.
        grpMain.Visible = False
        grpSwitch.Visible = False
        grpColorBase.Visible = False
        grpPercent.Visible = False
        ' Every code ending in 2VOBJ writes VOBJ, so the save dialog and the main and colour
        ' groups are set here once instead of in each Case. The switch group is also shown, except
        ' for GVO, TXT and RAW sources.
        If Strings.Right(sObj, 5) = "2VOBJ" Then
            SaveFileDialog1.Filter = "3D Vector Object|*.VOBJ|All Files|*.*"
            SaveFileDialog1.DefaultExt = "vobj"
            grpMain.Visible = True
            grpColorBase.Visible = True
            If Not (Strings.Left(sObj, 3) = "GVO") And Not (Strings.Left(sObj, 3) = "TXT") And Not (Strings.Left(sObj, 3) = "RAW") Then
                grpSwitch.Visible = True
                ' AutoScale keeps its current choice; Off is set only when On is not checked.
                ' Scale Factor is shown only while AutoScale is Off.
                If Not AutoScaleOn.Checked Then AutoScaleOff.Checked = True
                ScaleFactor.Visible = Not AutoScaleOn.Checked
                lblScaleFactor.Visible = Not AutoScaleOn.Checked
            End If
        End If
        ' Per tool, sets the open dialog's filter and extension and the help page stored in
        ' btnHelp.Tag. Only the two FROM-VOBJ tools set the save dialog here. A code with no
        ' matching Case leaves the dialogs and Tag as the previous tool set them.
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
                ' Offers two filter entries with the same label, one for .RAW and one for .Super3D
                ' names. The concatenation yields one filter string.
                OpenFileDialog1.Filter = "Aldus Super 3D|*.RAW|Aldus Super 3D|*" & ".Super3D|All Files|*.*"
                OpenFileDialog1.DefaultExt = "raw"
                btnHelp.Tag = "Tools\Convert2Vobj.html"
            Case "TXT2VOBJ"
                ' This pattern lists only text files whose names end in _Nodes.TXT. All Files
                ' remains as the second choice.
                OpenFileDialog1.Filter = "Bezier Surface|*_Nodes.TXT|All Files|*.*"
                OpenFileDialog1.DefaultExt = "txt"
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
        Formloaded = True
        ' Forces an immediate repaint so the groups hidden and shown above update on screen before
        ' the next message.
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Handlers are removed before being added, so In1 and Out, which pass through here on every
    ''' text change, keep one hover and one leave handler each.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        RemoveHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        RemoveHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub

    ''' <summary>
    ''' Shows the Help cursor over any control that has tooltip text and restores the default cursor
    ''' on leave. The sender is late-bound, so it works for labels and text boxes alike.
    ''' </summary>
    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Cursor = Cursors.Help
    End Sub
    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' isOn = 1 means On; any other value means Off. The parameters are late-bound, so any control
    ''' with BackColor, ForeColor and Font works. The two switch fonts are created once and reused.
    ''' </summary>
    Public Sub SetSwitch(ByRef OnSwitch As Object, ByRef OffSwitch As Object, ByVal isOn As Integer)
        ' Turns flip switch to SwitchOn = Green
        ' Turns flip switch to SwitchOff = Red
        Dim b, bo As Object
        If fntSwitchBold Is Nothing Then fntSwitchBold = New Font(Me.Font, FontStyle.Bold)
        If fntSwitchRegular Is Nothing Then fntSwitchRegular = New Font(Me.Font, FontStyle.Regular)
        b = fntSwitchBold
        bo = fntSwitchRegular
        If isOn = 1 Then
            ' ON
            OnSwitch.BackColor = Color.LimeGreen
            OnSwitch.ForeColor = Color.White
            OnSwitch.Font = b
            ' Color.Empty clears the explicit back colour, so the inactive half falls back to its
            ' parent's colour instead of staying green or red.
            OffSwitch.BackColor = Color.Empty
            OffSwitch.ForeColor = Color.Black
            OffSwitch.Font = bo
        Else
            ' OFF
            OnSwitch.BackColor = Color.Empty
            OnSwitch.ForeColor = Color.Black
            OnSwitch.Font = bo
            OffSwitch.BackColor = Color.DarkRed
            OffSwitch.ForeColor = Color.White
            OffSwitch.Font = b
        End If
    End Sub
    ''' <summary>
    ''' Does nothing before Formloaded. It checks only visible TextBoxes one level inside Panel2's
    ''' children, so fields of hidden groups never block Go. ValueCheck receives the text, the Tag,
    ''' the AccessibleDescription letter, the name and the box itself.
    ''' </summary>
    Private Sub ValidateForm()
        Dim c1, c2, val As Integer
        Dim ctrl As Object
        Dim objt As Type
        Dim ctextbox As System.Windows.Forms.TextBox
        val = 1
        If Formloaded Then
            For c1 = 0 To SplitContainer1.Panel2.Controls.Count - 1 Step +1
                ctrl = SplitContainer1.Panel2.Controls.Item(c1)
                For c2 = 0 To ctrl.Controls.Count - 1 Step +1
                    objt = ctrl.Controls.Item(c2).GetType
                    If LCase(objt.ToString) = LCase("System.Windows.Forms.Textbox") Then
                        If ctrl.Controls.Item(c2).Visible = True Then
                            ctextbox = CType(ctrl.Controls.Item(c2), TextBox)
                            ' val is not reset after a failure and the loop does not stop early,
                            ' so ValueCheck still runs for every remaining visible box. Go is
                            ' enabled only when none of them failed.
                            If Not (ValueCheck(ctextbox.Text, ctextbox.Tag, ctextbox.AccessibleDescription, _
                            ctextbox.Name, ctextbox)) Then val = 0
                        End If
                    End If
                Next
            Next
            If val = 0 Then
                btnGo.Enabled = False
            Else
                btnGo.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reselects the current row so the highlight follows the keyboard or mouse. It copies the
    ''' row's code and description into sSelTool and the title. ReadToolReg then fills the fields
    ''' before ConfigureToolsPage shows the matching groups.
    ''' </summary>
    Private Sub SelTool_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelTool.SelectionChanged
        If Formloaded Then
            SelTool.Rows(SelTool.CurrentRow.Index).Selected = True
            sSelTool = SelTool.Item(0, SelTool.CurrentRow.Index).Value
            lblTitle.Text = SelTool.Item(1, SelTool.CurrentRow.Index).Value
            ReadToolReg(ProgSettings.sSelTool, Me)
            ConfigureToolsPage(sSelTool)
        End If
    End Sub

    ''' <summary>
    ''' Opens the page stored in Tag by ConfigureToolsPage. An unset Tag compares equal to "" in VB
    ''' string comparison, so the tools index page is the fallback.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If btnHelp.Tag <> "" Then
            LaunchHelp(btnHelp.Tag)
        Else
            LaunchHelp("Tools\Index.html")
        End If
    End Sub
    Private Sub All_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Occurs when ever content of any child textbox is changed
        ValidateForm()
    End Sub

    ''' <summary>
    ''' In file mode, the open dialog starts from whatever In1 points at. An existing file is
    ''' preselected. An existing folder, or else the existing parent of the typed path, becomes the
    ''' start directory with no file name.
    ''' </summary>
    Private Sub DialogIn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogIn1.Click
        Dim sInitialPath As String
        Dim dr As Integer
        If InUseFile.Checked Then
            If In1.Text <> "" Then
                sInitialPath = My.Computer.FileSystem.GetParentPath(In1.Text)
                OpenFileDialog1.InitialDirectory = sInitialPath
                If My.Computer.FileSystem.FileExists(In1.Text) Then
                    OpenFileDialog1.FileName = In1.Text
                Else
                    If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                        sInitialPath = In1.Text
                        OpenFileDialog1.InitialDirectory = sInitialPath
                    Else
                        If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(In1.Text)) Then
                            sInitialPath = My.Computer.FileSystem.GetParentPath(In1.Text)
                            OpenFileDialog1.InitialDirectory = sInitialPath
                        End If
                    End If
                    OpenFileDialog1.FileName = ""
                End If
            Else
                OpenFileDialog1.FileName = ""
            End If
            OpenFileDialog1.CheckFileExists = True
            dr = OpenFileDialog1.ShowDialog()
            ' DialogResult Cancel is 2 and Abort is 3. Any other result takes the chosen file, if
            ' one was returned, and derives the output name from it.
            If dr <> 2 And dr <> 3 Then
                If OpenFileDialog1.FileName <> "" Then
                    In1.Text = OpenFileDialog1.FileName
                    DetermineOutFileName()
                End If
                ValidateForm()
            End If
        End If
        ' Folder mode browses for a directory, preselecting In1 when it exists. New folders cannot
        ' be made for input, and only OK (1) is accepted.
        If InUseFolder.Checked Then
            If In1.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                    FolderBrowserDialog1.SelectedPath = In1.Text
                End If
            End If
            FolderBrowserDialog1.Description = "Select the Folder to process."
            FolderBrowserDialog1.ShowNewFolderButton = False
            dr = FolderBrowserDialog1.ShowDialog()
            If dr = 1 Then
                In1.Text = FolderBrowserDialog1.SelectedPath
                DetermineOutFileName()
                ValidateForm()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The save dialog is seeded from Out. An existing file is preselected. An existing folder gets
    ''' "Out." plus the default extension inside it, for example Out.vobj. A missing file in an
    ''' existing folder keeps its name. A path matching none of these leaves the dialog's previous
    ''' values.
    ''' </summary>
    Private Sub DialogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogOut.Click
        Dim sInitialPath As String
        Dim dr As Integer
        If InUseFile.Checked Then
            If Out.Text <> "" Then
                If My.Computer.FileSystem.FileExists(Out.Text) Then
                    sInitialPath = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = sInitialPath
                    SaveFileDialog1.FileName = Out.Text
                ElseIf My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                    sInitialPath = Out.Text
                    SaveFileDialog1.InitialDirectory = sInitialPath
                    SaveFileDialog1.FileName = "Out." & SaveFileDialog1.DefaultExt
                ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) Then
                    sInitialPath = My.Computer.FileSystem.GetParentPath(Out.Text)
                    SaveFileDialog1.InitialDirectory = sInitialPath
                    SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(Out.Text)
                End If
            Else
                SaveFileDialog1.FileName = "Out." & SaveFileDialog1.DefaultExt
            End If
            ' AddExtension appends DefaultExt when the typed name lacks one, so the extension
            ' ConfigureToolsPage chose is applied to the saved name.
            SaveFileDialog1.AddExtension = True
            SaveFileDialog1.CheckPathExists = True
            dr = SaveFileDialog1.ShowDialog()
            If dr <> 2 And dr <> 3 Then
                If SaveFileDialog1.FileName <> "" Then Out.Text = SaveFileDialog1.FileName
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
            ' Unlike the input folder dialog, this one allows a new folder to be created for
            ' output.
            FolderBrowserDialog1.ShowNewFolderButton = True
            dr = FolderBrowserDialog1.ShowDialog()
            If dr = 1 Then
                Out.Text = FolderBrowserDialog1.SelectedPath
                ValidateForm()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gathers the form's values into a new CTool. Each text field is passed as typed. Each switch
    ''' flag is set to 1 only when its On button is checked and otherwise keeps CTool's initial
    ''' value. Precision comes from iprecision rather than from a control.
    ''' </summary>
    Public Function GetToolSettings() As CTool
        Dim obj As New CTool
        obj.In1 = In1.Text
        obj.Out = Out.Text
        obj.ShiftX = OffX.Text
        obj.ShiftY = OffY.Text
        obj.ShiftZ = OffZ.Text
        obj.DefColB = ColBaseB.Text
        obj.DefColG = ColBaseG.Text
        obj.DefColR = ColBaseR.Text
        obj.Shadow = Shadow.Text
        obj.Alpha = Alpha.Text
        If AutoScaleOn.Checked Then
            obj.AutoScale = 1
        End If
        If SplitOn.Checked Then
            obj.NewFilePerObj = 1
        End If
        If InclCmtOn.Checked Then
            obj.PreserveCmts = 1
        End If
        If AddColOn.Checked Then
            obj.NewColPerObj = 1
        End If
        If CenterObjOn.Checked Then
            obj.CenterObject = 1
        End If
        obj.Precision = iprecision
        Return obj
    End Function

    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel2.Paint

    End Sub

    ''' <summary>
    ''' Each switch is a pair of buttons whose CheckedChanged events both fire on a toggle. Acting
    ''' only on the button that became checked runs SetSwitch once per toggle with the matching
    ''' state.
    ''' </summary>
    Private Sub SplitOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitOn.CheckedChanged
        If SplitOn.Checked Then
            SetSwitch(SplitOn, SplitOff, 1)
            ValidateForm()
        End If
    End Sub

    Private Sub SplitOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitOff.CheckedChanged
        If SplitOff.Checked Then
            SetSwitch(SplitOn, SplitOff, 0)
            ValidateForm()
        End If
    End Sub
    ''' <summary>
    ''' Turning AutoScale on hides the Scale Factor field and its label. Because ValidateForm skips
    ''' hidden boxes, its value then no longer affects whether Go is enabled.
    ''' </summary>
    Private Sub AutoScaleOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoScaleOn.CheckedChanged
        If AutoScaleOn.Checked Then
            SetSwitch(AutoScaleOn, AutoScaleOff, 1)
            ScaleFactor.Visible = False
            lblScaleFactor.Visible = False
            ValidateForm()
        End If
    End Sub
    Private Sub AutoScaleOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoScaleOff.CheckedChanged
        If AutoScaleOff.Checked Then
            SetSwitch(AutoScaleOn, AutoScaleOff, 0)
            ScaleFactor.Visible = True
            lblScaleFactor.Visible = True
            ValidateForm()
        End If
    End Sub
    Private Sub AddColOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddColOn.CheckedChanged
        If AddColOn.Checked Then
            SetSwitch(AddColOn, AddColOff, 1)
            ValidateForm()
        End If
    End Sub

    Private Sub AddColOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddColOff.CheckedChanged
        If AddColOff.Checked Then
            SetSwitch(AddColOn, AddColOff, 0)
            ValidateForm()
        End If
    End Sub


    Private Sub CenterObjOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenterObjOn.CheckedChanged
        If CenterObjOn.Checked Then
            SetSwitch(CenterObjOn, CenterObjOff, 1)
            ValidateForm()
        End If
    End Sub
    Private Sub CenterObjOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CenterObjOff.CheckedChanged
        If CenterObjOff.Checked Then
            SetSwitch(CenterObjOn, CenterObjOff, 0)
            ValidateForm()
        End If
    End Sub
    Private Sub InclCmtOn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InclCmtOn.CheckedChanged
        If InclCmtOn.Checked Then
            SetSwitch(InclCmtOn, InclCmtOff, 1)
            ValidateForm()
        End If
    End Sub
    Private Sub InclCmtOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InclCmtOff.CheckedChanged
        If InclCmtOff.Checked Then
            SetSwitch(InclCmtOn, InclCmtOff, 0)
            ValidateForm()
        End If
    End Sub

    Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Makes Out editable and shows its browse button. DetermineOutFileName changes Out only while
    ''' OutUseInput is checked.
    ''' </summary>
    Private Sub OutUseCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutUseCustom.CheckedChanged
        If OutUseCustom.Checked Then
            OutUseCustom.ForeColor = Color.Black
            OutUseInput.ForeColor = Color.LightGray
            Out.Enabled = True
            Out.BackColor = Color.White
            Out.ForeColor = Color.Black
            DialogOut.Visible = True
            DetermineOutFileName()
            ValidateForm()
        Else
            OutUseCustom.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Locks Out to the name derived from the input and greys it to the group's background. The
    ''' browse button is hidden because the path comes from In1.
    ''' </summary>
    Private Sub OutUseInput_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutUseInput.CheckedChanged
        If OutUseInput.Checked Then
            OutUseInput.ForeColor = Color.Black
            OutUseCustom.ForeColor = Color.LightGray
            DetermineOutFileName()
            Out.Enabled = False
            Out.BackColor = grpOutput.BackColor
            Out.ForeColor = Color.Gray
            DialogOut.Visible = False
            DetermineOutFileName()
            ValidateForm()
        Else
            OutUseInput.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Acts only when OutUseInput is checked and In1 is not empty. In folder mode, an existing
    ''' input folder is also the output folder. In file mode, the output keeps the input's folder
    ''' and base name with the save dialog's extension: C:\Models\ship.obj with DefaultExt vobj
    ''' gives C:\Models\ship.vobj. A nonexistent input leaves Out unchanged.
    ''' </summary>
    Private Sub DetermineOutFileName()
        Dim s As String
        s = ""
        If OutUseInput.Checked AndAlso In1.Text <> "" Then
            If InUseFolder.Checked Then
                If My.Computer.FileSystem.DirectoryExists(In1.Text) Then
                    Out.Text = In1.Text
                    ToolTipAndEvents(Out, Out.Text)
                End If
            End If
            If InUseFile.Checked Then
                If System.IO.File.Exists(In1.Text) Then
                    s = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(In1.Text), System.IO.Path.GetFileNameWithoutExtension(In1.Text) & "." & SaveFileDialog1.DefaultExt)
                    Out.Text = s
                    ToolTipAndEvents(Out, s)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting file or folder mode stores a letter in In1 and Out's AccessibleDescription.
    ''' ValidateForm passes that letter to ValueCheck, so the same path text can pass or fail
    ''' depending on the mode.
    ''' </summary>
    Private Sub InUseFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InUseFile.CheckedChanged
        If InUseFile.Checked Then
            InUseFile.ForeColor = Color.Black
            InUseFolder.ForeColor = Color.LightGray
            In1.AccessibleDescription = "R"
            Out.AccessibleDescription = "R"
        Else
            InUseFile.ForeColor = Color.LightGray
        End If
        ValidateForm()
    End Sub

    Private Sub InUseFolder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles InUseFolder.CheckedChanged
        If InUseFolder.Checked Then
            InUseFolder.ForeColor = Color.Black
            InUseFile.ForeColor = Color.LightGray
            In1.AccessibleDescription = "D"
            Out.AccessibleDescription = "D"
        Else
            InUseFolder.ForeColor = Color.LightGray
        End If
        ValidateForm()
    End Sub

    ''' <summary>
    ''' The output name is derived before validation so the check sees the updated Out. The tooltip
    ''' is then reset to the full path, which may be too long for the box. ToolTipAndEvents removes
    ''' handlers before adding them, so they do not pile up.
    ''' </summary>
    Private Sub In1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles In1.TextChanged
        DetermineOutFileName()
        ValidateForm()
        ToolTipAndEvents(In1, In1.Text)
    End Sub

    ''' <summary>
    ''' Revalidates on every edit so Go reflects the current output path. The tooltip shows the full
    ''' path, as for In1.
    ''' </summary>
    Private Sub Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        ValidateForm()
        ToolTipAndEvents(Out, Out.Text)
    End Sub
End Class
End Namespace
