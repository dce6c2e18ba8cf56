' Lets the user pick a shape to generate, shows that shape's input fields, validates them, and
' either previews the object or hands it to the processing form. Load reads the settings, creates
' the bottom buttons in code, fills the shape grid and attaches handlers through
' InitObjectGenPage, and then lays out the fields for the selected shape through
' ConfigureObjectGenPage. Choosing another grid row, or showing the form again, reruns
' ConfigureObjectGenPage, which refills the fields from parallel pipe-separated configuration
' arrays indexed by the shape's row. The Formloaded flag, ProgSettings.sSelObj, iColorSchema and
' the shared oObjGenCls link the handlers together. PrepareObjGenClass copies every field into a
' new generator for both Go and Preview. Option Compare Text makes the string comparisons in this
' file case-insensitive.
Option Compare Text

Namespace WindowsApplication1
Public Class frmObjGen
    Inherits System.Windows.Forms.Form 

#Region "OK Cancel Help Quit Go Preview buttons"

    ''' <summary>
    ''' PositionFormControls checks each button for Nothing before placing it, because Resize can
    ''' fire before AddFormControls has created them.
    ''' </summary>
    Dim btnHelp As GButton
    Dim btnClose As GButton
    Dim btnPreview As GButton
    Dim btnQuit As GButton
    Dim btnGo As GButton

    ''' <summary>
    ''' While this is False, the VisibleChanged, SelectionChanged and ValidateForm code does
    ''' nothing. It is False until the fields are first filled, and again each time
    ''' ConfigureObjectGenPage refills them.
    ''' </summary>
    Private Formloaded As Boolean = False

    ''' <summary>
    ''' Although the name says Activated, this is bound to VisibleChanged, so it also fires when
    ''' btnGo_Click hides the form; the Visible test limits it to the form being shown.
    ''' </summary>
    Private Sub frmObjGen_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Each time the form is shown, including the return from the processing form, every field
        ' is reloaded from the settings arrays for the selected shape.
        If Formloaded And Me.Visible Then
            'Call user function to update input data, etc. for current settings
            'Updates input forms with specific settings and adjusts layout to selected function
            Call ConfigureObjectGenPage(ProgSettings.sSelObj)
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters. Settings are read first because InitObjectGenPage uses
    ''' ProgSettings.sSelObj. The buttons are created before InitObjectGenPage because
    ''' ConfigureObjectGenPage sets btnHelp.Tag and btnHelp.Visible.
    ''' </summary>
    Private Sub frmObjGen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ProgSettings.ReadObjGenReg()
        Call AddFormControls()
        Call PositionFormControls()

        ' The form opens at the position stored for the main form, so moving between forms keeps
        ' one window location.
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition

        InitObjectGenPage(ProgSettings.sSelObj)
        ColorSchema1.Checked = True

        ' The groups are stacked below the 90-pixel picture band. NewTop is 41 + 90 = 131 for
        ' grpMain, grpFields is at 219, grpColorBase and grpColorMinMax share 290, grpColorSchema
        ' is at 361 and grpOutput is at 402.
        Dim maxHeight As Integer = 90
        Dim NewTop As Integer
        NewTop = 41 + maxHeight
        grpMain.Top = NewTop
        grpFields.Top = NewTop + 88
        grpFields.Height = 71
        grpColorBase.Top = grpFields.Top + 71
        grpColorBase.Height = 70
        grpColorMinMax.Top = grpColorBase.Top
        grpColorSchema.Top = grpColorBase.Top + 71
        grpOutput.Top = grpColorSchema.Top + 41
        ' ConfigureObjectGenPage has already set this at its end; here it stays True for the
        ' handlers that follow.
        Formloaded = True

        'TopPic data
        TopPic.Top = 41
        ' The picture fills the band from 41 to 131, just above grpMain.
        TopPic.Height = maxHeight
        TopPic.Width = 460
        TopPic.Left = 0
        TopPic.Visible = True
    End Sub

    ''' <summary>
    ''' The buttons get their Click handlers through AddHandler because they are created at run
    ''' time. The help button's colours are parsed from strings in Color.ToString form, while the
    ''' other buttons use named colours.
    ''' </summary>
    Private Sub AddFormControls()
        ' help
        btnHelp = New GButton
        btnHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
        btnHelp.Name = "btnHelp"
        btnHelp.Font = New System.Drawing.Font("Verdana", 14, FontStyle.Bold)
        btnHelp.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnHelp.UseMnemonic = True
        btnHelp.ForeColor = System.Drawing.Color.White
        btnHelp.Text = "?"
        btnHelp.Width = 60
        btnHelp.Height = 50
        btnHelp.Enabled = True
        btnHelp.Cursor = Cursors.Hand
        ' CreateControl makes the button's window handle before the button joins the form's
        ' Controls.
        btnHelp.CreateControl()
        Me.Controls.Add(btnHelp)
        AddHandler btnHelp.Click, AddressOf btnHelp_Click

        ' close
        btnClose = New GButton
        btnClose.BeginColor = Drawing.Color.Blue
        btnClose.EndColor = Drawing.Color.White
        btnClose.Name = "btnClose"
        btnClose.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnClose.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = System.Drawing.Color.White
        btnClose.Text = "&Back"
        btnClose.Width = 80
        btnClose.Height = 50
        btnClose.Enabled = True
        btnClose.Cursor = Cursors.Hand
        ' If this form is shown with ShowDialog, this button makes it return OK; btnClose_Click
        ' closes it in any case.
        btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        ' preview
        btnPreview = New GButton
        btnPreview.BeginColor = System.Drawing.Color.Blue
        btnPreview.EndColor = Drawing.Color.White
        btnPreview.Name = "btnPreview"
        btnPreview.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnPreview.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnPreview.UseMnemonic = True
        btnPreview.ForeColor = System.Drawing.Color.White
        btnPreview.Text = "Preview"
        btnPreview.Width = 120
        btnPreview.Height = 50
        btnPreview.Enabled = True
        btnPreview.Cursor = Cursors.Hand
        btnPreview.CreateControl()
        Me.Controls.Add(btnPreview)
        AddHandler btnPreview.Click, AddressOf btnPreview_Click

        ' go
        btnGo = New GButton
        btnGo.BeginColor = System.Drawing.Color.Green
        btnGo.EndColor = Drawing.Color.White
        btnGo.Name = "btnGo"
        btnGo.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnGo.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnGo.UseMnemonic = True
        btnGo.ForeColor = System.Drawing.Color.White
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
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        End
    End Sub

    ''' <summary>
    ''' Buttons sit 40 pixels above the bottom edge, so a 700-high form puts them at Top 610. Help
    ''' is at Left 120, Back at 120 + 60 + 20 = 200 and Preview at 200 + 80 + 20 = 300, while Go is
    ''' anchored to the right edge at Width - 80 - 30.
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
            ' Preview is sized from btnClose's height; both buttons are 50 high, so they share a
            ' row.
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
        
    End Sub

    ''' <summary>
    ''' The layout is rerun on resize so the bottom buttons follow the form's edges.
    ''' </summary>
    Private Sub frmObjGen_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Call PositionFormControls()
    End Sub

#End Region

    ''' <summary>
    ''' Set only by SetSwitch and read by PrepareObjGenClass as the generator's colour schema; it
    ''' keeps its last value while grpColorSchema is hidden.
    ''' </summary>
    Public iColorSchema As Integer    ' will hold 1..4 indicating which Colors switch was activated

    ''' <summary>
    ''' First resets all four switches to black text and the regular font, then highlights the one
    ''' numbered whichOn. ForeColor is set through the Object parameters by late binding, but fonts
    ''' are set on ColorSchema1 to ColorSchema4 directly. A whichOn outside 1 to 4 highlights
    ''' nothing but is still stored in iColorSchema.
    ''' </summary>
    Public Sub SetSwitch(ByRef Switch1 As Object, ByRef Switch2 As Object, ByRef Switch3 As Object, ByRef Switch4 As Object, ByVal whichOn As Integer)
        Dim FontBoldStyle
        Dim FontRegularStyle

        FontBoldStyle = New Font(Me.Font, FontStyle.Bold)
        FontRegularStyle = New Font(Me.Font, FontStyle.Regular)

        'Clear all Color-Setting - toggle controls, but don't paint selection yet
        Switch1.ForeColor = Color.Black
        Switch2.ForeColor = Color.Black
        Switch3.ForeColor = Color.Black
        Switch4.ForeColor = Color.Black
        ColorSchema1.Font = FontRegularStyle
        ColorSchema2.Font = FontRegularStyle
        ColorSchema3.Font = FontRegularStyle
        ColorSchema4.Font = FontRegularStyle

        'Then set the current selection as on
        Select Case whichOn
            Case 1
                Switch1.ForeColor = Color.White
                ColorSchema1.Font = FontBoldStyle
            Case 2
                Switch2.ForeColor = Color.White
                ColorSchema2.Font = FontBoldStyle
            Case 3
                Switch3.ForeColor = Color.White
                ColorSchema3.Font = FontBoldStyle
            Case 4
                Switch4.ForeColor = Color.White
                ColorSchema4.Font = FontBoldStyle
        End Select

        ' The value is recorded after painting, so iColorSchema always matches the switch shown in
        ' bold.
        iColorSchema = whichOn

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' CInt and CDbl in PrepareObjGenClass raise an exception on non-numeric text, so the generator
    ''' is built before any settings are changed or saved. The settings are then stored for the
    ''' current shape, written out and flattened to bulk strings. sTask is set before the processing
    ''' form is shown.
    ''' </summary>
    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        PrepareObjGenClass(Out.Text, ObjName.Text)

        'Update global settings
        ProgSettings.UpdateSettingsArraysFromVariables(ProgSettings.sSelObj, "o")

        'Save settings to file
        ProgSettings.SaveObjGenReg()

        ProgSettings.UpdateSettingsBulkStringsFromArrays()
        sTask = "objgen"
        ProgSettings.SaveMainToolSettings()

        'set form properties from current shape
        frmProcessing.Width = Me.Width
        frmProcessing.Height = Me.Height
        frmProcessing.Top = Me.Top
        frmProcessing.Left = Me.Left

        'have GUI-Tool form do its processing
        Me.Hide()
        frmProcessing.Activate()
        frmProcessing.BringToFront()
        frmProcessing.ShowDialog()
        frmProcessing.Dispose()
        ' Showing the form again raises VisibleChanged, which reloads every field from the
        ' settings arrays that were just updated.
        Me.Show()           'Reshow form or menu
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Builds the object into a temporary .vobj file with overwrite forced, deletes the placeholder
    ''' temp file, and opens the viewer on the generated file.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sBuild As String
        Dim sOut As String
        sBuild = "Object Preview"
        Dim sTmp As String
        ' GetTempFileName creates an empty file with a unique name; only its name is used, with
        ' .vobj appended, so the generated file is separate from it.
        sTmp = System.IO.Path.GetTempFileName
        sOut = sTmp & ".vobj"

        PrepareObjGenClass(sOut, sBuild, True)

        oObjGenCls.GenerateObject()
        ' Only the empty placeholder is deleted; the .vobj file stays on disk for the viewer.
        System.IO.File.Delete(sTmp)
        LaunchVOBJViewer(sOut)
    End Sub

    ''' <summary>
    ''' A new ClsObjGen replaces the shared oObjGenCls on each call. ConfigureObjectGenPage sets
    ''' every hidden input box to "0", so unused Inp fields convert to 0 rather than failing. CInt
    ''' rounds halves to even, so "2.5" becomes 2 and "3.5" becomes 4. CDbl follows the current
    ''' culture's decimal separator.
    ''' </summary>
    Private Sub PrepareObjGenClass(ByVal sOut As String, ByVal sObjName As String, Optional ByVal ForceOverwrite As Boolean = False)
        oObjGenCls = New ClsObjGen
        oObjGenCls.sout2 = sOut
        oObjGenCls.ForceOverwrite = ForceOverwrite
        oObjGenCls.sobjname = sObjName
        oObjGenCls.sobjectgen = ProgSettings.sSelObj
        oObjGenCls.ioffx = CDbl(OffX.Text)
        oObjGenCls.ioffy = CDbl(OffY.Text)
        oObjGenCls.ioffz = CDbl(OffZ.Text)
        oObjGenCls.ialpha = CInt(Alpha.Text)
        oObjGenCls.ishadow = CInt(Shadow.Text)
        oObjGenCls.iCschema = iColorSchema
        oObjGenCls.icminr = CInt(ColMinR.Text)
        oObjGenCls.icming = CInt(ColMinG.Text)
        oObjGenCls.icminb = CInt(ColMinB.Text)
        oObjGenCls.icmaxr = CInt(ColMaxR.Text)
        oObjGenCls.icmaxg = CInt(ColMaxG.Text)
        oObjGenCls.icmaxb = CInt(ColMaxB.Text)
        oObjGenCls.icbasr = CInt(ColBaseR.Text)
        oObjGenCls.icbasg = CInt(ColBaseG.Text)
        oObjGenCls.icbasb = CInt(ColBaseB.Text)

        oObjGenCls.inp_width = CDbl(Inp1.Text)
        oObjGenCls.inp_height = CDbl(Inp2.Text)
        oObjGenCls.inp_segma = CInt(Inp3.Text)
        oObjGenCls.inp_segmb = CInt(Inp4.Text)
        oObjGenCls.inp_segmc = CInt(Inp5.Text)
        oObjGenCls.inp_segmd = CInt(Inp6.Text)
        oObjGenCls.inp_radiusa = CDbl(Inp7.Text)
        oObjGenCls.inp_radiusb = CDbl(Inp8.Text)
        oObjGenCls.inp_amp = CDbl(Inp9.Text)
    End Sub


    ''' <summary>
    ''' Bound to both Click and CheckedChanged, so one click can call SetSwitch twice with the same
    ''' value. The Checked test means only the switch that becomes checked repaints.
    ''' </summary>
    Private Sub ColorSchema1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema1.Click, ColorSchema1.CheckedChanged
        If ColorSchema1.Checked Then SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 1)
    End Sub

    Private Sub ColorSchema2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema2.Click, ColorSchema2.CheckedChanged
        If ColorSchema2.Checked Then SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 2)
    End Sub

    Private Sub ColorSchema3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema3.Click, ColorSchema3.CheckedChanged
        If ColorSchema3.Checked Then SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 3)
    End Sub

    Private Sub ColorSchema4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorSchema4.Click, ColorSchema4.CheckedChanged
        If ColorSchema4.Checked Then SetSwitch(ColorSchema1, ColorSchema2, ColorSchema3, ColorSchema4, 4)
    End Sub


    ''' <summary>
    ''' Called once from Load. It fills the shape grid, selects the default row, attaches validation
    ''' and tooltip handlers, and then configures the fields for that shape. Calling it again would
    ''' attach the handlers a second time.
    ''' </summary>
    Private Sub InitObjectGenPage(ByVal sDefault As String)
        'Create array of objects for generation and select default object
        Dim sVals As Array ' Holds multi-values from pipe separated list
        Dim iRow As Integer
        Dim iSel As Integer   'Holds row number of object to be pre-selected for default generation
        iSel = 0

        SelObj.Rows.Clear()
        For iRow = 0 To 13
            ' Each aObjGrid entry needs at least two pipe-separated parts, for example
            ' "cube|Cube", which gives the id "cube" and the display text "Cube".
            sVals = Split(CStr(aObjGrid(iRow)), "|")
            Dim r0(1) As String ' Holds the cells of the new row: id and display text
            r0(0) = Trim(LCase(sVals(0)))
            r0(1) = Trim(sVals(1))

            SelObj.Rows.Add(r0)

            ' The match ignores case and surrounding spaces in the id, so a stored default in any
            ' case finds its row.
            If Trim(LCase(sVals(0))) = LCase(sDefault) Then
                iSel = iRow
                valSelObj.Text = sVals(1)
            End If
        Next

        'Pre-select row that matches passed default
        SelObj.Rows(iSel).Selected = True

        'Also initialize object properties section to all objects to prepare for tooltips
        Dim o As Object
        Dim iCol As Integer
        Dim ctlType As System.Type
        ' Only the direct children of each Panel2 control are scanned, so a TextBox placed
        ' straight on Panel2 or nested deeper gets no handler. The exact type name is compared, so
        ' classes derived from TextBox are skipped.
        For iRow = 0 To Me.SplitContainer1.Panel2.Controls.Count - 1
            o = Me.SplitContainer1.Panel2.Controls(iRow)
            For iCol = 0 To o.Controls.Count - 1
                ctlType = o.Controls.Item(iCol).GetType
                If LCase(ctlType.ToString) = LCase("System.Windows.Forms.Textbox") Then
                    Dim win As System.Windows.Forms.TextBox = o.Controls.Item(iCol)
                    AddHandler win.TextChanged, AddressOf All_TextChanged
                End If
            Next
        Next

        ToolTipAndEvents(lblColMin, "Default Start/Min Color for Objects in RGB." & Environment.NewLine & _
            "If more than two colors are used, additional colors " & Environment.NewLine & _
            "between Min and Max Color settings will be generated automatically.")
        ToolTipAndEvents(lblColMinR, "R - Red Value: " & Environment.NewLine & _
            "Default Value for red component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMinG, "G - Green Value: " & Environment.NewLine & _
            "Default Value for Green component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMinB, "B - Blue Value: " & Environment.NewLine & _
            "Default Value for Blue component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMax, "Default End/Max Color for Objects in RGB." & Environment.NewLine & _
            "If more than two colors are used, additional colors between " & Environment.NewLine & _
            "Min and Max Color settings will be generated automatically.")
        ToolTipAndEvents(lblColMaxR, "R - Red Value: " & Environment.NewLine & _
            "Default Value for red component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMaxG, "G - Green Value: " & Environment.NewLine & _
            "Default Value for Green component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColMaxB, "B - Blue Value: " & Environment.NewLine & _
            "Default Value for Blue component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblOffset, "Adjust X, Y and/or Z location of generated object: " & Environment.NewLine & _
            "Move object on X, Y and/or Z-Axis by specified value")
        ToolTipAndEvents(lblObjName, "Name of the Object which is stored in the VOBJ file itself " & Environment.NewLine & _
            "for pure informational purposes only.")
        ToolTipAndEvents(lblOutput, "Specify the path and file name to " & Environment.NewLine & _
            "save the generated object file to.")
        ToolTipAndEvents(DialogOut, "Open the select output file dialog")
        ToolTipAndEvents(lblColorSchema, "The objects supports multiple distinct coloring schemas to select from." & Environment.NewLine & _
            "Select one and click preview to see the change in the result.")
        ToolTipAndEvents(lblColBase, "Default Base Color for Object in RGB")
        ToolTipAndEvents(lblColBaseR, "R - Red Value: " & Environment.NewLine & _
            "Default Value for red component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseG, "G - Green Value: " & Environment.NewLine & _
            "Default Value for Green component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblColBaseB, "B - Blue Value: " & Environment.NewLine & _
            "Default Value for Blue component of RGB color. " & Environment.NewLine & _
            "Range from 0 = none to 255 = maximum.")
        ToolTipAndEvents(lblOffX, "Adjust X location of generated object: " & Environment.NewLine & _
            "Move object on X-Axis by specified value")
        ToolTipAndEvents(lblOffY, "Adjust Y location of generated object:" & Environment.NewLine & _
            "Move object on Y-Axis by specified value")
        ToolTipAndEvents(lblOffZ, "Adjust Z location of generated object:" & Environment.NewLine & _
            "Move object on Z-Axis by specified value")
        ToolTipAndEvents(lblAlpha, "Alpha Transparency: " & Environment.NewLine & _
            "Default Alpha transparency of generated polygons. " & Environment.NewLine & _
            "Range from 0 = 100% transparent to 255 = opaque")
        ToolTipAndEvents(lblShadow, "Shadow: " & Environment.NewLine & _
            "Default shadow value for generated polygons. " & Environment.NewLine & _
            "Affects lighting of faces if fast vectorshading is enabled. " & Environment.NewLine & _
            "Value 0-100. Recommended < 20")

        ' The shape-specific layout is applied last, after the TextChanged handlers exist, so its
        ' closing ValidateForm covers the new values.
        ConfigureObjectGenPage(sDefault)
    End Sub

    ''' <summary>
    ''' Finds the shape's row, then reads four parallel arrays at the same index. It places up to
    ''' nine labelled inputs into seven layout slots, and sets the help page, colour groups, general
    ''' fields, output path and picture. It then validates the form. sSysObjgen holds, by index,
    ''' name 0, alpha 1, shadow 2, offsets 3 to 5, min/max colours 6 to 11, base colour 12 to 14,
    ''' schema 15 and output path 16.
    ''' </summary>
    Private Sub ConfigureObjectGenPage(ByVal sObj As String)
        Dim sValues As Array
        Dim sLabels As Array
        Dim sCustom As Array
        Dim sObjgen As Array
        Dim sSysObjgen As Array
        Dim iRow As Integer
        Dim iSel As Integer   'Holds row number of object to be pre-selected for default generation
        Dim iCtrl As Integer
        Dim sPrompt As String
        Dim sDefault As String
        Dim sPic As String
        Const PosX1 As Integer = 18
        Const PosX2 As Integer = 124
        Const PosX3 As Integer = 232
        Const PosX4 As Integer = 338
        Const PosX1B As Integer = 124
        Const PosX2B As Integer = 232
        Const PosX3B As Integer = 338
        Const PosY1 As Integer = 12
        Const PosY2 As Integer = 46

        ' Slots 1 to 4 form the top row at y 12, and slots 5 to 7 form the second row at y 46.
        ' Inputs sit 4 pixels higher than their labels. For slot 5, the label goes to (124, 46)
        ' and the input to (168, 42).
        Dim PosX(6) As Integer
        Dim PosY(6) As Integer
        Dim PosXI(6) As Integer
        Dim PosYI(6) As Integer
        PosX(0) = PosX1
        PosX(1) = PosX2
        PosX(2) = PosX3
        PosX(3) = PosX4
        PosX(4) = PosX1B
        PosX(5) = PosX2B
        PosX(6) = PosX3B
        PosY(0) = PosY1
        PosY(1) = PosY1
        PosY(2) = PosY1
        PosY(3) = PosY1
        PosY(4) = PosY2
        PosY(5) = PosY2
        PosY(6) = PosY2
        PosXI(0) = 60
        PosXI(1) = 168
        PosXI(2) = 274
        PosXI(3) = 386
        PosXI(4) = 168
        PosXI(5) = 274
        PosXI(6) = 386
        PosYI(0) = PosY1 - 4
        PosYI(1) = PosY1 - 4
        PosYI(2) = PosY1 - 4
        PosYI(3) = PosY1 - 4
        PosYI(4) = PosY2 - 4
        PosYI(5) = PosY2 - 4
        PosYI(6) = PosY2 - 4

        ' Formloaded is cleared while the fields are reset and refilled. This keeps the
        ' TextChanged handlers from running ValidateForm, and keeps selection and activation
        ' events from re-entering this method. It is set back to True at the end, and the form
        ' is then validated.
        Formloaded = False
        ' Every label is blanked and every TextBox set to "0" and hidden, so fields from the
        ' previous shape never carry over.
        For iCtrl = 0 To Me.grpFields.Controls.Count - 1
            Select Case grpFields.Controls(iCtrl).GetType.ToString
                Case GetType(System.Windows.Forms.Label).ToString
                    grpFields.Controls(iCtrl).Text = ""
                    grpFields.Controls(iCtrl).Visible = False
                Case GetType(System.Windows.Forms.Textbox).ToString
                    grpFields.Controls(iCtrl).Text = "0"
                    grpFields.Controls(iCtrl).Visible = False
            End Select
            grpFields.Controls(iCtrl).Refresh()
        Next
        Me.grpFields.Refresh()

        'Get correct object data row from configuration and prefetch pipe separated array values
        Dim iObj As Integer
        sObjgen = Nothing
        ' Rows without a pipe are skipped. The loop stops at the first row whose id matches sObj,
        ' ignoring case and spaces, and iSel indexes the other arrays with it.
        For iObj = 0 To 14
            If InStr(1, aObjGrid(iObj), "|") > 0 Then
                sObjgen = Split(aObjGrid(iObj), "|")
                If Trim(LCase(sObjgen(0))) = Trim(LCase(sObj)) Then
                    iSel = iObj
                    Exit For
                End If
            End If
        Next

        sValues = Split(aObjInp(iSel), "|") 'Retrieve attributes from current selected object
        sLabels = Split(aObjLabel(iSel), "|") 'Retrieve labels and tooltips from current selected object
        sCustom = Split(aObjCustom(iSel), "|") 'Retrieve input field values from current selected object
        sSysObjgen = Split(aSysObjCustom(iSel), "|") 'Retrieve general settings from current selected object

        Dim ctlMain As System.Windows.Forms.Control
        ' For inputs Inp1 to Inp9 and labels lblpt1 to lblpt9, a blank sValues entry leaves that
        ' pair hidden from the reset above. Otherwise the entry is the slot number from 1 to 7.
        For iRow = 0 To 8
            'Check if Input control is specified in object setting
            If Trim(sValues(iRow)) <> "" Then
                'INput exists... now also check if tooltip data is specified, i.e. prompt:tooltip format
                If InStr(1, sLabels(iRow), ":") > 0 Then
                    ' The label entry has the form prompt:tooltip and is split at the first colon,
                    ' so "Width:Size along X" gives prompt "Width" and tooltip "Size along X".
                    ' Without a colon the whole entry is the prompt, and the label's tooltip is
                    ' cleared.
                    sPrompt = Strings.Left(sLabels(iRow), InStr(1, sLabels(iRow), ":") - 1)
                    sDefault = Strings.Right(sLabels(iRow), Len(sLabels(iRow)) - InStr(1, sLabels(iRow), ":"))
                Else
                    'Tooltip for object property is not specified, therefore set it to empty.
                    sPrompt = sLabels(iRow)
                    sDefault = ""
                End If

                'Tooltip Data retrieved and potentially broken down into prompt and tooltip, so now process
                'Set control properties to current object property data
                ctlMain = getControlFromName(Me.grpFields, "Inp" & iRow + 1)
                Dim Inp As TextBox = ctlMain
                Inp.Text = sCustom(iRow)
                ' The slot string converts to a number and 1 is subtracted, so slot "5" uses index
                ' 4. A slot outside 1 to 7 raises an index error.
                Inp.Top = PosYI(sValues(iRow) - 1)
                Inp.Left = PosXI(sValues(iRow) - 1)
                Inp.Visible = True

                ctlMain = getControlFromName(Me.grpFields, "lblpt" & iRow + 1)
                Dim lbl As Label = ctlMain
                lbl.Text = sPrompt
                lbl.Top = PosY(sValues(iRow) - 1)
                lbl.Left = PosX(sValues(iRow) - 1)
                lbl.Visible = True
                ' sDefault holds the tooltip part of the label entry here, not a default value.
                Select Case sDefault
                    Case ""
                        'No new tooltip - clear the one from the previous shape
                        ToolTip1.SetToolTip(lbl, "")
                    Case Else
                        ToolTipAndEvents(lbl, sDefault)
                End Select
            End If
        Next

        'Set help page of the help button if specified 
        sPic = sObjgen(1)
        ' sObjgen(3) is the help page; when it is empty the button is hidden, and btnHelp_Click
        ' falls back to index.html.
        If sObjgen(3) <> "" Then
            btnHelp.Tag = sObjgen(3)
            btnHelp.Visible = True
        Else
            btnHelp.Tag = ""
            btnHelp.Visible = False
        End If

        'Set Color Schema Data according to specified or default value
        If Trim(UCase(sObjgen(4))) = ("X") Then
            grpColorSchema.Visible = True
            Select Case CStr(sSysObjgen(15))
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
        Else
            grpColorSchema.Visible = False
        End If

        'Set Color Base Data according to specified or default value
        If Trim(UCase(sObjgen(5))) = ("X") Then
            grpColorBase.Visible = True
            ColBaseR.Text = sSysObjgen(12)
            ColBaseG.Text = sSysObjgen(13)
            ColBaseB.Text = sSysObjgen(14)
        Else
            grpColorBase.Visible = False
        End If

        'Set Color Min/Max Data according to specified or default value
        If Trim(UCase(sObjgen(6))) = ("X") Then
            grpColorMinMax.Visible = True
            ColMinR.Text = sSysObjgen(6)
            ColMinG.Text = sSysObjgen(7)
            ColMinB.Text = sSysObjgen(8)
            ColMaxR.Text = sSysObjgen(9)
            ColMaxG.Text = sSysObjgen(10)
            ColMaxB.Text = sSysObjgen(11)
        Else
            grpColorMinMax.Visible = False
        End If

        ' These general fields are filled for every shape, whether or not a colour group is
        ' visible.
        ObjName.Text = sSysObjgen(0)
        Shadow.Text = sSysObjgen(2)
        Alpha.Text = sSysObjgen(1)

        Out.Text = sSysObjgen(16)

        OffX.Text = sSysObjgen(3)
        OffY.Text = sSysObjgen(4)
        OffZ.Text = sSysObjgen(5)

        ' A bare file name without a backslash is placed in the current directory, so "ball.vobj"
        ' becomes the current directory, a backslash, then "ball.vobj".
        If Out.Text <> "" And InStr(1, Out.Text, "\") <= 0 Then
            Out.Text = System.IO.Directory.GetCurrentDirectory & "\" & Out.Text
        End If

        Dim sPicName As String
        ' Each shape id needs an embedded bitmap with this name; the id "cube" gives
        ' "WindowsApplication1.top_cube.bmp".
        sPicName = "WindowsApplication1.top_" & sObj & ".bmp"

        'Display the associated image for the selected generatable object
        Dim myAssembly As System.Reflection.Assembly
        myAssembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim receiveStream As System.IO.Stream
        Dim oldImage As Image = TopPic.Image
        receiveStream = myAssembly.GetManifestResourceStream(sPicName)
        ' Image.FromStream needs its stream for the image's lifetime, so the image is copied into
        ' a new Bitmap before the stream is disposed. The old picture is disposed only after the
        ' new one is in place.
        Using srcImage As Image = Image.FromStream(receiveStream)
            TopPic.Image = New Bitmap(srcImage)
        End Using
        receiveStream.Dispose()
        If oldImage IsNot Nothing Then oldImage.Dispose()

        ' Validation runs once after the refill, because the TextChanged calls during the refill
        ' were suppressed.
        Formloaded = True
        Call ValidateForm()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Sets the tooltip and makes the pointer a Help cursor while it hovers over the control. Each
    ''' call adds another pair of handlers, all of which set the same cursor.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub

    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        sender.Cursor = System.Windows.Forms.Cursors.Help
    End Sub

    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        sender.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub SplitContainer1_Panel2_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainer1.Panel2.Paint

    End Sub

    ''' <summary>
    ''' Checks each visible TextBox one level below Panel2's child containers. The rules come from
    ''' each box's Tag and AccessibleDescription, passed to ValueCheck. It does nothing while
    ''' Formloaded is False.
    ''' </summary>
    Private Sub ValidateForm()
        Dim win As System.Windows.Forms.TextBox
        Dim bResult As Boolean   ' set to False if the current Input fails validation
        Dim iCtrl As Integer     ' loop variable to loop through controls
        Dim iAllResults As Integer    ' set to 0 if any visible Input fails validation
        Dim o As Object
        Dim iCtrlCount As Integer
        Dim ctlType As System.Type

        bResult = True
        iAllResults = 1
        If Formloaded Then
            For iCtrl = 0 To Me.SplitContainer1.Panel2.Controls.Count - 1
                o = Me.SplitContainer1.Panel2.Controls(iCtrl)
                ' Re-checks every visible box on any text change, and enables Go and Preview only
                ' if all of them pass.
                For iCtrlCount = 0 To o.Controls.Count - 1
                    ctlType = o.Controls.Item(iCtrlCount).GetType
                    If LCase(ctlType.ToString) = LCase("System.Windows.Forms.Textbox") Then
                        If o.Controls.Item(iCtrlCount).Visible = True Then
                            win = o.Controls.Item(iCtrlCount)
                            bResult = ValueCheck(win.Text, win.Tag, win.AccessibleDescription, win.Name, win)
                            ' iAllResults is an Integer, so False stores 0 and the later
                            ' comparison with False matches 0. Any failing box disables Go and
                            ' Preview, but every box is still checked, since the loop has no early
                            ' exit.
                            If bResult = False Then iAllResults = False
                        End If
                    End If
                Next
            Next

            If iAllResults = False Then
                btnGo.Enabled = False
            Else
                btnGo.Enabled = True
            End If
            btnPreview.Enabled = btnGo.Enabled
        End If
    End Sub


    Private Sub SelObj_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles SelObj.CellContentClick

    End Sub

    ''' <summary>
    ''' The grid's first column holds the shape id, which is stored in ProgSettings.sSelObj for Go,
    ''' Preview and VisibleChanged. The second column is the display text. Grid changes made during
    ''' loading are ignored through Formloaded.
    ''' </summary>
    Private Sub SelObj_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelObj.SelectionChanged
        If Formloaded Then
            SelObj.Rows(SelObj.CurrentRow.Index).Selected = True
            ProgSettings.sSelObj = SelObj.Item(0, SelObj.CurrentRow.Index).Value
            valSelObj.Text = SelObj.Item(1, SelObj.CurrentRow.Index).Value
            Call ConfigureObjectGenPage(ProgSettings.sSelObj)
        End If
    End Sub


    ''' <summary>
    ''' Tag holds the help page set by ConfigureObjectGenPage for the current shape.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If btnHelp.Tag <> "" Then
            LaunchHelp(btnHelp.Tag)
        Else
            LaunchHelp("index.html")
        End If
    End Sub

    Private Sub All_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ValidateForm()
    End Sub

    ''' <summary>
    ''' The dialog's start folder and name come from Out.Text. An existing file gives its own folder
    ''' and name. An existing folder gives that folder with "Out.vobj". An existing parent folder
    ''' gives that parent with the typed name. Otherwise the dialog keeps its previous settings. An
    ''' empty Out.Text suggests "Out.vobj".
    ''' </summary>
    Private Sub DialogOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DialogOut.Click
        Dim result As Integer = Nothing
        Dim StartFolder As String
        If Out.Text <> "" Then
            If My.Computer.FileSystem.FileExists(Out.Text) Then
                StartFolder = My.Computer.FileSystem.GetParentPath(Out.Text)
                SaveFileDialog1.InitialDirectory = StartFolder
                SaveFileDialog1.FileName = Out.Text
            ElseIf My.Computer.FileSystem.DirectoryExists(Out.Text) Then
                StartFolder = Out.Text
                SaveFileDialog1.InitialDirectory = StartFolder
                SaveFileDialog1.FileName = "Out.vobj"
            ElseIf My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.GetParentPath(Out.Text)) Then
                StartFolder = My.Computer.FileSystem.GetParentPath(Out.Text)
                SaveFileDialog1.InitialDirectory = StartFolder
                SaveFileDialog1.FileName = My.Computer.FileSystem.GetName(Out.Text)
            End If
        Else
            SaveFileDialog1.FileName = "Out.vobj"
        End If

        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.DefaultExt = "vobj"
        SaveFileDialog1.Filter = ("3D Vector Object|*.VOBJ|3D Ball Object|*.OBJ|All Files|*.*")
        SaveFileDialog1.CheckPathExists = True
        result = SaveFileDialog1.ShowDialog()
        ' Any result other than Cancel or No counts as acceptance. ValidateForm is called here
        ' because Out is not guaranteed to be among the boxes hooked to All_TextChanged.
        If result <> Windows.Forms.DialogResult.Cancel And result <> Windows.Forms.DialogResult.No Then
            If SaveFileDialog1.FileName <> "" Then
                Out.Text = SaveFileDialog1.FileName
            End If

            Call ValidateForm()
        End If
    End Sub

    ''' <summary>
    ''' The tooltip always shows the full output path, which may be longer than the box.
    ''' </summary>
    Private Sub Out_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Out.TextChanged
        Call ToolTipAndEvents(Out, Out.Text)
    End Sub

End Class
End Namespace
