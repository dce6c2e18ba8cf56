' Builds the object generator page: the user picks a generator type from a grid, fills
' type-specific inputs and colors, and either previews the result or runs full generation. Load
' reads saved settings, creates the bottom buttons, lays out the groups and calls
' InitObjectGenPage, which fills the grid, wires TextChanged validation and then calls
' ConfigureObjectGenPage. Choosing a row or showing the form again reruns ConfigureObjectGenPage,
' which rewrites the fields from parallel pipe-delimited tables at one row index and ends by
' validating. The shared Formloaded flag is cleared while fields are rewritten, so handlers
' neither recurse nor judge half-filled input. Go and Preview both build a fresh generator from
' the field texts, and preview temp files are removed when the form closes.
Option Compare Text
Imports SourceGrid2
Imports System.IO

Namespace VOBJTool
Public Class frmObjGen

    ''' <summary>
    ''' Gate for the VisibleChanged, SelectionChanged and validation handlers. It is False until
    ''' PositionFormControls first runs, and InitObjectGenPage and ConfigureObjectGenPage clear it
    ''' again while they rewrite fields.
    ''' </summary>
    Dim Formloaded As Boolean = False
    ''' <summary>
    ''' Selected color schema, 1 to 4, written by SetSwitch and handed to the generator as iCschema.
    ''' While it is still 0, PositionFormControls checks ColorSchema1, which raises SetSwitch and
    ''' sets it to 1.
    ''' </summary>
    Public iColorSchema As Integer
    Private btnHelp As GButton
    Private btnClose As GButton
    Private btnPreview As GButton
    Private btnQuit As GButton
    Private btnGo As GButton
    ''' <summary>
    ''' Holds the resource stream behind TopPic.Image. GDI+ needs the stream that an image was
    ''' loaded from to stay open for the life of that image, so it is disposed only when the picture
    ''' is replaced.
    ''' </summary>
    Private sTopPicStream As IO.Stream
    ''' <summary>
    ''' Created once on the first SetSwitch call and reused, so toggling schemas does not allocate a
    ''' new font each time.
    ''' </summary>
    Private fntSwitchBold As System.Drawing.Font
    Private fntSwitchRegular As System.Drawing.Font
    ''' <summary>
    ''' Paths written by previews, deleted in FormClosed. Each preview adds two: the empty file
    ''' GetTempFileName creates and the .vobj path beside it.
    ''' </summary>
    Private aPreviewFiles As New System.Collections.Generic.List(Of String)

    ''' <summary>
    ''' Rebuilds the page each time the form is shown again, for example after the processing
    ''' dialog, rewriting every field from aSysObjCustom. It is skipped until Formloaded is set.
    ''' </summary>
    Private Sub frmObjGen_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Formloaded = True And Me.Visible Then
            ConfigureObjectGenPage(sSelObj)
        End If
    End Sub

    Private Sub frmObjGen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Read Object Generator Settings
        ReadObjGenReg()

        ' The buttons must exist before PositionFormControls places them, before
        ' ConfigureObjectGenPage sets btnHelp.Tag and visibility, and before ValidateForm toggles
        ' btnGo and btnPreview.
        AddFormControls()
        PositionFormControls()

        ' The page opens at the position stored for the main form, so it appears in the same
        ' place.
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition

        ' InitObjectGenPage relies on sSelObj and the object tables that the settings read has
        ' loaded.
        InitObjectGenPage(sSelObj)
        Me.BringToFront()

    End Sub
    ''' <summary>
    ''' Creates the Help, Back, Preview and Go gradient buttons in code and hooks their Click
    ''' handlers with AddHandler. Their positions are set later by PositionFormControls.
    ''' </summary>
    Private Sub AddFormControls()
        btnHelp = New GButton

        btnHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
        btnHelp.Name = "btnHelp"
        btnHelp.Font = New Font("Verdana", 14, FontStyle.Bold)
        btnHelp.FlatStyle = FlatStyle.Standard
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
        btnClose.FlatStyle = FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        ' With UseMnemonic on, the ampersand makes Alt+B trigger Back. Go uses Alt+G the same way.
        btnClose.Text = "&Back"
        btnClose.Width = 80
        btnClose.Height = 50
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        ' DialogResult is set to OK, and the handler also calls Me.Close, so the form closes
        ' whether or not it was shown modally.
        btnClose.DialogResult = System.Windows.Forms.DialogResult.OK

        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        btnPreview = New GButton

        btnPreview.BeginColor = Color.Blue
        btnPreview.EndColor = Color.White
        btnPreview.Name = "btnPreview"
        btnPreview.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnPreview.FlatStyle = FlatStyle.Standard
        btnPreview.UseMnemonic = True
        btnPreview.ForeColor = Color.White
        btnPreview.Text = "Preview"
        btnPreview.Width = 120
        btnPreview.Height = 50
        btnPreview.Enabled = True
        btnPreview.Cursor = Cursors.Hand
        btnPreview.CreateControl()
        Me.Controls.Add(btnPreview)
        AddHandler btnPreview.Click, AddressOf btnPreview_Click

        btnGo = New GButton

        btnGo.BeginColor = Color.Green
        btnGo.EndColor = Color.White
        btnGo.Name = "btnGo"
        btnGo.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnGo.FlatStyle = FlatStyle.Standard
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

    ''' <summary>
    ''' Settings are written before closing, so the next visit starts from the values now on the
    ''' page.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SaveObjGenReg()
        Me.Close()

    End Sub
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Nothing is saved or closed unless the user answers Yes.
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", MsgBoxStyle.YesNo, "Quit Application") = MsgBoxResult.Yes Then
            SaveObjGenReg()
            frmMain.QuitProgram()
        End If
    End Sub
    ''' <summary>
    ''' Pins the buttons 40 pixels above the bottom edge and stretches the groups to the panel
    ''' width. Example: with Height 600 and button height 50, Top is 600-50-40 = 510. Help sits at
    ''' Left 120, Back at 120+60+20 = 200 and Preview at 200+80+20 = 300, and Go sits 30 pixels in
    ''' from the right edge.
    ''' </summary>
    Private Sub PositionFormControls()

        If Not btnHelp Is Nothing Then
            btnHelp.Top = Me.Height - btnHelp.Height - 40
            btnHelp.Left = 120
            btnHelp.Visible = True
            btnHelp.BringToFront()
        End If
        If Not btnClose Is Nothing Then
            btnClose.Top = Me.Height - btnClose.Height - 40
            btnClose.Left = btnHelp.Left + btnHelp.Width + 20
            btnClose.Visible = True
            btnClose.BringToFront()
        End If
        If Not btnPreview Is Nothing Then
            btnPreview.Top = Me.Height - btnClose.Height - 40
            btnPreview.Left = btnClose.Left + btnClose.Width + 20
            btnPreview.Visible = True
            btnPreview.BringToFront()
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

        grpHeader.Width = SplitContainer1.Panel2.Width
        grpMain.Width = SplitContainer1.Panel2.Width
        grpFields.Width = SplitContainer1.Panel2.Width
        grpColorMinMax.Width = SplitContainer1.Panel2.Width
        grpColorBase.Width = SplitContainer1.Panel2.Width
        grpColorSchema.Width = SplitContainer1.Panel2.Width
        grpOutput.Width = SplitContainer1.Panel2.Width

        If iColorSchema = 0 Then ColorSchema1.Checked = True
        ' axtra is the banner height. Every group below the banner is shifted down by it, so
        ' grpMain starts at 41+90 = 131, exactly where TopPic (Top 41, Height 90) ends.
        Dim axtra As Integer
        axtra = 90
        grpMain.Top = 41 + axtra
        grpFields.Top = 129 + axtra
        grpFields.Height = 71
        ' grpColorBase and grpColorMinMax share the same Top. ConfigureObjectGenPage sets each
        ' one's visibility separately from columns 5 and 6 of the chosen type's row.
        grpColorBase.Top = 200 + axtra
        grpColorBase.Height = 70
        grpColorMinMax.Top = 200 + axtra
        grpColorSchema.Top = 271 + axtra
        grpOutput.Top = 312 + axtra
        ' Arms the VisibleChanged, SelectionChanged and validation handlers. This runs on every
        ' resize as well as on load.
        Formloaded = True
        TopPic.Top = 41
        TopPic.Height = axtra
        TopPic.Width = SplitContainer1.Panel2.Width
        TopPic.Left = 0
        TopPic.Visible = True

    End Sub
    Private Sub frmObjGen_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        PositionFormControls()
    End Sub
    ''' <summary>
    ''' Deletes every tracked preview file. An IOException, for example from a file still held open
    ''' by the viewer, is swallowed so the remaining files are still tried. Any other exception type
    ''' propagates.
    ''' </summary>
    Private Sub frmObjGen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        For Each sFile As String In aPreviewFiles
            Try
                IO.File.Delete(sFile)
            Catch ex As IO.IOException
            End Try
        Next
        aPreviewFiles.Clear()
    End Sub
    ''' <summary>
    ''' Highlights one of the four schema switches. All four first get black text and the regular
    ''' font, then the one numbered whichOn gets white text and bold. The switches are typed Object,
    ''' so ForeColor is late bound. The fonts go straight to ColorSchema1 to ColorSchema4 rather
    ''' than to the parameters. A whichOn outside 1 to 4 leaves every switch plain but is still
    ''' stored in iColorSchema.
    ''' </summary>
    Public Sub SetSwitch(ByRef Switch1 As Object, ByRef Switch2 As Object, ByRef Switch3 As Object, ByRef Switch4 As Object, ByVal whichOn As Integer)
        If fntSwitchBold Is Nothing Then fntSwitchBold = New System.Drawing.Font(Me.Font, FontStyle.Bold)
        If fntSwitchRegular Is Nothing Then fntSwitchRegular = New System.Drawing.Font(Me.Font, FontStyle.Regular)
        Dim noswitchActive As System.Drawing.Font = fntSwitchBold
        Dim noswitchinActive As System.Drawing.Font = fntSwitchRegular

        'ResetToNormal
        Switch1.ForeColor = Color.Black
        Switch2.ForeColor = Color.Black
        Switch3.ForeColor = Color.Black
        Switch4.ForeColor = Color.Black
        ColorSchema1.Font = noswitchinActive
        ColorSchema2.Font = noswitchinActive
        ColorSchema3.Font = noswitchinActive
        ColorSchema4.Font = noswitchinActive

        Select Case whichOn
            Case 1
                Switch1.ForeColor = Color.White
                ColorSchema1.Font = noswitchActive
            Case 2
                Switch2.ForeColor = Color.White
                ColorSchema2.Font = noswitchActive
            Case 3
                Switch3.ForeColor = Color.White
                ColorSchema3.Font = noswitchActive
            Case 4
                Switch4.ForeColor = Color.White
                ColorSchema4.Font = noswitchActive
        End Select
        iColorSchema = whichOn
    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Builds the generator from the current fields, then copies the settings into the arrays and
    ''' bulk strings, saves them and sets sTask to "objgen" for the processing form. This form is
    ''' hidden while frmProcessing runs modally. Showing the form again afterwards fires
    ''' VisibleChanged, which rebuilds the page.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrepareObjGenClass(Out.Text, ObjName.Text)
        UpdateSettingsArraysFromVariables(sSelObj, "o")
        SaveObjGenReg()
        UpdateSettingsBulkStringsFromArrays()
        sTask = "objgen"
        SaveMainToolSettings()

        ' The processing dialog takes this form's size and position, so it appears in the same
        ' place.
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
    ''' Generates into a temp location under the fixed name "Object Preview" instead of ObjName,
    ''' with ForceOverwrite True. Example: if GetTempFileName returns "tmp1A.tmp", output goes to
    ''' "tmp1A.tmp.vobj", and both paths are tracked for deletion.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sPreviewName As String
        Dim outfile As String
        Dim sTempName As String
        sPreviewName = "Object Preview"
        sTempName = IO.Path.GetTempFileName()
        outfile = sTempName & ".vobj"
        aPreviewFiles.Add(sTempName)
        aPreviewFiles.Add(outfile)
        PrepareObjGenClass(outfile, sPreviewName, True)
        ' Unlike Go, generation runs directly on this thread here rather than through
        ' frmProcessing, and the viewer opens the file only after GenerateObject returns.
        oObjGenCls.GenerateObject()
        LaunchVOBJViewer(outfile)
    End Sub
    ''' <summary>
    ''' Replaces the shared oObjGenCls with a new instance on each call, so nothing carries over
    ''' from an earlier run. Every input is passed as the raw textbox text.
    ''' </summary>
    Private Sub PrepareObjGenClass(ByVal sOut As String, ByVal sObjName As String, Optional ByVal ForceOverwrite As Boolean = False)
        'Prepare Object Generator Settings
        oObjGenCls = New ClsObjGen
        oObjGenCls.sout2 = sOut
        oObjGenCls.ForceOverwrite = ForceOverwrite
        oObjGenCls.sobjname = sObjName
        oObjGenCls.sobjectgen = sSelObj
        oObjGenCls.ioffx = OffX.Text
        oObjGenCls.ioffy = OffY.Text
        oObjGenCls.ioffz = OffZ.Text
        oObjGenCls.ialpha = Alpha.Text
        oObjGenCls.ishadow = Shadow.Text

        ' The schema is passed even when ConfigureObjectGenPage has hidden the schema group for
        ' this type.
        oObjGenCls.iCschema = iColorSchema
        oObjGenCls.icminr = ColMinR.Text
        oObjGenCls.icming = ColMinG.Text
        oObjGenCls.icminb = ColMinB.Text
        oObjGenCls.icmaxr = ColMaxR.Text
        oObjGenCls.icmaxg = ColMaxG.Text
        oObjGenCls.icmaxb = ColMaxB.Text
        oObjGenCls.icbasr = ColBaseR.Text
        oObjGenCls.icbasg = ColBaseG.Text
        oObjGenCls.icbasb = ColBaseB.Text
        oObjGenCls.inp_width = Inp1.Text
        oObjGenCls.inp_height = Inp2.Text
        oObjGenCls.inp_segma = Inp3.Text
        oObjGenCls.inp_segmb = Inp4.Text
        oObjGenCls.inp_segmc = Inp5.Text
        oObjGenCls.inp_segmd = Inp6.Text
        oObjGenCls.inp_radiusa = Inp7.Text
        oObjGenCls.inp_radiusb = Inp8.Text
        oObjGenCls.inp_amp = Inp9.Text

    End Sub
    ''' <summary>
    ''' Handles both Click and CheckedChanged, so one click may run SetSwitch twice with the same
    ''' result. The guard makes the unchecking event of the previous switch do nothing.
    ''' </summary>
    Private Sub ColorSchema1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema1.Click, ColorSchema1.CheckedChanged
        If ColorSchema1.Checked = True Then
            SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 1)
        End If
    End Sub
    Private Sub ColorSchema2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema2.Click, ColorSchema2.CheckedChanged
        If ColorSchema2.Checked = True Then
            SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 2)
        End If
    End Sub
    Private Sub ColorSchema3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema3.Click, ColorSchema3.CheckedChanged
        If ColorSchema3.Checked = True Then
            SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 3)
        End If
    End Sub
    Private Sub ColorSchema4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema4.Click, ColorSchema4.CheckedChanged
        If ColorSchema4.Checked = True Then
            SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 4)
        End If
    End Sub
    Private Sub InitObjectGenPage(ByVal sDefault As String)
        Dim values, iicontrol, aincontrols, ardlabels, control, stype As Object
        Dim ix, iix, i, setindex As Integer
        Dim createarray() As String = {"x", "a"}
        Dim Inp1AsTextbox As Windows.Forms.TextBox
        ' The page handlers stay off while the list is refilled: Mono raises SelectionChanged for a
        ' new row before it holds its values.
        Formloaded = False
        SelObj.Rows.Clear()
        ' Fills the grid from rows 0 to 13 of aObjGrid. Each row is "key|display|...", and column
        ' 0 gets the lowercased key. If no key matches sDefault, setindex stays 0 and the first
        ' row is selected.
        For i = 0 To 13
            values = Split(aObjGrid(i), "|", -1, CompareMethod.Text)
            createarray(0) = Trim(LCase(values(0)))
            createarray(1) = Trim(values(1))
            SelObj.Rows.Add(createarray)
            If Trim(LCase(values(0))) = LCase(sDefault) Then
                setindex = i
                valSelObj.Text = values(1)
            End If
        Next i
        SelObj.Rows.Item(setindex).Selected = True
        ' Walks each group directly inside Panel2, one level deep, and hooks every TextBox to
        ' All_TextChanged so any edit revalidates the form. The exact type name is compared, so
        ' controls derived from TextBox are not matched. This runs once per load, so each box gets
        ' one registration.
        For ix = 0 To SplitContainer1.Panel2.Controls.Count - 1
            control = SplitContainer1.Panel2.Controls.Item(ix)
            For iix = 0 To (control.Controls.Count - 1)
                iicontrol = control.Controls.Item(iix)
                stype = iicontrol.GetType
                If LCase(stype.ToString) = LCase("System.Windows.Forms.Textbox") Then
                    Inp1AsTextbox = DirectCast(control.Controls.Item(iix), System.Windows.Forms.TextBox)
                    AddHandler Inp1AsTextbox.TextChanged, AddressOf Me.All_TextChanged
                End If
            Next iix
        Next ix
        ' ToolTipAndEvents sets the tip text and the help-cursor hover handlers for each label.
        ToolTipAndEvents(lblColMin, "Default Start/Min Color for Objects in RGB." & vbCrLf & "If more than two colors are used, additional colors " & vbCrLf & "between Min and Max Color settings will be generated automatically.")
        ToolTipAndEvents(lblColMinR, "R - Red Value: " & vbCrLf & "Default Value for red component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMinG, "G - Green Value: " & vbCrLf & "Default Value for Green component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMinB, "B - Blue Value: " & vbCrLf & "Default Value for Blue component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMax, "Default End/Max Color for Objects in RGB." & vbCrLf & "If more than two colors are used, additional colors between " & vbCrLf & "Min and Max Color settings will be generated automatically.")
        ToolTipAndEvents(lblColMaxR, "R - Red Value: " & vbCrLf & "Default Value for red component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMaxG, "G - Green Value: " & vbCrLf & "Default Value for Green component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMaxB, "B - Blue Value: " & vbCrLf & "Default Value for Blue component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblOffset, "Adjust X, Y and/or Z location of generated object: " & vbCrLf & "Move object on X, Y and/or Z-Axis by specified value")
        ToolTipAndEvents(lblObjName, "Name of the Object which is stored in the VOBJ file itself " & vbCrLf & "for pure informational purposes only.")
        ToolTipAndEvents(lblOutput, "Specify the path and file name to " & vbCrLf & "save the generated object file to.")
        ToolTipAndEvents(DialogOut, "Open the select output file dialog")
        ToolTipAndEvents(lblColorSchema, "The objects supports multiple distinct coloring schemas to select from." & vbCrLf & "Select one and click preview to see the change in the result.")
        ToolTipAndEvents(lblColBase, "Default Base Color for Object in RGB")
        ToolTipAndEvents(lblColBaseR, "R - Red Value: " & vbCrLf & "Default Value for red component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseG, "G - Green Value: " & vbCrLf & "Default Value for Green component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseB, "B - Blue Value: " & vbCrLf & "Default Value for Blue component of RGB color. " & vbCrLf & "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblOffX, "Adjust X location of generated object: " & vbCrLf & "Move object on X-Axis by specified value")
        ToolTipAndEvents(lblOffY, "Adjust Y location of generated object:" & vbCrLf & "Move object on Y-Axis by specified value")
        ToolTipAndEvents(lblOffZ, "Adjust Z location of generated object:" & vbCrLf & "Move object on Z-Axis by specified value")
        ToolTipAndEvents(lblAlpha, "Alpha Transparency: " & vbCrLf & "Default Alpha transparency of generated polygons. " & vbCrLf & "Range from 0 = 100% transparent to 255 = opaque")
        ToolTipAndEvents(lblShadow, "Shadow: " & vbCrLf & "Default shadow value for generated polygons. " & vbCrLf & "Affects lighting of faces if fast vectorshading is enabled. " & vbCrLf & "Value 0-100. Recommended < 20")
        ' Configuring comes last because it sets Formloaded back to True and runs the first
        ' validation.
        ConfigureObjectGenPage(sDefault)
    End Sub
    ''' <summary>
    ''' Finds the aObjGrid row whose first field matches sObj, ignoring case and spaces, and uses
    ''' its index into the parallel tables aObjInp, aObjLabel, aObjCustom and aSysObjCustom. It then
    ''' places the inputs, shows the optional groups, loads the stored values and swaps the banner
    ''' image.
    ''' </summary>
    Private Sub ConfigureObjectGenPage(ByVal sObj As String)
        Dim values, setinputs, setlabels, customvals, syscustomvals, objfields, iicontrol, control, stype As Object
        Dim ardlabels, aincontrols As String
        Dim ix, i, setindex As Integer
        Dim Inp1AsTextbox As Windows.Forms.TextBox
        Dim lblptAslbl As Windows.Forms.Label
        ' Slot tables indexed by the slot number from aObjInp minus 1. Slots 1 to 4 form the first
        ' row and 5 to 7 the second. iTxtXPst gives the textbox Top and iTxtWidth its Left.
        ' Example: slot 3 puts the textbox at Top 8, Left 274+5 = 279, and its label at Top 12,
        ' Left 232-5 = 227.
        Dim iCtrlWidth() As Integer = {18, 124, 232, 338, 124, 232, 338}
        Dim iCtrlXPst() As Integer = {12, 12, 12, 12, 46, 46, 46}
        Dim iTxtWidth() As Integer = {60, 168, 274, 386, 168, 274, 386}
        Dim iTxtXPst() As Integer = {8, 8, 8, 8, 42, 42, 42}
        Dim ikeyname As String
        Dim aachar As String
        Dim assemblyResources As System.Reflection.Assembly
        ' Formloaded stays False while the fields are rewritten. This keeps the TextChanged
        ' validation and the VisibleChanged and SelectionChanged handlers from rerunning this
        ' method or judging half-filled inputs. It is set back to True at the end, and the form is
        ' then validated.
        Formloaded = False
        ' Blanks and hides every label and textbox in grpFields first, so only the fields the
        ' chosen type uses reappear. Hidden boxes hold "0", and ValidateForm skips them.
        For i = 0 To grpFields.Controls.Count - 1
            stype = grpFields.Controls.Item(i).GetType
            If LCase(stype.ToString) = LCase("System.Windows.Forms.Label") Then
                grpFields.Controls.Item(i).Text = ""
                grpFields.Controls.Item(i).Visible = False
            End If
            If LCase(stype.ToString) = LCase("System.Windows.Forms.Textbox") Then
                grpFields.Controls.Item(i).Text = "0"
                grpFields.Controls.Item(i).Visible = False
            End If
            grpFields.Controls.Item(i).Refresh()
        Next i
        grpFields.Refresh()
        values = Nothing
        For i = 0 To 14
            If InStr(1, aObjGrid(i), "|", CompareMethod.Text) > 0 Then
                values = Split(aObjGrid(i), "|", -1, CompareMethod.Text)
                If Trim(LCase(values(0))) = Trim(LCase(sObj)) Then
                    setindex = i
                    Exit For
                End If
            End If
        Next i
        ' setinputs(i) is the slot, 1 to 7, for Inp(i+1), and a blank entry means the type does
        ' not use that input. setlabels holds the label specs, customvals the stored input values
        ' and syscustomvals the shared settings.
        setinputs = Split(aObjInp(setindex), "|", -1, CompareMethod.Text)
        setlabels = Split(aObjLabel(setindex), "|", -1, CompareMethod.Text)
        customvals = Split(aObjCustom(setindex), "|", -1, CompareMethod.Text)
        syscustomvals = Split(aSysObjCustom(setindex), "|", -1, CompareMethod.Text)
        ' Nine inputs are handled, matched by name to Inp1 to Inp9 and lblpt1 to lblpt9 through
        ' getControlFromName.
        For i = 0 To 8
            If Trim(setinputs(i)) <> "" Then
                ' A label spec of the form "Text:Tip" is split at the first colon, so
                ' "Radius:Outer radius" shows "Radius" with the tooltip "Outer radius". Without a
                ' colon the whole spec is the label and its tooltip is cleared.
                If InStr(1, setlabels(i), ":", CompareMethod.Text) > 0 Then
                    ardlabels = Strings.Left(setlabels(i), InStr(1, setlabels(i), ":", CompareMethod.Text) - 1)
                    aincontrols = Strings.Right(setlabels(i), Len(setlabels(i)) - InStr(1, setlabels(i), ":", CompareMethod.Text))
                Else
                    ardlabels = setlabels(i)
                    aincontrols = ""

                End If

                Inp1AsTextbox = getControlFromName(grpFields, "Inp" & i + 1)
                Inp1AsTextbox.Text = customvals(i)
                ' setinputs(i) is text that is converted implicitly to a number. A slot outside 1
                ' to 7 falls outside the position tables and raises an index error.
                Inp1AsTextbox.Top = iTxtXPst(setinputs(i) - 1)
                Inp1AsTextbox.Left = iTxtWidth(setinputs(i) - 1) + 5
                Inp1AsTextbox.Visible = True
                'add tooptip to actual label...

                lblptAslbl = getControlFromName(grpFields, "lblpt" & i + 1)
                lblptAslbl.Text = ardlabels
                lblptAslbl.Top = iCtrlXPst(setinputs(i) - 1)
                lblptAslbl.Left = iCtrlWidth(setinputs(i) - 1) - 5
                lblptAslbl.Visible = True
                If aincontrols <> "" Then
                    ToolTipAndEvents(lblptAslbl, aincontrols)
                Else
                    ToolTip1.SetToolTip(lblptAslbl, "")
                End If

            End If
        Next i
        aachar = values(1)
        ' Column 3 of the type row names the help page for btnHelp_Click. When it is empty, the
        ' Help button is hidden.
        If values(3) <> "" Then
            btnHelp.Tag = values(3)
            btnHelp.Visible = True
        Else
            btnHelp.Tag = ""
            btnHelp.Visible = False
        End If
        pospanel(grpFiller1, grpColorSchema)
        ' When column 4 is "X", the schema group is used for this type and the stored schema in
        ' field 15 is checked. Any value other than 1 to 4 falls back to schema 1. Checking a
        ' switch raises CheckedChanged, which is not gated by Formloaded, so iColorSchema follows
        ' at once.
        Select Case Trim(UCase(values(4)))


            Case "X"
                pospanel(grpColorSchema, grpFiller1)
                Select Case CStr(syscustomvals(15))

                    Case "1"
                        ColorSchema1.Checked = True
                    Case "2"
                        ColorSchema2.Checked = True
                    Case "3"
                        ColorSchema3.Checked = True
                    Case "4"
                        ColorSchema4.Checked = True
                    Case Else
                        ColorSchema1.Checked = True
                End Select

        End Select
        ' Column 5 set to "X" shows the base color group, filled from fields 12 to 14.
        Select Case Trim(UCase(values(5)))


            Case "X"

                grpColorBase.Visible = True
                ColBaseR.Text = syscustomvals(12)
                ColBaseG.Text = syscustomvals(13)
                ColBaseB.Text = syscustomvals(14)

            Case Else
                grpColorBase.Visible = False
        End Select
        ' Column 6 set to "X" shows the min/max color group, filled from fields 6 to 11.
        Select Case Trim(UCase(values(6)))


            Case "X"

                grpColorMinMax.Visible = True
                ColMinR.Text = syscustomvals(6)
                ColMinG.Text = syscustomvals(7)
                ColMinB.Text = syscustomvals(8)
                ColMaxR.Text = syscustomvals(9)
                ColMaxG.Text = syscustomvals(10)
                ColMaxB.Text = syscustomvals(11)

            Case Else
                grpColorMinMax.Visible = False
        End Select

        ' Field layout of the shared row: 0 name, 1 alpha, 2 shadow, 3 to 5 offsets, 16 output
        ' path.
        ObjName.Text = syscustomvals(0)
        Shadow.Text = syscustomvals(2)
        Alpha.Text = syscustomvals(1)
        Out.Text = syscustomvals(16)
        OffX.Text = syscustomvals(3)
        OffY.Text = syscustomvals(4)
        OffZ.Text = syscustomvals(5)
        ' An output path with no backslash is taken as relative and prefixed with the current
        ' directory. Example: "ball.vobj" becomes the current directory, a backslash, and
        ' "ball.vobj". Any path containing a backslash is kept unchanged.
        If Out.Text <> "" And InStr(1, Out.Text, "\", CompareMethod.Text) <= 0 Then
            Out.Text = Directory.GetCurrentDirectory & "\" & Out.Text
        End If
        ' The banner comes from the embedded resource "VOBJTool.top_" plus the key plus ".bmp". If
        ' no resource has that name, the stream is Nothing and Image.FromStream raises an
        ' exception.
        ikeyname = "VOBJTool.top_" & sObj & ".bmp"
        assemblyResources = System.Reflection.Assembly.GetExecutingAssembly()
        Dim s As IO.Stream = assemblyResources.GetManifestResourceStream(ikeyname)
        ' The old image and stream are kept until the new image is assigned and only then
        ' disposed, so the picture box never holds a disposed image.
        Dim oldPic As System.Drawing.Image = TopPic.Image
        Dim oldStream As IO.Stream = sTopPicStream
        TopPic.Image = System.Drawing.Image.FromStream(s)
        sTopPicStream = s
        If oldPic IsNot Nothing Then oldPic.Dispose()
        If oldStream IsNot Nothing Then oldStream.Dispose()
        Formloaded = True
        Call ValidateForm()
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' This may run again for the same control on each reconfigure. Earlier hover handlers are
    ''' removed first, so each control keeps a single registration.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        RemoveHandler fctrl.MouseHover, AddressOf Me.tooltip_MouseHover
        RemoveHandler fctrl.MouseLeave, AddressOf Me.tooltip_MouseLeave
        AddHandler fctrl.MouseHover, AddressOf Me.tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf Me.tooltip_MouseLeave
    End Sub
    ''' <summary>
    ''' On hover the cursor becomes Help unless the control already uses Hand, as the buttons do. On
    ''' leave it is reset only if it is still Help, so Hand cursors survive. sender is late bound.
    ''' </summary>
    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        If CType(sender.Cursor, Windows.Forms.Cursor) <> Windows.Forms.Cursors.Hand Then sender.Cursor = Windows.Forms.Cursors.Help
    End Sub
    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        If CType(sender.cursor, Windows.Forms.Cursor) = Windows.Forms.Cursors.Help Then sender.Cursor = Windows.Forms.Cursors.Default
    End Sub
    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel2.Paint
    End Sub
    ''' <summary>
    ''' Checks every visible textbox one level inside the Panel2 groups against the pattern in its
    ''' Tag, passing AccessibleDescription to ValueCheck as an extra flag. A single failure disables
    ''' Go and Preview.
    ''' </summary>
    Private Sub ValidateForm()
        ' Starts at 1 and drops to 0 on the first failing box. Later boxes are still checked, so
        ' ValueCheck sees every visible input.
        Dim isvalidate As Integer = 1
        Dim i As Integer
        Dim j As Integer
        Dim Inp1AsTextbox As Windows.Forms.TextBox
        Dim control As Object
        Dim iicontrol As Object
        Dim stype As Object

        ' Skipped while Formloaded is False, so values written during reconfiguration are checked
        ' once it ends.
        If Formloaded = True Then
            For i = 0 To SplitContainer1.Panel2.Controls.Count - 1
                control = SplitContainer1.Panel2.Controls.Item(i)
                For j = 0 To (control.Controls.Count - 1)
                    iicontrol = control.Controls.Item(j)
                    stype = iicontrol.GetType
                    If LCase(stype.ToString) = LCase("System.Windows.Forms.Textbox") Then
                        If control.Controls.Item(j).Visible = True Then
                            Inp1AsTextbox = DirectCast(control.Controls.Item(j), System.Windows.Forms.TextBox)
                            If Not ValueCheck(Inp1AsTextbox.Text, CStr(Inp1AsTextbox.Tag), Inp1AsTextbox.AccessibleDescription, Inp1AsTextbox.Name, Inp1AsTextbox) Then isvalidate = 0
                        End If
                    End If
                Next
            Next i
            ' Preview is enabled exactly when Go is.
            If isvalidate = 0 Then btnGo.Enabled = False Else btnGo.Enabled = True
            btnPreview.Enabled = btnGo.Enabled

        End If
    End Sub
    ''' <summary>
    ''' Column 0 holds the lowercased key and column 1 the display name. The key becomes the global
    ''' selection used by Go, Preview and VisibleChanged.
    ''' </summary>
    Private Sub SelObj_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelObj.SelectionChanged
        ' Mono also raises SelectionChanged while the form disposes the grid.
        If Formloaded = True And Not Disposing Then
            ' The key is read from column 0, which InitObjectGenPage stored lowercased, so later
            ' lookups see the same case.
            SelObj.Rows.Item(SelObj.CurrentRow.Index).Selected = True
            sSelObj = SelObj.Item(0, SelObj.CurrentRow.Index).Value
            valSelObj.Text = SelObj.Item(1, SelObj.CurrentRow.Index).Value
            ConfigureObjectGenPage(sSelObj)
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The Tag holds the page from column 3. Before any configuration it is Nothing, which
        ' Visual Basic treats as equal to "", so the index page opens.
        If btnHelp.Tag <> "" Then
            LaunchHelp(btnHelp.Tag)
        Else
            LaunchHelp("index.html")
        End If
    End Sub
    Private Sub All_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ValidateForm()
    End Sub
    ''' <summary>
    ''' Seeds the save dialog from Out. An existing file gives its folder and name. An existing
    ''' folder gives that folder with "Out.vobj". Otherwise, if the parent folder exists, it gives
    ''' the parent and the last name part. Any other case leaves the dialog as it was, and an empty
    ''' Out gives "Out.vobj".
    ''' </summary>
    Private Sub DialogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogOut.Click

        Dim sDftDir As String
        If Out.Text <> "" Then
            If My.Computer.FileSystem.FileExists(Out.Text) Then
                sDftDir = My.Computer.FileSystem.GetParentPath(Out.Text)
                Me.SaveFileDialog1.InitialDirectory = sDftDir
                Me.SaveFileDialog1.FileName = Out.Text
            ElseIf My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                sDftDir = Out.Text
                Me.SaveFileDialog1.InitialDirectory = sDftDir
                Me.SaveFileDialog1.FileName = "Out.vobj"
            Else
                If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) Then
                    sDftDir = My.Computer.FileSystem.GetParentPath(Out.Text)
                    Me.SaveFileDialog1.InitialDirectory = sDftDir
                    Me.SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(Out.Text)

                End If
            End If
        Else
            Me.SaveFileDialog1.FileName = "Out.vobj"
        End If

        ' With AddExtension and DefaultExt, a name typed without an extension is saved with .vobj.
        Me.SaveFileDialog1.AddExtension = True
        Me.SaveFileDialog1.DefaultExt = "vobj"
        Me.SaveFileDialog1.Filter = "3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*"
        Me.SaveFileDialog1.CheckPathExists = True
        Dim btnresult As New System.Windows.Forms.DialogResult
        btnresult = SaveFileDialog1.ShowDialog()
        ' Any result other than Cancel or Abort is accepted, and the form is revalidated because
        ' the output path may have changed.
        If btnresult <> Windows.Forms.DialogResult.Cancel And btnresult <> Windows.Forms.DialogResult.Abort Then
            If Me.SaveFileDialog1.FileName <> "" Then
                Out.Text = Me.SaveFileDialog1.FileName
            End If
            ValidateForm()
        End If

    End Sub
    ''' <summary>
    ''' The tooltip mirrors the full path, so a long path can be read on hover. ToolTipAndEvents
    ''' removes the old hover handlers first, so typing does not pile them up.
    ''' </summary>
    Private Sub Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        ToolTipAndEvents(Out, Out.Text)
    End Sub
    Private Sub grpHeader_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grpHeader.Paint

    End Sub
End Class
End Namespace
