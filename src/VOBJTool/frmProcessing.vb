Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports System.Timers

Namespace VOBJTool
Public Class frmProcessing
    Private Shared timer As System.Timers.Timer
    Private progressBar1 As New ProgressBar()
    Public btnClose As GButton
    Private btnQuit, btnCancel As GButton
    Dim oDoc As HtmlDocument
    Public ToolsArg As CTool
    Public bProcStarted As Boolean = False
    Dim WebBrowser As WebBrowser
    Dim sTxt3 As String
    Private updmsg2 As WebBrowser
    Private bCancelProcessing As Boolean = False



    Public Sub StartProc()
        Me.Activate()
        Me.Show()
        Me.Refresh()
    End Sub

    Public Sub frmActivated()
        ' Activated fires every time the form regains focus. This flag makes the processing run
        ' only once per showing, and FormClosed clears it for the next run.
        If bProcStarted = False Then

            If CommandLine.bCommandLineExecution Then
                Me.Visible = False
            End If

            bProcStarted = True
            progressBar1.Visible = False
            progressBar1.Minimum = 0
            progressBar1.Maximum = 100
            progressBar1.Step = 1
            progressBar1.Value = 0
            Me.Cursor = Cursors.WaitCursor
            bCancelProcessing = False
            btnCancel.Enabled = True
            procimage.Visible = True

            ' Processing runs synchronously inside the Activated handler. The UI stays responsive
            ' only because IEMessage calls DoEvents, which is also what lets a Cancel click set
            ' bCancelProcessing mid-run.
            Select Case sTask
                Case "main"
                    If CommandLine.bCommandLineExecution Then
                        ToolsArg = CommandLine.CmdLineToolSettings
                    Else
                        ToolsArg = frmMain.GetToolSettings()
                    End If
                    toolprocessing()
                Case "objgen"
                    generateobject()
                Case "tools"
                    If CommandLine.bCommandLineExecution Then
                        ToolsArg = CommandLine.CmdLineToolSettings
                    Else
                        ToolsArg = frmTools.GetToolSettings()
                    End If
                    extratoolsprocessing()
            End Select

            ' Runs even for an unknown sTask, so the form still ends in the idle state without
            ' having processed anything.
            btnCancel.Visible = False
            Me.Cursor = cursors.Default


            ' In command-line mode the form stays hidden and closes itself once the task returns.
            If CommandLine.bCommandLineExecution Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmProcessing_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated, Me.Shown
        frmActivated()
    End Sub

    Private Sub frmProcessing_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        bProcStarted = False
    End Sub

    Private Sub frmProcessing_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Empties the message view on every close path, so the next run starts with a blank log.
        IEMessage("FLUSH", False)
        My.Application.DoEvents()
    End Sub

    Private Sub frmProcessing_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus

    End Sub

    Public Sub FormLoading()
        ' Opens at the main form's stored position, and the runtime controls are built before the
        ' first Activated event starts processing.
        Me.Top = MainFormTopPosition
        Me.Left = MainFormLeftPosition
        AddFormControls()
        PositionFormControls()
        bProcStarted = False
    End Sub

    Private Sub frmProcessing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormLoading()
    End Sub

    Shared Sub Handler(sender As Object, e As ElapsedEventArgs)

    End Sub

    Private Sub CreateWebControl()
        timer = New System.Timers.Timer(100)
        AddHandler timer.Elapsed, AddressOf Handler
        timer.Enabled = True

        progressBar1.Top = 2
        progressBar1.Left = 2
        progressBar1.Width = Me.Width - 2
        progressBar1.Height = "100"
        progressBar1.Visible = True

        ' All three images share the progress bar's top-left position, so only one of them is made
        ' visible at a time.
        doneimage.Top = progressBar1.Top
        doneimage.Left = progressBar1.Left
        doneimage.Width = 550
        doneimage.Height = "100"
        doneimage.Visible = False

        errorimage.Top = progressBar1.Top
        errorimage.Left = progressBar1.Left
        errorimage.Width = 550
        errorimage.Height = "100"
        errorimage.Visible = False

        procimage.Top = progressBar1.Top
        procimage.Left = progressBar1.Left
        procimage.Width = 550
        procimage.Height = "100"
        procimage.Visible = False

        updmsg2 = New WebBrowser
        updmsg2.Top = 93
        updmsg2.Left = 2
        updmsg2.Width = Me.Width - 2
        updmsg2.Height = "350"
        updmsg2.ScrollBarsEnabled = False
        Me.Controls.Add(updmsg2)

        sTxt3 = ""
        sTxt3 = sTxt3 + "<html><head>" & vbNewLine
        sTxt3 = sTxt3 + "<title>Messages</title>" & vbNewLine
        sTxt3 = sTxt3 + "<style type=""text/css"">" & vbNewLine
        sTxt3 = sTxt3 + "body {font-family: Arial, sans-serif;color: black;padding: 2;margin: 5;background-color:#000000;}" & vbNewLine
        sTxt3 = sTxt3 + "#procmessage p {margin:0px;}" & vbNewLine
        sTxt3 = sTxt3 + "#procmessage {overflow: scroll;background-color:#eeeeFF;font-size: 10pt; line-height: 12px; ;z-index: 3;width: 98%;height:98%; padding: 10;}" & vbNewLine
        sTxt3 = sTxt3 + "</style>" & vbNewLine
        sTxt3 = sTxt3 + "<script language=""JavaScript"" type=""text/javascript"">" & vbNewLine
        sTxt3 = sTxt3 + "var bPleaseWaitSet=false;" & vbNewLine
        sTxt3 = sTxt3 + "var LastMsgLength=0;" & vbNewLine
        ' Implements a "Please Wait" line. A message sent with bwait "X" stores its own HTML
        ' length, and the next message first cuts that many characters off the end, so the wait
        ' line is replaced instead of kept.
        sTxt3 = sTxt3 + "function sendprocessingmsg(smsg, bwait) {" & vbNewLine
        sTxt3 = sTxt3 + "  var oProcMsg = document.getElementById(""procmessage"");" & vbNewLine
        sTxt3 = sTxt3 + "  var sOldMsg = oProcMsg.innerHTML;" & vbNewLine
        sTxt3 = sTxt3 + "var sNewMsg = """";" & vbNewLine
        sTxt3 = sTxt3 + "if (bPleaseWaitSet===true) {" & vbNewLine
        sTxt3 = sTxt3 + "sNewMsg=sOldMsg.substring(0,sOldMsg.length-LastMsgLength);" & vbNewLine
        sTxt3 = sTxt3 + "bPleaseWaitSet=false;" & vbNewLine
        sTxt3 = sTxt3 + "LastMsgLength=0;" & vbNewLine
        sTxt3 = sTxt3 + "} else {" & vbNewLine
        sTxt3 = sTxt3 + "sNewMsg=sOldMsg;" & vbNewLine
        sTxt3 = sTxt3 + "}" & vbNewLine
        ' For example, smsg "Load" gives "<p>Load&nbsp;<font color=red>Please Wait
        ' ...</font></p>". The next call strips exactly that string's length from the end before
        ' appending.
        sTxt3 = sTxt3 + "if (bwait===""X"") {" & vbNewLine
        sTxt3 = sTxt3 + "var sTmpMsg=""<p>""+smsg+""&nbsp;<font color=red>Please Wait ...</font></p>"";" & vbNewLine
        sTxt3 = sTxt3 + "LastMsgLength=sTmpMsg.length;" & vbNewLine
        sTxt3 = sTxt3 + "bPleaseWaitSet=true;" & vbNewLine
        sTxt3 = sTxt3 + "sNewMsg=sNewMsg+sTmpMsg;" & vbNewLine
        sTxt3 = sTxt3 + "} else {" & vbNewLine
        sTxt3 = sTxt3 + "sNewMsg=sNewMsg+""<p>""+smsg+""</p>"";" & vbNewLine
        sTxt3 = sTxt3 + "}" & vbNewLine
        ' FLUSH is tested after the new text is built, so the word FLUSH is never shown; the view
        ' and the wait state are simply cleared.
        sTxt3 = sTxt3 + "if (smsg===""FLUSH"") {" & vbNewLine
        sTxt3 = sTxt3 + "    sNewMsg="""";" & vbNewLine
        sTxt3 = sTxt3 + "    LastMsgLength=0;" & vbNewLine
        sTxt3 = sTxt3 + "    bPleaseWaitSet=false;" & vbNewLine
        sTxt3 = sTxt3 + "    sOldMsg="""";" & vbNewLine
        sTxt3 = sTxt3 + " }" & vbNewLine
        sTxt3 = sTxt3 + "oProcMsg.innerHTML = sNewMsg;" & vbNewLine
        ' Keeps the newest message visible by scrolling the div to its bottom after every update.
        sTxt3 = sTxt3 + "oProcMsg.scrollTop = oProcMsg.scrollHeight;" & vbNewLine
        sTxt3 = sTxt3 + "} " & vbNewLine
        sTxt3 = sTxt3 + "</script>"
        sTxt3 = sTxt3 + "</head><body><br>"
        sTxt3 = sTxt3 + "<div id=""procmessage""></div>"
        sTxt3 = sTxt3 + "</body></html>"
        sTxt3 = sTxt3 + ""

        updmsg2.AllowNavigation = True
        ' DocumentText loads asynchronously. Re-assigning while pumping messages until it reads
        ' back the same source ensures the page and its script exist before any InvokeScript call.
        Do While updmsg2.DocumentText <> sTxt3
            updmsg2.DocumentText = sTxt3
            Application.DoEvents()
        Loop

        ' IEMessage invokes the script through this field, so every message goes to updmsg2, not
        ' to the designer's updMsg control.
        WebBrowser = updmsg2

    End Sub

    Private Sub AddFormControls()
        Dim WButtonFont = New Font("Arial", 24, FontStyle.Bold)
        Dim TextAlign = ContentAlignment.MiddleLeft
        btnClose = New GButton
        btnClose.BeginColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=0,G=0,B=0]"))
        btnClose.EndColor = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=153,G=153,B=255]"))
        btnClose.EndColorDisabled = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=210,G=194,B=194"))
        btnClose.BeginColorDisabled = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=255,G=255,B=255]"))
        btnClose.ForeColorDisabled = ColorRGBtoColor(ColorStringToRGB("Color [A=255,R=150,G=150,B=150]"))

        btnClose.Name = "btnClose"
        btnClose.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnClose.FlatStyle = FlatStyle.Standard
        btnClose.UseMnemonic = True
        btnClose.ForeColor = Color.White
        btnClose.Text = "Okay"
        btnClose.Width = 120
        btnClose.Height = 50
        btnClose.Enabled = False
        btnClose.Cursor = Cursors.Hand
        btnClose.DialogResult = DialogResult.OK
        btnClose.CreateControl()
        Me.Controls.Add(btnClose)
        AddHandler btnClose.Click, AddressOf btnClose_Click

        btnCancel = New GButton
        btnCancel.BeginColor = Color.Blue
        btnCancel.EndColor = Color.White

        btnCancel.Name = "btnClose"
        btnCancel.Font = New Font("Verdana", 12, FontStyle.Bold)
        btnCancel.FlatStyle = FlatStyle.Standard
        btnCancel.UseMnemonic = True
        btnCancel.ForeColor = Color.White
        btnCancel.Text = "&Cancel"
        btnCancel.Width = 120
        btnCancel.Height = 50
        btnCancel.Enabled = True
        btnCancel.Cursor = Cursors.Hand
        btnCancel.DialogResult = DialogResult.OK
        btnCancel.CreateControl()
        Me.Controls.Add(btnCancel)
        AddHandler btnCancel.Click, AddressOf btnCancel_Click

        ' Display a progressBar1 on the form
        progressBar1 = New ProgressBar()
        progressBar1.BackColor = Color.Black
        progressBar1.ForeColor = Color.FromArgb(192, 0, 0)
        progressBar1.MarqueeAnimationSpeed = 100
        progressBar1.Maximum = 100
        progressBar1.Name = "ProgressBar1"
        progressBar1.Style = ProgressBarStyle.Marquee
        progressBar1.CreateControl()
        Me.Controls.Add(progressBar1)

        CreateWebControl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the message view before closing; DoEvents lets the browser apply the change.
        IEMessage("FLUSH", False)
        My.Application.DoEvents()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If MsgBox("Are you sure that you want to cancel the process?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Cancel Processing") = MsgBoxResult.Yes Then
            ' Only raises the flag. Running steps finish, and the loops and steps check it before
            ' continuing.
            bCancelProcessing = True
            btnCancel.Enabled = False
        End If
    End Sub

    Private Sub btnQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If MsgBox("Are you sure that you would like to Quit the VOBJTOOL?", vbYesNo, "Quit Application") = vbYes Then
            frmMain.QuitProgram()
        End If
    End Sub

    Private Sub PositionFormControls()

        If Not btnClose Is Nothing Then
            ' Buttons are anchored 40 pixels above the bottom edge; with a 600-pixel form and
            ' 50-pixel buttons, Top is 510.
            btnClose.Top = Me.Height - btnClose.Height - 40
            btnClose.Left = 30
            btnClose.Visible = True
            btnClose.BringToFront()
        End If

        If Not btnCancel Is Nothing Then
            btnCancel.Top = Me.Height - btnCancel.Height - 40
            ' Placed right of btnClose, so it relies on btnClose already existing; both are
            ' created together in AddFormControls.
            btnCancel.Left = btnClose.Left + btnClose.Width + 20
            btnCancel.Visible = True
            btnCancel.BringToFront()
        End If

        If Not btnQuit Is Nothing Then
            btnQuit.Top = Me.Height - btnQuit.Height - 40
            btnQuit.Left = Me.Width - btnQuit.Width - 10
            btnQuit.Visible = True
        End If
    End Sub

    Private Sub frmProcessing_MenuComplete(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MenuComplete

    End Sub

    Private Sub frmProcessing_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        PositionFormControls()
    End Sub

    Private Sub frmProcessing_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

    End Sub

    Private Sub frmProcessing_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Validated

    End Sub

    Private Sub frmProcessing_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

    End Sub

    Private Sub generateobject()

        Dim bError As Boolean = False

        IEMessage("Generating Object.", True)

        oObjGenCls.GenerateObject()
        IEMessage(oObjGenCls.ResponseMessage, False)
        ' The generator is released after one use, so a later "objgen" run needs a new instance
        ' assigned first.
        oObjGenCls = Nothing

        Me.btnClose.Enabled = True

        Me.doneimage.Visible = False
        Me.errorimage.Visible = False
        Me.progressBar1.Visible = False
        Me.procimage.Visible = False

        If bError = False Then
            Me.doneimage.Visible = True
        Else
            Me.errorimage.Visible = True
        End If

    End Sub

    Private Sub extratoolsprocessing()

        Dim bError As Boolean
        Dim ConvFiles, SkippedFiles As Integer
        Dim NewFIleStr As String
        ConvFiles = 0
        SkippedFiles = 0
        bError = False

        ' An empty message with bwait shows only a blank wait line, which the first real message
        ' then replaces.
        IEMessage("", True)

        'Check Path
        If frmTools.InUseFile.Checked Or CommandLine.bCommandLineExecution Then
            ' start processing the file
            extratoolsprocessingstart(ToolsArg.In1, ToolsArg.Out)
        End If

        If frmTools.InUseFolder.Checked Then

            For Each nodeFile As String In IO.Directory.GetFiles(frmTools.In1.Text)

                ' Takes only files whose extension, without the dot, matches the open dialog's
                ' default extension. For txt2vobj the base name must also end in "_nodes", for
                ' example "cube_nodes.txt".
                If Replace(UCase(System.IO.Path.GetExtension(nodeFile)), ".", "") = UCase(frmTools.OpenFileDialog1.DefaultExt) And ((LCase(ProgSettings.sSelTool) <> "txt2vobj") Or (LCase(ProgSettings.sSelTool) = "txt2vobj" And LCase(Strings.Right(System.IO.Path.GetFileNameWithoutExtension(nodeFile), 6)) = "_nodes")) Then

                    ' process file
                    NewFIleStr = System.IO.Path.Combine(frmTools.Out.Text, System.IO.Path.GetFileNameWithoutExtension(nodeFile) & "." & frmTools.SaveFileDialog1.DefaultExt)

                    ' When iOutExists is 1, an existing output file is counted as skipped and left
                    ' untouched; any other value reprocesses and overwrites it.
                    If System.IO.File.Exists(NewFIleStr) And ProgSettings.iOutExists = 1 Then
                        SkippedFiles += 1
                        IEMessage("Skipped: " & nodeFile, False)
                    Else
                        ' start processing the file
                        extratoolsprocessingstart(nodeFile, NewFIleStr)
                        ConvFiles += 1
                    End If

                    ' Cancel is checked only after each file finishes, so the file in progress
                    ' always completes before the loop stops.
                    If bCancelProcessing Then
                        Exit For
                    End If

                End If
            Next nodeFile
            If bCancelProcessing Then IEMessage("<br><font color=red><b>Processing Aborted!</b></font><br>", False)
            IEMessage("# Files Processed: <b>" & CStr(ConvFiles) & "</b>!", False)
            If SkippedFiles > 0 Then IEMessage("# Files Skipped: <b>" & CStr(SkippedFiles) & "</b>!", False)
        End If

        IEMessage("<b>Done</b>!", False)

        Me.btnClose.Enabled = True

        Me.doneimage.Visible = False
        Me.errorimage.Visible = False
        Me.progressBar1.Visible = False
        Me.procimage.Visible = False

        If bError = False Then
            Me.doneimage.Visible = True
        Else
            Me.errorimage.Visible = True
        End If

    End Sub

    Private Sub extratoolsprocessingstart(ByVal InFile As String, ByVal OutFile As String)

        If LCase(Strings.Right(ProgSettings.sSelTool, 5)) = "2vobj" Then
            IEMessage("<b>Prepare Conversion.</b> (" & InFile & ")", False)
            Dim oConverter As New Converter
            Dim sConvertFromExt As String
            ' Strips the trailing "2vobj" to get the source format; for example, "txt2vobj"
            ' (length 8) gives Left(8 - 5) = "txt".
            sConvertFromExt = Strings.Left(ProgSettings.sSelTool, Len(ProgSettings.sSelTool) - 5)
            oConverter.Precision = ToolsArg.Precision
            oConverter.In3 = InFile
            oConverter.Out3 = OutFile
            oConverter.NewColPerObj = ToolsArg.NewColPerObj
            oConverter.NewFilePerObj = ToolsArg.NewFilePerObj
            oConverter.PreserveCmts = ToolsArg.PreserveCmts
            oConverter.AutoScale = ToolsArg.AutoScale
            oConverter.CenterObject = ToolsArg.CenterObject
            ' CLng rounds to whole numbers with banker's rounding, so a scale of 2.5 reaches the
            ' converter as 2 and a shift of 3.5 as 4.
            oConverter.ScaleFactor = CLng(ToolsArg.ScaleFactor)
            oConverter.OffX = CLng(ToolsArg.ShiftX)
            oConverter.OffY = CLng(ToolsArg.ShiftY)
            oConverter.OffZ = CLng(ToolsArg.ShiftZ)
            oConverter.DefColB = ToolsArg.DefColB
            oConverter.DefColG = ToolsArg.DefColG
            oConverter.DefColR = ToolsArg.DefColR
            oConverter.Shadow = ToolsArg.Shadow
            oConverter.Alpha = ToolsArg.Alpha

            IEMessage("<b>Converting to VOBJ ...</b>", True)
            My.Application.DoEvents()

            oConverter.Convert(sConvertFromExt)
            IEMessage(oConverter.OutMessage, False)
            My.Application.DoEvents()
            oConverter = Nothing
        End If

        If LCase(Strings.Left(ProgSettings.sSelTool, 5)) = "vobj2" Then
            Dim oExport As New VOBJ2Other
            Dim VobjClass1 As New ClsVOBJ
            Dim Other2 As String

            VobjClass1.Precision = ToolsArg.Precision

            IEMessage("<b>Importing Source Object.</b> (" & InFile & ")", False)
            Application.DoEvents()
            VobjClass1.LoadObjectFromFile(InFile)
            IEMessage("<b>Poly Calculations</b>", False)
            Application.DoEvents()
            VobjClass1.PolyCalc()
            ' Drops the leading "vobj2" to get the target format; for example, "vobj2obj" gives
            ' "obj".
            Other2 = Strings.Right(ProgSettings.sSelTool, Len(ProgSettings.sSelTool) - 5)
            IEMessage("<b>Converting to " & Other2 & "</b>", True)
            Application.DoEvents()

            oExport.Generate(VobjClass1, Other2, OutFile)

            IEMessage(oExport.OutMessage, False)
            Application.DoEvents()

            VobjClass1 = Nothing
            oExport = Nothing
        End If
    End Sub


    Private Sub toolprocessing()

        Dim bError As Boolean
        Dim ConvFiles, SkippedFiles As Integer
        Dim NewFIleStr As String
        ConvFiles = 0
        SkippedFiles = 0
        bError = False

        IEMessage("", True)

        'Check Path
        If frmMain.InUseFile.Checked Or CommandLine.bCommandLineExecution Then
            toolprocessingextra(ToolsArg.In1, ToolsArg.Out)
        End If

        If frmMain.InUseFolder.Checked Then
            For Each nodeFile As String In IO.Directory.GetFiles(frmMain.In1.Text)
                ' Folder mode takes only .vobj and .obj files; the output keeps the same name and
                ' extension, placed in the output folder.
                If Replace(UCase(System.IO.Path.GetExtension(nodeFile)), ".", "") = "VOBJ" Or Replace(UCase(System.IO.Path.GetExtension(nodeFile)), ".", "") = "OBJ" Then
                    ' process file
                    NewFIleStr = System.IO.Path.Combine(frmMain.Out.Text, System.IO.Path.GetFileNameWithoutExtension(nodeFile) & System.IO.Path.GetExtension(nodeFile))
                    If System.IO.File.Exists(NewFIleStr) And ProgSettings.iOutExists = 1 Then
                        SkippedFiles += 1
                        IEMessage("Skipped: " & nodeFile, False)
                    Else
                        ' start processing the file
                        toolprocessingextra(nodeFile, NewFIleStr)
                        ConvFiles += 1
                    End If
                    If bCancelProcessing Then
                        Exit For
                    End If
                End If
            Next nodeFile
            If bCancelProcessing Then IEMessage("<br><font color=red><b>Processing Aborted!</b></font><br>", False)
            IEMessage("# Files Processed: <b>" & CStr(ConvFiles) & "</b>!", False)
            If SkippedFiles > 0 Then IEMessage("# Files Skipped: <b>" & CStr(SkippedFiles) & "</b>!", False)
        End If

        IEMessage("<b>Done</b>!", False)

        Me.btnClose.Enabled = True

        Me.doneimage.Visible = False
        Me.errorimage.Visible = False
        Me.progressBar1.Visible = False
        Me.procimage.Visible = False

        If bError = False Then
            Me.doneimage.Visible = True
        Else
            Me.errorimage.Visible = True
        End If

    End Sub


    Private Sub toolprocessingextra(ByVal InFile As String, ByVal OutFile As String)
        Dim VOBJFile, MergeFile As ClsVOBJ
        Dim CloneClass, MergeCloneClass As clsVOBJMerge
        Dim CloneFile As New ClsVOBJ

        Dim ErrorRaised As Boolean = False

        Dim x As Integer

        On Error GoTo err_Renamed

        VOBJFile = New ClsVOBJ
        VOBJFile.Precision = ToolsArg.Precision
        IEMessage("<b>Importing Source Object.</b> (" & InFile & ")", True)
        VOBJFile.LoadObjectFromFile(InFile)

        If Not bCancelProcessing Then
            IEMessage("<b>Poly Calculations</b>", True)
            VOBJFile.PolyCalc()

            ' check if any transformation is needed

            If ToolsArg.CenterX = True Or ToolsArg.CenterY = True Or ToolsArg.CenterZ = True Or ToolsArg.FlipX = True Or ToolsArg.FlipY = True Or ToolsArg.FlipZ = True _
            Or ToolsArg.RotateX <> 0 Or ToolsArg.RotateY <> 0 Or ToolsArg.RotateZ <> 0 _
            Or ToolsArg.ScaleX <> 1 Or ToolsArg.ScaleY <> 1 Or ToolsArg.ScaleZ <> 1 _
            Or ToolsArg.ShiftX <> 0 Or ToolsArg.ShiftY <> 0 Or ToolsArg.ShiftZ <> 0 _
            Or ToolsArg.Precision <> -1 Then
                IEMessage("<b>Transforming Source Object.</b>", True)
                ' IIf turns each Boolean option into the 1/0 flag that TransformObject takes.
                VOBJFile.TransformObject(IIf(ToolsArg.CenterX = True, 1, 0),
                                         IIf(ToolsArg.CenterY = True, 1, 0),
                                         IIf(ToolsArg.CenterZ = True, 1, 0),
                                         IIf(ToolsArg.FlipX = True, 1, 0),
                                         IIf(ToolsArg.FlipY = True, 1, 0),
                                         IIf(ToolsArg.FlipZ = True, 1, 0),
                                         ToolsArg.RotateX, ToolsArg.RotateY, ToolsArg.RotateZ, ToolsArg.ScaleX, ToolsArg.ScaleY, ToolsArg.ScaleZ, ToolsArg.ShiftX, ToolsArg.ShiftY, ToolsArg.ShiftZ, True)
            End If
        End If

        If ToolsArg.FlipX And Not bCancelProcessing Then
            IEMessage("- Source Object Flipped  on X-Axis", False)
        End If
        If ToolsArg.FlipY And Not bCancelProcessing Then
            IEMessage("- Source Object Flipped  on Y-Axis", False)
        End If
        If ToolsArg.FlipZ And Not bCancelProcessing Then
            IEMessage("- Source Object Flipped  on Z-Axis", False)
        End If
        If ToolsArg.CenterX And Not bCancelProcessing Then
            IEMessage("- Source Object Centered on X-Axis", False)
        End If
        If ToolsArg.CenterY And Not bCancelProcessing Then
            IEMessage("- Source Object Centered on Y-Axis", False)
        End If
        If ToolsArg.CenterZ And Not bCancelProcessing Then
            IEMessage("- Source Object Centered on Z-Axis", False)
        End If

        If ToolsArg.ScaleX <> 1 And Not bCancelProcessing Then
            IEMessage("- Source Object Size Adjusted by factor <b>" & ToolsArg.ScaleX & "</b> on X-Axis", False)
        End If
        If ToolsArg.ScaleY <> 1 And Not bCancelProcessing Then
            IEMessage("- Source Object Size Adjusted by factor <b>" & ToolsArg.ScaleY & "</b> on Y-Axis", False)
        End If
        If ToolsArg.ScaleZ <> 1 And Not bCancelProcessing Then
            IEMessage("- Source Object Size Adjusted by factor <b>" & ToolsArg.ScaleZ & "</b> on Z-Axis", False)
        End If

        If ToolsArg.ShiftX <> 0 And Not bCancelProcessing Then
            IEMessage("- Object Position Adjusted by <b>" & ToolsArg.ShiftX & "</b> on X-Axis", False)
        End If
        If ToolsArg.ShiftY <> 0 And Not bCancelProcessing Then
            IEMessage("- Object Position Adjusted by <b>" & ToolsArg.ShiftY & "</b> on Y-Axis", False)
        End If
        If ToolsArg.ShiftZ <> 0 And Not bCancelProcessing Then
            IEMessage("- Object Position Adjusted by <b>" & ToolsArg.ShiftZ & "</b> on Z-Axis", False)
        End If

        If ToolsArg.RotateX <> 0 And Not bCancelProcessing Then
            IEMessage("- Source Object Rotated by <b>" & ToolsArg.RotateX & "</b> degrees on X-Axis", False)
        End If
        If ToolsArg.RotateY <> 0 And Not bCancelProcessing Then
            IEMessage("- Source Object Rotated by <b>" & ToolsArg.RotateY & "</b> degrees on Y-Axis", False)
        End If
        If ToolsArg.RotateZ <> 0 And Not bCancelProcessing Then
            IEMessage("- Source Object Rotated by <b>" & ToolsArg.RotateZ & "</b> degrees on Z-Axis", False)
        End If

        ' Cloning runs only when at least one clone shift is nonzero; clone scale factors on their
        ' own never start it.
        If ToolsArg.CShiftX <> 0 Or ToolsArg.CShiftY <> 0 Or ToolsArg.CShiftZ <> 0 And Not bCancelProcessing Then
            '***********************
            'Start Cloning
            '***********************

            IEMessage("<b>Cloning Source Object.</b>", True)
            CloneClass = New clsVOBJMerge
            CloneFile = CloneClass.cloneVOBJ(VOBJFile)
            CloneFile.Precision = ToolsArg.Precision

            If Not bCancelProcessing = True Then
                IEMessage("- Source Object Cloned", False)
                If Not bCancelProcessing = True Then
                    IEMessage("<b>Performing Clone Transformations.</b> ", True)
                    ' The clone gets only scale and shift. The zeros switch off centering,
                    ' flipping and rotation, because those were already applied to the source it
                    ' was copied from.
                    CloneFile.TransformObject(0, 0, 0, 0, 0, 0, 0, 0, 0, ToolsArg.CScaleX, ToolsArg.CScaleY, ToolsArg.CScaleZ, ToolsArg.CShiftX, ToolsArg.CShiftY, ToolsArg.CShiftZ, True)
                End If

                If Not bCancelProcessing = True Then
                    IEMessage("<b>Compacting Clone Data.</b> ", True)
                    CloneFile.Compact()
                End If
            End If

            If ToolsArg.CScaleX <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Size Adjusted by factor <b>" & ToolsArg.CScaleX & "</b> on X-Axis", False)
            End If
            If ToolsArg.CScaleY <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Size Adjusted by factor <b>" & ToolsArg.CScaleY & "</b> on Y-Axis", False)
            End If
            If ToolsArg.CScaleZ <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Size Adjusted by factor <b>" & ToolsArg.CScaleZ & "</b> on Z-Axis", False)
            End If

            If ToolsArg.CShiftX <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Position Adjusted by <b>" & ToolsArg.CShiftX & "</b> on X-Axis", False)
            End If
            If ToolsArg.CShiftY <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Position Adjusted by <b>" & ToolsArg.CShiftY & "</b> on Y-Axis", False)
            End If
            If ToolsArg.CShiftZ <> 0 And Not bCancelProcessing Then
                IEMessage("- Clone Position Adjusted by <b>" & ToolsArg.CShiftZ & "</b> on Z-Axis", False)
            End If

            If Not bCancelProcessing = True Then
                IEMessage("<b>Merging Clone with Existing Object.</b>", True)
                ' The merged result replaces VOBJFile, so every later step works on original plus
                ' clone.
                VOBJFile = CloneClass.MergeVOBJs(VOBJFile, CloneFile)
                IEMessage("- Clone Merged with Original Object.", False)
            End If

            CloneClass = Nothing
            CloneFile = Nothing

            If Not bCancelProcessing Then
                IEMessage("<b>Compacting Data.</b>", True)
                VOBJFile.Compact()
            End If
        End If

        If ToolsArg.In2 <> "" And Not bCancelProcessing Then
            'MERGING TWO OBJECTS TOGETHER
            MergeFile = New ClsVOBJ
            MergeFile.Precision = ToolsArg.Precision
            IEMessage("<b>Merging " & ToolsArg.In2 & " with Existing Object.</b>", True)
            MergeFile.LoadObjectFromFile(ToolsArg.In2)
            ' Objects with differing FX are never merged. The error is only reported, and the
            ' source still goes through the remaining steps and is written.
            If MergeFile.FX <> VOBJFile.FX Then
                IEMessage("- Error! You cannot mix 3D Vector and 3D Bobs Objects", False)
            Else
                If Not bCancelProcessing Then
                    MergeCloneClass = New clsVOBJMerge
                    VOBJFile = MergeCloneClass.MergeVOBJs(VOBJFile, MergeFile)
                    MergeCloneClass = Nothing
                    MergeFile = Nothing
                    VOBJFile.Compact()
                    IEMessage("- " & ToolsArg.In2 & " Merged.", False)
                End If
            End If
        End If

        'rounding
        If ToolsArg.Precision <> -1 And Not bCancelProcessing = True Then
            IEMessage("- Data Point X,Y,Z Coordinate Values Rounded to <b>" & ToolsArg.Precision & "</b> after the decimal point", False)
        End If

        Dim bRemovedItems As Boolean = False
        Dim bRemovedPoly As Boolean = False
        Dim bRemovedColors As Boolean = False
        Dim bRemovedAnims As Boolean = False

        ' Duplicate data points are removed before unused ones are checked, so points freed by
        ' merging duplicates can be caught in the same pass.
        If ProgSettings.GetProgramSetting("optremdup") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Checking:</b> Duplicate Data Points", True)
            x = VOBJFile.RemoveDuplicateDataPoints(True)
            If x <> 0 Then
                bRemovedItems = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Duplicate Data Points Removed from Final " & "OBJECT.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optremdata") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Checking:</b> Unused Data Points", True)
            x = VOBJFile.RemoveUnusedDataPoints(False)
            If x <> 0 Then
                bRemovedItems = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Unused Data Points Removed from Final " & "OBJECT.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optnorefpoly") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Checking:</b> Polygons with Reference to Non-Existing Data Points", True)
            x = VOBJFile.RemovePolyNoData(False)
            If x <> 0 Then
                bRemovedPoly = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Polygons with Reference to Non-Existing Data Points Removed.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optconvcplx") = 1 And bCancelProcessing = False Then
            IEMessage("Checking: Dupe Poly Points Location", True)
            x = VOBJFile.SWapDupesWrongPos

            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Dupe Poly Positions Swapped.</font>", False)
            End If

            IEMessage("<b>Checking:</b> Intersecting Polygons", True)
            x = VOBJFile.ResolveIntersectingPolygons
            If x <> 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Intersecting Polygons resolved.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optinvpoly") = 1 And bCancelProcessing = False Then
            ' Skips the position swap when optconvcplx already ran it, so it precedes the
            ' invalid-polygon check without running twice.
            If Not ProgSettings.GetProgramSetting("optconvcplx") = 1 Then
                IEMessage("Checking: Dupe Poly Points Location", True)
                x = VOBJFile.SWapDupesWrongPos
                If Not x = 0 Then
                    IEMessage("- <font color=#660000><b>" & x & "</b> Dupe Poly Positions Swapped.</font>", False)
                End If
            End If

            IEMessage("Checking: Invalid Poly Definitions", True)
            x = VOBJFile.RemoveInvalidPolygons(False)
            If x <> 0 Then
                bRemovedPoly = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Invalid Polygons removed.</font>", False)
            End If
        End If

        ' Swap for triangle mode runs here only when neither earlier option has already done it.
        If ProgSettings.GetProgramSetting("opttripoly") = 1 And (ProgSettings.GetProgramSetting("optconvcplx") = 0 And ProgSettings.GetProgramSetting("optinvpoly") = 0) And bCancelProcessing = False Then
            IEMessage("Checking: Dupe Poly Points Location", True)
            x = VOBJFile.SWapDupesWrongPos
            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Dupe Poly Positions Swapped.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optremduppoly") = 1 And bCancelProcessing = False Then
            IEMessage("Checking: Dupe Polygons", True)
            x = VOBJFile.RemoveDupePolygons(False)
            If x <> 0 Then
                bRemovedPoly = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Dupe Polygons removed.</font>", False)
            End If
        End If

        ' With optinvpoly on, triangle mode repeats the swap after duplicate polygons were
        ' removed.
        If ProgSettings.GetProgramSetting("opttripoly") = 1 And ((Not ProgSettings.GetProgramSetting("optinvpoly") = 0)) And bCancelProcessing = False Then
            IEMessage("Checking: Dupe Poly Points Location", True)
            x = VOBJFile.SWapDupesWrongPos
            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Dupe Poly Positions Swapped.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optcolors") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Sorting:</b> Color Definitions by ID", True)
            x = VOBJFile.SortColors
            If x <> 0 Then
                IEMessage("- Color Definitions Sorted by ID.", False)
            End If
            IEMessage("<b>Checking:</b> Duplicate Colors", True)
            x = VOBJFile.RemoveDuplicateColors(False)
            If x <> 0 Then
                bRemovedColors = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Duplicate Colors removed.</font>", False)
            End If
            IEMessage("<b>Checking:</b> Unused Colors", True)
            x = VOBJFile.RemoveUnusedColors(False)
            If x <> 0 Then
                bRemovedColors = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Unused Colors removed.</font>", False)
            End If
            ' Colors are compacted right away so renumbering sees a packed list. The flag is then
            ' cleared so the final compaction block does not compact them again.
            If bRemovedColors = True And bCancelProcessing = False Then
                VOBJFile.CompactColors()
                bRemovedColors = False
            End If
            IEMessage("<b>Tweaking:</b> Renumbering Color Definitions", True)
            x = VOBJFile.RenumberColors(True)
            If Not x = 0 Then
                IEMessage("- Color Definitions Renumbered", False)
            End If
            ' Runs after renumbering, so the check against 99 sees the final color IDs.
            IEMessage("<b>Checking:</b> Excessive Color Definitions (> 99)", True)
            x = VOBJFile.FixExcessiveColorDefinitions(True)
            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Excessive Color Definitions Fixed.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optnoinvispoly") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Tweaking:</b> No Black Color Definition", True)

            x = VOBJFile.NoBlackColor()
            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> Black Color Definition R=0, G=0 and B=0 changed to Dark Gray (R=10, G=10 and B=10).</font>", False)
            End If

            IEMessage("<b>Tweaking:</b> No Fully Transparent Polygons", True)

            x = VOBJFile.NoFullTransPoly()
            If Not x = 0 Then
                IEMessage("- <font color=#660000><b>" & x & "</b> fully transparent polygons (Alpha=0) set to Alpha = 10.</font>", False)
            End If
        End If

        If ProgSettings.GetProgramSetting("optanims") = 1 And bCancelProcessing = False Then
            IEMessage("<b>Checking:</b> Anim Points for Missing Data Points", True)
            x = VOBJFile.RemoveAnimPointsNoData(False)
            If x <> 0 Then
                bRemovedAnims = True
                IEMessage("- <font color=#660000><b>" & x & "</b> Anim Points for Missing Data Points Removed.</font>", False)
            End If
        End If

        If bRemovedItems = True Or bRemovedPoly = True Or bRemovedColors = True Or bRemovedAnims = True And bCancelProcessing = False Then
            IEMessage("<b>Compacting Data.</b>", True)

            ' Each compaction runs only for the kind of data that actually had removals.
            If bRemovedPoly = True Then
                IEMessage("<b>Compacting Polygons.</b>", True)
                VOBJFile.CompactPolygons()
            End If
            If bRemovedAnims = True Then
                IEMessage("<b>Compacting Animations.</b>", True)
                VOBJFile.CompactAnims()
            End If
            If bRemovedColors = True Then
                IEMessage("<b>Compacting Colors.</b>", True)
                VOBJFile.CompactColors()
            End If
            If bRemovedItems = True Then
                IEMessage("<b>Compacting Data Points.</b>", True)
                VOBJFile.CompactPoints()
            End If
        End If

        ' A cancelled run never calls WriteObject, so cancelling leaves no output from this file.
        If Not bCancelProcessing Then
            VOBJFile.WriteObject(OutFile)
            IEMessage(VOBJFile.OutMessage & "<br>", False)
        End If

        VOBJFile = Nothing
        Exit Sub

err_Renamed:
        ' Re-raises the error with all its original details, so the caller sees it. Nothing is
        ' written or reported here.
        Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)
    End Sub


    Public Sub IEMessage(ByVal sMsg As String, ByVal bwait As Boolean, Optional ByVal Size As String = "1", Optional ByVal Bold As Boolean = False, Optional ByVal Type As Integer = 1)
        Dim sBoldS As String
        Dim sBoldE As String
        If Bold Then
            sBoldS = "<b>"
            sBoldE = "</b>"
        Else
            sBoldS = ""
            sBoldE = ""
        End If

        ' Types 1 to 4 wrap the text in font markup; any other Type passes sMsg through as raw
        ' HTML.
        Select Case Type
            Case 1
                sMsg = "<font size=" & Size & ">" & sBoldS & sMsg & sBoldE & "</font>"
            Case 2
                sMsg = "<font size=" & Size & " color=#333366>" & sBoldS & sMsg & sBoldE & "</font>"
            Case 3
                sMsg = "<font size=" & Size & " color=red>" & sBoldS & sMsg & sBoldE & "</font>"
            Case 4
                sMsg = "<ul><li><font size=" & Size & ">" & sBoldS & sMsg & sBoldE & "</font></li></ul>"
        End Select

        Dim swait As String
        ' "X" is the marker the page script checks to treat this line as a replaceable "Please
        ' Wait" entry.
        If bwait Then swait = "X" Else swait = ""

        ' In command-line mode no browser call is made; messages are dropped, but DoEvents still
        ' runs so cancel and window messages are processed.
        If Not CommandLine.bCommandLineExecution Then


            Dim args As Object() = New Object() {New String(sMsg), New String(swait)}

            ' Waits until the runtime page holds this exact source, so sendprocessingmsg is
            ' defined when it is invoked.
            Do
            Loop While updmsg2.DocumentText <> sTxt3

            WebBrowser.Document.InvokeScript("sendprocessingmsg", args)
            Me.Refresh()
        End If
        My.Application.DoEvents()
    End Sub


End Class
End Namespace
