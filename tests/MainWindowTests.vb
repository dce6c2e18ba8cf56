Imports System.Globalization
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' The main window's jobs: the transform run from frmMain's Go button (file and folder mode, clone,
''' merge), the same run from the command line, and the rules that enable Go. Paths are written with
''' backslashes, as the program's path checks expect; MONO_IOMAP=all maps them.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Four points of a 100 by 100 square at z=10, one colour and one polygon.
    ''' </summary>
    Private Const Quad As String = "FX=Vector" & vbCrLf & "Name=quad" & vbCrLf & "Colors=1" & vbCrLf & "Points=4" & vbCrLf & "Surfaces=1" & vbCrLf &
        "Color 1,200,200,250" & vbCrLf & "Data 0,0,10" & vbCrLf & "Data 100,0,10" & vbCrLf & "Data 100,100,10" & vbCrLf & "Data 0,100,10" & vbCrLf &
        "Poly 0,1,2,3,1,255,10" & vbCrLf
    ''' <summary>
    ''' Three points at z=-50.
    ''' </summary>
    Private Const Tri As String = "FX=Vector" & vbCrLf & "Name=tri" & vbCrLf & "Colors=1" & vbCrLf & "Points=3" & vbCrLf & "Surfaces=1" & vbCrLf &
        "Color 1,250,0,0" & vbCrLf & "Data 0,0,-50" & vbCrLf & "Data 50,0,-50" & vbCrLf & "Data 0,50,-50" & vbCrLf &
        "Poly 0,1,2,0,1,255,10" & vbCrLf

    Private Shared Function NewDir() As String
        ' Each call makes a new, uniquely named folder, so tests never share files.
        Dim d As String = Path.Combine(Path.GetTempPath(), "mainwin_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Private Shared Function Win(ByVal p As String) As String
        Return p.Replace("/", "\")
    End Function

    ''' <summary>The x,y,z of every Data line of a written object.</summary>
    Private Shared Function Points(ByVal sFile As String) As List(Of Double())
        Dim l As New List(Of Double())
        For Each sLine As String In File.ReadAllLines(sFile)
            If sLine.StartsWith("Data ") Then
                ' Takes the text after "Data " up to any ";", split on commas: "Data 100,0,10"
                ' gives {100,0,10}. Parsing uses the invariant culture, so "0.5" reads the same
                ' whatever the thread culture is.
                Dim v() As String = sLine.Substring(5).Split(";"c)(0).Split(","c)
                l.Add(New Double() {Double.Parse(v(0), CultureInfo.InvariantCulture), Double.Parse(v(1), CultureInfo.InvariantCulture), Double.Parse(v(2), CultureInfo.InvariantCulture)})
            End If
        Next
        Return l
    End Function

    Private Shared Function HasPoint(ByVal l As List(Of Double()), ByVal x As Double, ByVal y As Double, ByVal z As Double) As Boolean
        ' Each axis may differ by less than 0.01, which absorbs rounding in the written
        ' coordinates.
        Return l.Exists(Function(p) Math.Abs(p(0) - x) < 0.01 AndAlso Math.Abs(p(1) - y) < 0.01 AndAlso Math.Abs(p(2) - z) < 0.01)
    End Function

    ''' <summary>
    ''' Runs a test on its own STA thread, where the program's default form instances are new.
    ''' </summary>
    Private Shared Sub OnUiThread(ByVal body As Action)
        Dim err As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                Catch ex As Exception
                                    err = ex
                                End Try
                            End Sub)
        ' Windows Forms needs an STA thread.
        t.SetApartmentState(ApartmentState.STA)
        ' Fixes the culture for the window run, so numbers typed as "2" or "-5" and written with a
        ' point read the same on any machine.
        t.CurrentCulture = New CultureInfo("en-US")
        t.Start()
        ' Waits up to 120 s. A failure on the thread is rethrown here, wrapped, with the original
        ' as the inner exception.
        Assert.True(t.Join(120000), "the window did not finish in time")
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>
    ''' Opens the main window as the program does, with neutral saved values and no update check.
    ''' </summary>
    Private Shared Function OpenMain() As VOBJTool.frmMain
        SaveSetting("VOBJTool", "Optimization", "optcheckforupd", "0")
        For Each k As String In New String() {"ipropscale", "ipropscaleclone", "iOutEqIn", "iInFold", "ioutexists"}
            SaveSetting("VOBJTool", "MainTool", k, "0")
        Next
        ' iprecision -1 leaves coordinates unrounded.
        SaveSetting("VOBJTool", "MainTool", "iprecision", "-1")
        ' The program's default instance (My.Forms.frmMain), which frmProcessing reads from.
        Dim tMy As Type = GetType(VOBJTool.frmMain).Assembly.GetType("My.MyProject")
        Dim oForms As Object = tMy.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
        Dim frm As VOBJTool.frmMain = CType(oForms.GetType().GetProperty("frmMain").GetValue(oForms), VOBJTool.frmMain)
        frm.Show()
        ' Lets the window finish showing before the test fills its fields.
        Application.DoEvents()
        Return frm
    End Function

    Private Shared Function Btn(ByVal frm As Form, ByVal sName As String) As Button
        ' Searches only the form's direct children.
        Return CType(frm.Controls.Find(sName, False)(0), Button)
    End Function

    Private Shared Sub Neutral(ByVal frm As VOBJTool.frmMain)
        For Each t As TextBox In New TextBox() {frm.PosX, frm.PosY, frm.PosZ, frm.RotateX, frm.RotateY, frm.RotateZ, frm.DistX, frm.DistY, frm.DistZ}
            t.Text = "0"
        Next
        For Each t As TextBox In New TextBox() {frm.SizeX, frm.SizeY, frm.SizeZ, frm.CloneSizeX, frm.CloneSizeY, frm.CloneSizeZ}
            t.Text = "1"
        Next
        ' Centring and flipping are off and the custom output choice is selected.
        For Each r As RadioButton In New RadioButton() {frm.CenterXOff, frm.CenterYOff, frm.CenterZOff, frm.FlipXOff, frm.FlipYOff, frm.FlipZOff, frm.OutUseCustom}
            r.Checked = True
        Next
        ' An empty second input means nothing is merged.
        frm.In2.Text = ""
    End Sub

    ''' <summary>
    ''' Presses Go and, once the processing window has finished, reads its log and presses Okay.
    ''' Returns the log text.
    ''' </summary>
    Private Shared Function RunGo(ByVal frm As VOBJTool.frmMain) As String
        Dim sLog As String = Nothing
        ' Polls every 200 ms. The processing window counts as finished once btnClose is enabled.
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     Dim p As VOBJTool.frmProcessing = TryCast(f, VOBJTool.frmProcessing)
                                     If p IsNot Nothing AndAlso p.btnClose IsNot Nothing AndAlso p.btnClose.Enabled Then
                                         tmr.Stop()
                                         For Each c As Control In p.Controls
                                             ' The log is the text of the WebBrowser control among
                                             ' the processing window's controls.
                                             If TypeOf c Is VOBJTool.WebBrowser Then sLog = c.Text
                                         Next
                                         p.btnClose.PerformClick()
                                         Exit For
                                     End If
                                 Next
                             End Sub
        ' PerformClick does nothing on a disabled button, so this check reports that case plainly
        ' instead of returning a null log.
        Assert.True(Btn(frm, "btnGo").Enabled, "Go is disabled")
        tmr.Start()
        Btn(frm, "btnGo").PerformClick()
        ' Go is expected to return only after the processing window is closed, which the timer
        ' does above.
        tmr.Stop()
        Return sLog
    End Function

    <Fact>
    Public Sub GoTransformsTheInputFileIntoTheOutputFile()
        Dim d As String = NewDir()
        File.WriteAllText(Path.Combine(d, "quad.vobj"), Quad)
        OnUiThread(Sub()
                       Dim frm As VOBJTool.frmMain = OpenMain()
                       Neutral(frm)
                       frm.InUseFile.Checked = True
                       frm.In1.Text = Win(Path.Combine(d, "quad.vobj"))
                       frm.Out.Text = Win(Path.Combine(d, "out.vobj"))
                       frm.RotateX.Text = "180"
                       frm.SizeX.Text = "2"
                       Dim sLog As String = RunGo(frm)
                       Assert.Contains("File Written", sLog)
                       Assert.Contains("Done", sLog)
                       frm.Close()
                   End Sub)
        ' Rotating 180 degrees about X turns y and z over; x is doubled.
        Dim pts As List(Of Double()) = Points(Path.Combine(d, "out.vobj"))
        Assert.Equal(4, pts.Count)
        ' (100,100,10): y and z change sign and x doubles, giving (200,-100,-10). (0,0,10) gives
        ' (0,0,-10).
        Assert.True(HasPoint(pts, 200, -100, -10), "no point (200,-100,-10)")
        Assert.True(HasPoint(pts, 0, 0, -10), "no point (0,0,-10)")
        ' Closing the window keeps the values for the next start.
        Assert.Equal("180", GetSetting("VOBJTool", "MainTool", "irotx", ""))
    End Sub

    <Fact>
    Public Sub GoClonesAndMergesIntoTheSameOutput()
        Dim d As String = NewDir()
        File.WriteAllText(Path.Combine(d, "quad.vobj"), Quad)
        File.WriteAllText(Path.Combine(d, "tri.vobj"), Tri)
        OnUiThread(Sub()
                       Dim frm As VOBJTool.frmMain = OpenMain()
                       Neutral(frm)
                       frm.InUseFile.Checked = True
                       frm.In1.Text = Win(Path.Combine(d, "quad.vobj"))
                       frm.Out.Text = Win(Path.Combine(d, "out.vobj"))
                       frm.In2.Text = Win(Path.Combine(d, "tri.vobj"))
                       frm.DistX.Text = "500"
                       ' Clone x is scaled by 2 and shifted by 500: (100,100,10) becomes
                       ' (700,100,10). 4 original points plus 4 clone points plus 3 merged points
                       ' make 11.
                       frm.CloneSizeX.Text = "2"
                       RunGo(frm)
                       frm.Close()
                   End Sub)
        ' 4 points, their clone 500 to the right with twice the width, and the 3 merged points.
        Dim pts As List(Of Double()) = Points(Path.Combine(d, "out.vobj"))
        Assert.Equal(11, pts.Count)
        Assert.True(HasPoint(pts, 100, 100, 10), "original point missing")
        Assert.True(HasPoint(pts, 700, 100, 10), "clone point missing")
        Assert.True(HasPoint(pts, 50, 0, -50), "merged point missing")
    End Sub

    <Fact>
    Public Sub GoInFolderModeTransformsEveryObjectFileOfTheFolder()
        Dim sIn As String = NewDir()
        Dim sOut As String = NewDir()
        File.WriteAllText(Path.Combine(sIn, "a.vobj"), Quad)
        File.WriteAllText(Path.Combine(sIn, "b.vobj"), Tri)
        ' Has object content but a .txt extension, so it must be skipped.
        File.WriteAllText(Path.Combine(sIn, "notes.txt"), Quad)
        Dim sLog As String = Nothing
        OnUiThread(Sub()
                       Dim frm As VOBJTool.frmMain = OpenMain()
                       Neutral(frm)
                       frm.InUseFolder.Checked = True
                       frm.In1.Text = Win(sIn)
                       frm.Out.Text = Win(sOut)
                       frm.PosZ.Text = "5"
                       sLog = RunGo(frm)
                       frm.Close()
                   End Sub)
        ' Two files are processed; notes.txt is not counted.
        Assert.Contains("# Files Processed: 2!", sLog)
        Assert.True(HasPoint(Points(Path.Combine(sOut, "a.vobj")), 100, 100, 15))
        ' PosZ 5 adds 5 to z: (100,100,10) becomes (100,100,15) and (0,50,-50) becomes (0,50,-45).
        Assert.True(HasPoint(Points(Path.Combine(sOut, "b.vobj")), 0, 50, -45))
        Assert.False(File.Exists(Path.Combine(sOut, "notes.txt")))
    End Sub

    <Fact>
    Public Sub GoIsEnabledOnlyForValidInput()
        Dim d As String = NewDir()
        File.WriteAllText(Path.Combine(d, "quad.vobj"), Quad)
        OnUiThread(Sub()
                       Dim frm As VOBJTool.frmMain = OpenMain()
                       Neutral(frm)
                       Dim go As Button = Btn(frm, "btnGo")
                       frm.InUseFile.Checked = True
                       frm.In1.Text = Win(Path.Combine(d, "quad.vobj"))
                       frm.Out.Text = Win(Path.Combine(d, "out.vobj"))
                       Assert.True(go.Enabled)
                       ' A rotation outside 0-359.
                       frm.RotateZ.Text = "400"
                       ' Go is rechecked on each change to a field, so it turns off and on without
                       ' any other action.
                       Assert.False(go.Enabled)
                       frm.RotateZ.Text = "0"
                       Assert.True(go.Enabled)
                       ' A bar where a sign may stand.
                       frm.PosX.Text = "|5"
                       Assert.False(go.Enabled)
                       frm.PosX.Text = "-5"
                       Assert.True(go.Enabled)
                       frm.DistX.Text = "|5"
                       Assert.False(go.Enabled)
                       frm.DistX.Text = "0"
                       ' A missing input file.
                       frm.In1.Text = Win(Path.Combine(d, "missing.vobj"))
                       Assert.False(go.Enabled)
                       frm.In1.Text = Win(Path.Combine(d, "quad.vobj"))
                       ' In file mode the output must not be a folder; in folder mode it must be one.
                       frm.Out.Text = Win(d)
                       Assert.False(go.Enabled)
                       ' A root folder, as met while typing or deleting a path, has no parent.
                       frm.Out.Text = "\"
                       Assert.False(go.Enabled)
                       frm.InUseFolder.Checked = True
                       frm.In1.Text = Win(d)
                       ' In folder mode the folder d is a valid input and output.
                       Assert.True(go.Enabled)
                       frm.Close()
                   End Sub)
    End Sub

    Private Shared Sub RunCommandLine(ByVal sArgs As String, Optional ByVal sLang As String = Nothing)
        Dim psi As New ProcessStartInfo("mono")
        ' Runs the program as its own mono process with the arguments appended after the quoted
        ' exe path.
        psi.Arguments = """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VOBJTool.exe") & """ " & sArgs
        psi.UseShellExecute = False
        ' MONO_IOMAP=all maps the backslash paths; LANG, when given, sets the culture for that
        ' run.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        If sLang IsNot Nothing Then psi.EnvironmentVariables("LANG") = sLang
        Using p As Process = Process.Start(psi)
            ' Waits up to 60 s. The exit code is not checked; the assertions read the output
            ' files.
            Assert.True(p.WaitForExit(60000), "the command-line run did not end")
        End Using
    End Sub

    <Fact>
    Public Sub CommandLineRunsTheSameTransformWithoutTheWindow()
        Dim d As String = NewDir()
        File.WriteAllText(Path.Combine(d, "quad.vobj"), Quad)
        RunCommandLine("""/in1:" & Win(Path.Combine(d, "quad.vobj")) & """ ""/out:" & Win(Path.Combine(d, "out.vobj")) & """ /rotx:180 /resx:2 /distx:500")
        Dim pts As List(Of Double()) = Points(Path.Combine(d, "out.vobj"))
        ' 4 points plus their clone. (100,100,10) becomes (200,-100,-10) and its clone sits 500
        ' further along x at (700,-100,-10).
        Assert.Equal(8, pts.Count)
        Assert.True(HasPoint(pts, 200, -100, -10), "no point (200,-100,-10)")
        Assert.True(HasPoint(pts, 700, -100, -10), "no clone point (700,-100,-10)")
        ' a converter with a file per object, a stray last argument, under a decimal-comma culture
        File.WriteAllText(Path.Combine(d, "two.obj"), "o a" & vbLf & "v 0.5 0 0" & vbLf & "v 100 0 0" & vbLf & "v 0 100 0" & vbLf & "f 1 2 3" & vbLf &
                          "o b" & vbLf & "v 0 0 50" & vbLf & "v 100 0 50" & vbLf & "v 0 100 50" & vbLf & "f 4 5 6" & vbLf)
        ' With /splitout:1 each "o" object goes to its own file, named after the output plus "-"
        ' and the object name: two-a.vobj and two-b.vobj.
        RunCommandLine("/converter:OBJ2VOBJ ""/in1:" & Win(Path.Combine(d, "two.obj")) & """ ""/out:" & Win(Path.Combine(d, "two.vobj")) & """ /splitout:1 x", "de_DE.UTF-8")
        ' "0.5" must still read as 0.5 under the German decimal-comma culture.
        Assert.True(HasPoint(Points(Path.Combine(d, "two-a.vobj")), 0.5, 0, 0), "no point (0.5,0,0) in two-a.vobj")
        Assert.Equal(3, Points(Path.Combine(d, "two-b.vobj")).Count)
    End Sub
End Class
