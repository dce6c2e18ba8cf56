' Reads the program's command-line arguments, turns each recognized "/name:value" option into a
' field of the shared CmdLineToolSettings object or of ProgSettings, and then decides what the run
' should do. Options that open a file for editing or viewing act at once, while input, output and
' converter options only set flags that are checked after every argument has been read. When a
' valid input file and an existing output folder are both given, sTask is set to "main" or
' "tools", bCommandLineExecution is raised and the processing form is shown modally. A /i:, /v: or
' batch run then ends the whole process with End instead of returning to the caller. Option
' Compare Text makes the string comparisons here ignore case, including the option names and the
' setting types.
Option Compare Text
Imports System.IO

Namespace VOBJTool

''' <summary>
''' Holds the command-line state in module-level fields, so any form can read CmdLineToolSettings
''' and bCommandLineExecution after CheckCommandLineOptions has run.
''' </summary>
Module CommandLine
#Region "Command Line Options"
    ''' <summary>
    ''' Filled in by CheckCommandLineOptions, but its fields are reset to neutral values only when
    ''' at least one argument is present, so with no arguments it keeps whatever values it already
    ''' had.
    ''' </summary>
    Public CmdLineToolSettings As New CTool
    ''' <summary>
    ''' Becomes True only just before the processing form is shown for a complete batch run: a valid
    ''' input, an existing output folder, and either the main tool or a listed converter.
    ''' </summary>
    Public bCommandLineExecution As Boolean = False
    ''' <summary>
    ''' Must run after ProgSettings is loaded, since it writes iprecision and sSelTool, reads
    ''' NumProgSettings and the settings table, and may read the stored precision back through
    ''' GetProgramSetting.
    ''' </summary>
    Public Sub CheckCommandLineOptions()
        Dim i, k As Integer
        Dim ThisCmdLine As String
        Dim s(3) As String
        s(0) = "/in1:C:\Documents\VBS-FileTools\vect\Code\VBJToolW32\VobjTool_3_0_0_6\t1.vobj"
        s(1) = "/out:C:\Documents\VBS-FileTools\vect\Code\VBJToolW32\VobjTool_3_0_0_6\t2.vobj"
        s(2) = "/centerall:1"
        s(3) = "/sizex:2"
        Dim ParamArr() As String
        Dim bConverter, bMainTool, bInputProvided, bOutputProvided As Boolean
        ' k is the argument count without the program path; when it is 0 the settings are left
        ' untouched and the loop is skipped, and because nothing sets bForceChange the sub returns
        ' normally.
        k = My.Application.CommandLineArgs.Count
        ' vTel and tmpSingle are scratch values reused by every option case; only vOptiBeh and the
        ' Boolean flags carry information past the loop.
        Dim tmpSingle As Double
        Dim vTel As Integer
        Dim vCntTel As Integer
        Dim sCmds As String
        Dim sMsg As String
        Dim bUpdOpt As Boolean
        Dim bForceChange As Boolean
        Dim bOptionFound As Boolean
        Dim bFlag As Boolean
        Dim vOptiBeh As Integer
        Dim sTmp, sTmp1 As String
        Dim sFile As String = ""

        bForceChange = False
        bOptionFound = False
        sTmp = ""
        ' Main-tool mode is the default and is cleared by /i:, /v: and /converter:, so a batch run
        ' counts as a main-tool run unless one of those appears.
        bMainTool = True
        bConverter = False
        vTel = 0
        tmpSingle = 0
        sTmp1 = ""
        bInputProvided = False
        bOutputProvided = False
        bFlag = False
        bUpdOpt = False
        i = 0
        vCntTel = 0
        vOptiBeh = 0
        ' Allowed converter names, each enclosed in pipes so that a lookup of "|NAME|" matches
        ' only a whole entry; for example "OBJ" alone finds nothing, while "obj2vobj" is
        ' upper-cased to "OBJ2VOBJ" and matches.
        sCmds = "|OBJ2VOBJ|RWX2VOBJ|WRL2VOBJ|PLG2VOBJ|GVO2VOBJ|ASC2VOBJ|RAW2VOBJ|TXT2VOBJ|VOBJ2OBJ|VOBJ2RWX|"
        sMsg = ""

        ' The reset happens before parsing, so options absent from this command line fall back to
        ' neutral values rather than leftovers; Alpha, Shadow, the default colour, ScaleFactor and
        ' the per-object flags are not reset here.
        If k > 0 Then
            With CmdLineToolSettings
                .In1 = ""
                .In2 = ""
                .Out = ""
                .ShiftX = 0
                .ShiftY = 0
                .ShiftZ = 0
                .ScaleX = 1
                .ScaleY = 1
                .ScaleZ = 1
                .RotateX = 0
                .RotateY = 0
                .RotateZ = 0
                .CScaleX = 1
                .CScaleY = 1
                .CScaleZ = 1
                .CShiftX = 0
                .CShiftY = 0
                .CShiftZ = 0
                .CenterX = False
                .CenterY = False
                .CenterZ = False
                .FlipX = False
                .FlipY = False
                .FlipZ = False
                .Precision = -1
            End With
        End If

        For i = 0 To k - 1
            ThisCmdLine = My.Application.CommandLineArgs(i)
            ' The option name is the text up to and including the first colon, so a drive-letter
            ' colon stays in the value. For example, "/in1:C:\a.vobj" gives the name "/in1:" and
            ' the value "C:\a.vobj". The colon must sit at position 3 or later, so "/:" is not
            ' taken as an option. Any other argument is skipped.
            bOptionFound = False
            If Left(ThisCmdLine, 1) = "/" And (InStr(ThisCmdLine, ":") > 2) Then
                sTmp = Left(ThisCmdLine, InStr(ThisCmdLine, ":"))
                bOptionFound = True
            End If
            If bOptionFound Then
                ' Collects every option name found, lower-cased, for the debug dump written after
                ' the loop; names that no case handles are recorded too.
                sMsg = sMsg & LCase(sTmp) & ", "
                Select Case LCase(sTmp)
                    ' /i: and /v: strip a fixed three characters, the length of their own names,
                    ' to get the path. bForceChange is set even when the file is missing, so the
                    ' process still ends afterwards.
                    Case "/i:"
                        bMainTool = False
                        sFile = Right(ThisCmdLine, Len(ThisCmdLine) - 3)
                        If File.Exists(sFile) Then
                            frmMain.In1.Text = sFile 'LoadVOBJ
                            frmMain.EditVOBJ()
                        End If
                        bForceChange = True
                    Case "/v:"
                        bMainTool = False
                        sFile = Right(ThisCmdLine, Len(ThisCmdLine) - 3)
                        If File.Exists(sFile) Then
                            LaunchVOBJViewer(sFile)
                        End If
                        bForceChange = True
                    ' An input path is kept only if the file exists; otherwise In1 stays empty and
                    ' bInputProvided stays False, which on its own prevents any batch run.
                    Case "/in1:"
                        On Error Resume Next
                        If File.Exists(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            CmdLineToolSettings.In1 = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                            bInputProvided = True
                        End If
                        On Error GoTo 0
                    ' /in2: is optional: it never affects bInputProvided, so a batch can run
                    ' without it.
                    Case "/in2:"
                        On Error Resume Next
                        If File.Exists(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            CmdLineToolSettings.In2 = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                        End If
                        On Error GoTo 0
                    ' A relative output path is resolved against the current directory only for
                    ' the check, and Path.Combine returns the value unchanged when it is already
                    ' rooted. For example, with current directory C:\work, "/out:sub\t2.vobj"
                    ' checks that C:\work\sub exists and then stores the raw "sub\t2.vobj". The
                    ' file itself need not exist yet.
                    Case "/out:"
                        sTmp1 = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                        On Error Resume Next
                        sTmp1 = IO.Path.Combine(Directory.GetCurrentDirectory(), sTmp1)
                        sTmp1 = My.Computer.FileSystem.GetParentPath(sTmp1)
                        If My.Computer.FileSystem.DirectoryExists(sTmp1) Then
                            CmdLineToolSettings.Out = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                            bOutputProvided = True
                        End If
                        On Error GoTo 0
                    ' The centering and flipping switches act only on the value 1; 0 or any other
                    ' number leaves the flag as it was, which after the reset is False. CInt
                    ' rounds first, so "1.4" also counts as 1.
                    Case "/centerx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.CenterX = True
                            End If
                        End If
                    Case "/centery:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.CenterY = True
                            End If
                        End If
                    Case "/centerz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.CenterZ = True
                            End If
                        End If
                    ' Besides the three axis flags, /centerall:1 also sets CenterObject to 1,
                    ' which the single-axis options never touch.
                    Case "/centerall:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.CenterX = True
                                CmdLineToolSettings.CenterY = True
                                CmdLineToolSettings.CenterZ = True
                                CmdLineToolSettings.CenterObject = 1
                            End If
                        End If
                    Case "/flipx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.FlipX = True
                            End If
                        End If
                    Case "/flipy:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.FlipY = True
                            End If
                        End If
                    Case "/flipz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.FlipZ = True
                            End If
                        End If
                    ' Shift, scale, distance and close values accept any number, including
                    ' negatives and fractions, with no range check.
                    Case "/adjx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ShiftX = tmpSingle
                        End If
                    Case "/adjy:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ShiftY = tmpSingle
                        End If
                    Case "/adjz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ShiftZ = tmpSingle
                        End If
                    ' Rotations are whole degrees from 0 to 360 inclusive. CInt rounds to the
                    ' nearest integer, with halves going to the even one, so "45.5" gives 46,
                    ' while "-10" is ignored and the earlier value is kept.
                    Case "/rotx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= 0 And vTel <= 360) Then
                                CmdLineToolSettings.RotateX = vTel
                            End If
                        End If
                    Case "/roty:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= 0 And vTel <= 360) Then
                                CmdLineToolSettings.RotateY = vTel
                            End If
                        End If
                    Case "/rotz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= 0 And vTel <= 360) Then
                                CmdLineToolSettings.RotateZ = vTel
                            End If
                        End If
                    Case "/resx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ScaleX = tmpSingle
                        End If
                    Case "/resy:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ScaleY = tmpSingle
                        End If
                    Case "/resz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ScaleZ = tmpSingle
                        End If
                    ' vOptiBeh is only recorded here and acted on after the loop: 0 or 1 switches
                    ' the yes/no program options, 2 reloads the stored precision, and other values
                    ' do nothing.
                    Case "/optiout:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vOptiBeh = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                        End If
                    ' A precision from -1 to 6 is written both to the global ProgSettings and to
                    ' the tool settings; -1 is also the value the reset assigns.
                    Case "/precision:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= -1 And vTel <= 6) Then
                                ProgSettings.iprecision = vTel
                                CmdLineToolSettings.Precision = vTel
                            End If
                        End If
                    Case "/distx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CShiftX = tmpSingle
                        End If
                    Case "/disty:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CShiftY = tmpSingle
                        End If
                    Case "/distz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CShiftZ = tmpSingle
                        End If
                    Case "/closx:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CScaleX = tmpSingle
                        End If
                    Case "/closy:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CScaleY = tmpSingle
                        End If
                    Case "/closz:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.CScaleZ = tmpSingle
                        End If
                    ' bMainTool is cleared even when the name is not in sCmds, so an unknown
                    ' converter name leaves neither mode active and no batch runs. A matched name
                    ' is stored upper-cased in sSelTool.
                    Case "/converter:"
                        bMainTool = False
                        sTmp1 = UCase(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                        If InStr(sCmds, "|" & sTmp1 & "|", CompareMethod.Text) > 0 Then
                            bConverter = True
                            ProgSettings.sSelTool = sTmp1
                        End If
                    Case "/alpha:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= 0 And vTel <= 255) Then
                                CmdLineToolSettings.Alpha = vTel
                            End If
                        End If
                    Case "/shadow:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If (vTel >= 0 And vTel <= 100) Then
                                CmdLineToolSettings.Shadow = vTel
                            End If
                        End If
                    Case "/scale:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            tmpSingle = CDbl(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            CmdLineToolSettings.ScaleFactor = tmpSingle
                        End If
                    ' Needs exactly three comma-separated numbers; for example "255,128,0" gives R
                    ' 255, G 128, B 0. Each channel is range-checked on its own, so "300,10,10"
                    ' sets only G and B.
                    Case "/rgbbasec:"
                        sTmp1 = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                        If InStr(sTmp1, ",", CompareMethod.Text) > 0 Then
                            ParamArr = Split(sTmp1, ",", , CompareMethod.Text) 'the default splitter is the CHR(32) character
                            If (UBound(ParamArr) = 2) Then
                                If IsNumeric(ParamArr(0)) And IsNumeric(ParamArr(1)) And IsNumeric(ParamArr(2)) Then
                                    vTel = CInt(ParamArr(0))
                                    If (vTel >= 0 And vTel <= 255) Then
                                        CmdLineToolSettings.DefColR = vTel
                                    End If
                                    vTel = CInt(ParamArr(1))
                                    If (vTel >= 0 And vTel <= 255) Then
                                        CmdLineToolSettings.DefColG = vTel
                                    End If
                                    vTel = CInt(ParamArr(2))
                                    If (vTel >= 0 And vTel <= 255) Then
                                        CmdLineToolSettings.DefColB = vTel
                                    End If
                                End If
                            End If
                        End If
                    Case "/dtcnt1st:"
                    Case "/splitout:"
                        ' These per-object and comment options store only the value 1; any other
                        ' value leaves the field unchanged.
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.NewFilePerObj = vTel
                            End If
                        End If
                    Case "/addcolpobj:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.NewColPerObj = vTel
                            End If
                        End If
                    Case "/keepcmts:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.PreserveCmts = vTel
                            End If
                        End If
                    Case "/autoscale:"
                        If IsNumeric(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))) Then
                            vTel = CInt(Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp)))
                            If vTel = 1 Then
                                CmdLineToolSettings.AutoScale = vTel
                            End If
                        End If
                    ' The update notice is shown during parsing, and bUpdOpt then makes the sub
                    ' return right after the loop, before any batch run, debug dump or End.
                    Case "/upd:"
                        bUpdOpt = True
                        sTmp1 = Right(ThisCmdLine, Len(ThisCmdLine) - Len(sTmp))
                        MsgBox("Sucessfully Upgraded to Program Version: " & sTmp1, MsgBoxStyle.OkOnly, "Program Update Completed Successfully")
                End Select
            End If
        Next
        If bUpdOpt = True Then Exit Sub
        ' Program-option overrides apply only to a complete batch run. Each setting is a column of
        ' aProgSettings indexed from 1: row 5 holds its type, row 1 its name and row 3 its value.
        ' With /optiout:0 every "yesno" setting except optdebug becomes "0"; with /optiout:1 it
        ' becomes "1".
        If ((bConverter Or bMainTool) And bInputProvided And bOutputProvided) Then
            If (ProgSettings.NumProgSettings > 0) And ((vOptiBeh = 0) Or (vOptiBeh = 1)) Then
                For vCntTel = 1 To ProgSettings.NumProgSettings
                    If ProgSettings.aProgSettings(5, vCntTel) = "yesno" And Not ProgSettings.aProgSettings(1, vCntTel) = "optdebug" Then
                        If vOptiBeh = 0 Then ProgSettings.aProgSettings(3, vCntTel) = "0"
                        If vOptiBeh = 1 Then ProgSettings.aProgSettings(3, vCntTel) = "1"
                    End If
                Next
            End If

            ' Because this runs after the loop, /optiout:2 replaces any /precision: value with the
            ' stored iprecision setting.
            If vOptiBeh = 2 Then
                ProgSettings.iprecision = CInt(ProgSettings.GetProgramSetting("iprecision"))
                CmdLineToolSettings.Precision = ProgSettings.iprecision
            End If
        End If

        ' /converter: always clears bMainTool before it can set bConverter, so at most one of
        ' these two assignments happens; if neither holds, sTask keeps whatever value it had.
        If bMainTool And bInputProvided And bOutputProvided Then
            sTask = "main"
        End If
        If bConverter And bInputProvided And bOutputProvided Then
            sTask = "tools"
        End If

        ' The debug dump lists the collected option names, the mode flags and the tool settings
        ' text from DebugOutPut, and is written to debug_cmdline.txt only when debugging is
        ' enabled.
        sMsg = sMsg & vbCrLf & "sTask=" & sTask & vbCrLf
        sMsg = sMsg & "bConverter=" & bConverter.ToString & vbCrLf
        sMsg = sMsg & "bMainTool=" & bMainTool.ToString & vbCrLf
        sMsg = sMsg & "bInputProvided=" & bInputProvided.ToString & vbCrLf
        sMsg = sMsg & "bOutputProvided=" & bOutputProvided.ToString & vbCrLf

        sTmp1 = CmdLineToolSettings.DebugOutPut()
        sMsg = sMsg & sTmp1

        If ProgSettings.DebuggingEnabled Then WriteFile(IO.Path.Combine(ProgSettings.DebugPath, "debug_cmdline.txt"), sMsg, True)

        ' The form is hidden before ShowDialog because a form that is already visible cannot be
        ' shown modally; ShowDialog blocks until the processing form closes, after which it is
        ' disposed.
        If ((bConverter Or bMainTool) And bInputProvided And bOutputProvided) Then
            bCommandLineExecution = True
            ProgSettings.iOutExists = 1 'assume/set clear first time .VOBJ load
            bForceChange = True
            frmProcessing.Visible = False
            frmProcessing.Activate()
            frmProcessing.Visible = False
            frmProcessing.Hide()
            frmProcessing.ShowDialog()
            frmProcessing.Visible = False
            frmProcessing.Dispose()
        End If
        ' End stops the whole application at once, so after /i:, /v: or a batch run, control never
        ' returns to the caller.
        If bForceChange Then End
    End Sub
#End Region 'Command Line Options

End Module
End Namespace
