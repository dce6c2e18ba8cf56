Option Compare Text

Imports VOBJTool.Interfaces
Imports VOBJTool.ProgSettings

Namespace VOBJTool
''' <summary>
''' Program settings: one row per aProgSettings entry, built from the table at load. "yesno" rows
''' get an On/Off switch, "prec" and "outexists" rows a choice list. OK writes the rows back
''' through UpdateProgramSetting and SaveOptimizationSettings; Back closes without changing them.
''' </summary>
Public Class frmSettings
    Private btnClose As GButton
    Private btnOK As GButton

    ''' <summary>
    ''' Runs at Load in a fixed order: the buttons are created first, then the setting rows are
    ''' built, then everything is laid out. Last, the form moves to the main form's last recorded
    ''' position.
    ''' </summary>
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddFormControls()
        AddSettingRows()
        PositionFormControls()
        ' MainFormTopPosition and MainFormLeftPosition are written by the main form's Move and
        ' ResizeEnd handler, so this form opens where the main form last stood.
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition
    End Sub
    ''' <summary>
    ''' Creates the Back and OK buttons at fixed sizes only; their placement is left to
    ''' PositionFormControls, which also runs on every resize. Until this runs, both fields are
    ''' Nothing, which PositionFormControls tests for.
    ''' </summary>
    Private Sub AddFormControls()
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
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        btnOK = New GButton
        btnOK.BeginColor = Color.Green
        btnOK.EndColor = Color.White
        btnOK.Name = "btnOK"
        btnOK.Font = New System.Drawing.Font("Verdana", 12, FontStyle.Bold)
        btnOK.FlatStyle = Windows.Forms.FlatStyle.Standard
        btnOK.UseMnemonic = True
        btnOK.ForeColor = Color.White
        btnOK.Text = "&OK"
        btnOK.Width = 80
        btnOK.Height = 50
        btnOK.Enabled = True
        btnOK.Cursor = Cursors.Hand
        btnOK.CreateControl()
        Me.Controls.Add(btnOK)
        AddHandler btnOK.Click, AddressOf btnOK_Click
    End Sub
    ''' <summary>
    ''' Controls are named after the setting key (key &amp; "On"/"Off" for switches, the key itself
    ''' for choice lists), which is how btnOK_Click finds them again.
    ''' </summary>
    Private Sub AddSettingRows()
        Dim f As Integer
        ' Rows start 8 pixels down and advance 28 pixels each (25 high plus a 3 pixel gap), so the
        ' third shown row sits at 8 + 2 × 28 = 64.
        Dim y As Integer = 8
        Dim sKey As String
        Dim lbl As Label
        Dim pnl As Panel
        Dim optOn, optOff As RadioBtn
        Dim cbo As ComboBox
        Dim btnRowHelp As GButton
        ' aProgSettings is indexed (column, row) from 1: column 1 is the key, 2 the label, 3 the
        ' stored value, 5 the row type, 6 the tooltip text and 7 the help page.
        For f = 1 To NumProgSettings
            sKey = aProgSettings(1, f)
            ' ReadOptimizationSettings appends a full set of rows on every call; a key already
            ' shown gets no second row (UpdateProgramSetting sets all rows of that name).
            If grpSettings.Controls.ContainsKey("lbl" & sKey) Then Continue For
            lbl = New Label
            lbl.Name = "lbl" & sKey
            lbl.Text = aProgSettings(2, f)
            lbl.UseMnemonic = False
            lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
            lbl.TextAlign = ContentAlignment.MiddleLeft
            lbl.SetBounds(10, y, 370, 25)
            grpSettings.Controls.Add(lbl)
            ToolTipAndEvents(lbl, aProgSettings(6, f))
            Select Case aProgSettings(5, f)
                Case "yesno"
                    pnl = New Panel
                    pnl.SetBounds(385, y, 80, 25)
                    optOn = New RadioBtn
                    optOff = New RadioBtn
                    optOn.Name = sKey & "On"
                    optOn.Text = "On"
                    optOn.SetBounds(0, 0, 39, 25)
                    optOff.Name = sKey & "Off"
                    optOff.Text = "Off"
                    optOff.SetBounds(40, 0, 39, 25)
                    ' Both switches get the same styling and handler; each pair sits alone in its
                    ' own panel.
                    For Each opt As RadioBtn In New RadioBtn() {optOn, optOff}
                        opt.Appearance = Appearance.Button
                        opt.FlatStyle = FlatStyle.Flat
                        opt.FlatAppearance.BorderColor = Color.Black
                        opt.TextAlign = ContentAlignment.MiddleCenter
                        opt.Cursor = Cursors.Hand
                        pnl.Controls.Add(opt)
                        AddHandler opt.CheckedChanged, AddressOf Switch_CheckedChanged
                    Next
                    ' The handler is already attached, so setting Checked here fires it and the
                    ' starting state is coloured. Only the exact value "1" shows On; any other
                    ' value, empty included, shows Off, and optOff is set explicitly so that one
                    ' of the pair is checked.
                    optOn.Checked = (aProgSettings(3, f) = "1")
                    optOff.Checked = Not optOn.Checked
                    grpSettings.Controls.Add(pnl)
                Case "prec", "outexists"
                    cbo = New ComboBox
                    cbo.Name = sKey
                    cbo.DropDownStyle = ComboBoxStyle.DropDownList
                    cbo.SetBounds(385, y + 2, 120, 21)
                    ' The list index is the value, less one for "prec", where -1 means no rounding
                    ' and 0 to 6 the decimals kept.
                    If aProgSettings(5, f) = "prec" Then
                        cbo.Items.AddRange(New Object() {"none", "0", "1", "2", "3", "4", "5", "6"})
                        ' Stored "2" gives index 3, which shows "2"; stored "-1" gives index 0,
                        ' "none". A stored value outside -1 to 6 gives an index the list does not
                        ' have, and setting SelectedIndex then throws.
                        cbo.SelectedIndex = CInt(aProgSettings(3, f)) + 1
                    Else
                        ' The order is the value Interfaces.WriteFile acts on: 0 overwrite, 1 skip,
                        ' 2 ask, 3 rename the new file, 4 rename the existing one.
                        cbo.Items.AddRange(New Object() {"overw", "skip", "ask", "auto ren new", "auto ren exist"})
                        cbo.SelectedIndex = CInt(aProgSettings(3, f))
                    End If
                    grpSettings.Controls.Add(cbo)
            End Select
            ' The help button appears only for rows with a help page; its Tag carries that page to
            ' btnRowHelp_Click.
            If aProgSettings(7, f) <> "" Then
                btnRowHelp = New GButton
                btnRowHelp.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
                btnRowHelp.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
                btnRowHelp.Name = "hlp" & sKey
                btnRowHelp.Font = New System.Drawing.Font("Verdana", 9, FontStyle.Bold)
                btnRowHelp.ForeColor = Color.White
                btnRowHelp.Text = "?"
                btnRowHelp.Tag = aProgSettings(7, f)
                btnRowHelp.Cursor = Cursors.Hand
                btnRowHelp.SetBounds(520, y, 28, 25)
                grpSettings.Controls.Add(btnRowHelp)
                AddHandler btnRowHelp.Click, AddressOf btnRowHelp_Click
            End If
            ' A row skipped by Continue For never reaches this line, so it leaves no gap.
            y += 28
        Next
    End Sub
    Private Sub PositionFormControls()
        If btnClose IsNot Nothing Then
            btnClose.Top = Me.Height - btnClose.Height - 40
            btnClose.Left = 10
            btnClose.Visible = True
            btnClose.BringToFront()
        End If
        If btnOK IsNot Nothing Then
            btnOK.Top = Me.Height - btnOK.Height - 40
            btnOK.Left = Me.Width - btnOK.Width - 30
            btnOK.Visible = True
            btnOK.BringToFront()
        End If
        grpHeader.Width = Me.Width
        grpSettings.Width = Me.Width
        ' The settings group stretches down to 5 pixels above OK. For example, a form height of
        ' 500 puts OK's top at 500 − 50 − 40 = 410, and with a group top of 60 that gives a height
        ' of 345.
        If btnOK IsNot Nothing Then grpSettings.Height = btnOK.Top - grpSettings.Top - 5
    End Sub
    Private Sub frmSettings_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionFormControls()
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes every shown row into the table and the registry, then hands precision and the
    ''' output-exists policy to the variables the next run reads.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim f As Integer
        Dim sKey As String
        ' Every table row is visited, repeats included. Find searches nested controls (True)
        ' because switches live inside panels, and (0) takes the first match, so repeated keys all
        ' read the one control that was shown. Rows of any other type are passed over by the
        ' Select.
        For f = 1 To NumProgSettings
            sKey = aProgSettings(1, f)
            Select Case aProgSettings(5, f)
                Case "yesno"
                    UpdateProgramSetting(sKey, CStr(BooleanToInt(CType(grpSettings.Controls.Find(sKey & "On", True)(0), RadioBtn).Checked)))
                Case "prec"
                    ' Subtracting one undoes the +1 applied when the list was filled, so "none" at
                    ' index 0 is saved as -1.
                    UpdateProgramSetting(sKey, CStr(CType(grpSettings.Controls.Find(sKey, True)(0), ComboBox).SelectedIndex - 1))
                Case "outexists"
                    UpdateProgramSetting(sKey, CStr(CType(grpSettings.Controls.Find(sKey, True)(0), ComboBox).SelectedIndex))
            End Select
        Next
        ' Once the table is saved, both globals are read back from it, so the next run uses the
        ' new precision and output-exists policy without a restart.
        SaveOptimizationSettings()
        iprecision = CInt(GetProgramSetting("iprecision"))
        iOutExists = CInt(GetProgramSetting("ioutexists"))
        Me.Close()
    End Sub
    ''' <summary>
    ''' Colours a switch as frmTools.SetSwitch does: checked On green, checked Off dark red.
    ''' </summary>
    Private Sub Switch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The event fires for both buttons of a pair when one changes, so the button being
        ' unchecked falls back to the default colours here. Members are resolved on sender at run
        ' time.
        If sender.Checked Then
            sender.BackColor = IIf(sender.Text = "On", Color.LimeGreen, Color.DarkRed)
            sender.ForeColor = Color.White
        Else
            sender.BackColor = Color.Empty
            sender.ForeColor = Color.Black
        End If
    End Sub
    Private Sub btnRowHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Tag holds the row's help page from column 7 of the table.
        LaunchHelp(sender.Tag)
    End Sub
    ''' <summary>
    ''' Every label gets a tooltip plus hover and leave handlers that swap the cursor.
    ''' </summary>
    Private Sub ToolTipAndEvents(ByVal fctrl As Control, ByVal sStr As String)
        ToolTip1.SetToolTip(fctrl, sStr)
        AddHandler fctrl.MouseHover, AddressOf tooltip_MouseHover
        AddHandler fctrl.MouseLeave, AddressOf tooltip_MouseLeave
    End Sub
    Private Sub tooltip_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Controls that already show the hand cursor keep it, so only plain labels switch to the
        ' help cursor.
        If sender.Cursor <> Cursors.Hand Then sender.Cursor = Cursors.Help
    End Sub
    Private Sub tooltip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cursor is reset only if it is the help cursor set on hover, so hand cursors are
        ' never touched.
        If sender.cursor = Cursors.Help Then sender.Cursor = Cursors.Default
    End Sub
End Class
End Namespace
