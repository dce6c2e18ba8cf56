Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

' Viewer launch (J14) and update check (J18). The update check only ever talks to 127.0.0.1.
Public Class ViewerUpdateTests

    ' Answers one HTTP request on 127.0.0.1 with sBody and returns the URL to ask
    Private Shared Function ServeOnce(ByVal sBody As String) As String
        ' Port 0 lets the system pick a free loopback port, which is read back from LocalEndpoint
        ' once Start has bound it.
        Dim oListener As New TcpListener(IPAddress.Loopback, 0)
        oListener.Start()
        Dim t As New Thread(Sub()
                                ' The thread accepts exactly one client, so each URL returned here
                                ' answers a single request only.
                                Using oClient As TcpClient = oListener.AcceptTcpClient(), oStream As NetworkStream = oClient.GetStream()
                                    Dim aRequest(4095) As Byte
                                    ' The request is read once into a 4096-byte buffer and
                                    ' otherwise ignored; the reply is the same whatever was asked.
                                    oStream.Read(aRequest, 0, aRequest.Length)
                                    Dim aBody() As Byte = Text.Encoding.ASCII.GetBytes(sBody)
                                    ' Content-Length is the ASCII byte count of the body, and
                                    ' Connection: close tells the client the body ends when the
                                    ' socket closes.
                                    Dim aHead() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & aBody.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                                    oStream.Write(aHead, 0, aHead.Length)
                                    oStream.Write(aBody, 0, aBody.Length)
                                End Using
                                ' Stopping the listener after the one client frees the port.
                                oListener.Stop()
                            End Sub)
        ' A background thread cannot keep the test process alive if no client ever connects.
        t.IsBackground = True
        t.Start()
        Return "http://127.0.0.1:" & CType(oListener.LocalEndpoint, IPEndPoint).Port & "/VOBJTOOLW32VER.HTML"
    End Function

    <Fact>
    Public Sub CheckForProgramUpdatesAnswersNewerSameMalformedAndNoServer()
        'The version the program itself reports: Application.ProductVersion of VOBJTool.exe
        ProgSettings.VersionNumber = GetType(Interfaces).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion.Trim

        ProgSettings.UpdateCheckURL = ServeOnce("99.0.0.0" & vbCrLf & "New build" & vbCrLf & "http://127.0.0.1/VOBJTool.exe" & vbCrLf)
        Assert.Equal(1, CheckForProgramUpdates())

        ' Serving exactly the reported version must give 0, not 1.
        ProgSettings.UpdateCheckURL = ServeOnce(ProgSettings.VersionNumber & vbCrLf & "Same build" & vbCrLf & "http://127.0.0.1/VOBJTool.exe" & vbCrLf)
        Assert.Equal(0, CheckForProgramUpdates())

        ' A body whose first line is not a version must give -1.
        ProgSettings.UpdateCheckURL = ServeOnce("<html>not a version file</html>")
        Assert.Equal(-1, CheckForProgramUpdates())

        'Parts are compared one by one, so 1.3 is newer than 1.2.10
        ProgSettings.VersionNumber = "1.2.10"
        ' 1 equals 1, then 3 is greater than 2, so the answer is decided before 10 is compared.
        ProgSettings.UpdateCheckURL = ServeOnce("1.3" & vbCrLf & "New build" & vbCrLf & "http://127.0.0.1/VOBJTool.exe" & vbCrLf)
        Assert.Equal(1, CheckForProgramUpdates())

        'No server: a port that was free a moment ago
        Dim oListener As New TcpListener(IPAddress.Loopback, 0)
        ' Binding and then stopping leaves a port with no listener, so the connection is refused
        ' rather than answered.
        oListener.Start()
        ProgSettings.UpdateCheckURL = "http://127.0.0.1:" & CType(oListener.LocalEndpoint, IPEndPoint).Port & "/VOBJTOOLW32VER.HTML"
        oListener.Stop()
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        Assert.Equal(-1, CheckForProgramUpdates())
        ' The check must fail fast with no server, within 5 seconds.
        Assert.True(oWatch.ElapsedMilliseconds < 5000, "update check took " & oWatch.ElapsedMilliseconds & " ms")
    End Sub

    <Fact>
    Public Sub LaunchVOBJViewerStartsEmbeddedViewerWithFile()
        ' A random temp name keeps runs from finding each other's viewer.
        Dim sMesh As String = Path.Combine(Path.GetTempPath, Path.GetRandomFileName & ".vobj")
        File.WriteAllText(sMesh, "FX=Vector" & vbCrLf & "Name=quad" & vbCrLf & "Data 0,0,0" & vbCrLf)

        LaunchVOBJViewer(sMesh)

        'Find the started viewer by its command line: mono, the temp exe, the mesh file, "f"
        Dim aArgs() As String = Nothing
        Dim sName As String = ""
        For Each p As Process In Process.GetProcesses()
            Dim sCmdLine As String = ""
            Try
                ' On Linux, /proc/<pid>/cmdline holds the arguments separated by NUL characters;
                ' an IOException leaves the line empty so that process is skipped.
                sCmdLine = File.ReadAllText("/proc/" & p.Id & "/cmdline")
            Catch ex As IOException
            End Try
            If sCmdLine.Contains(sMesh) Then
                ' Trimming the trailing NUL makes the last three elements the exe, the mesh path
                ' and "f".
                aArgs = sCmdLine.TrimEnd(Chr(0)).Split(Chr(0))
                ' The assembly name is read before the kill, while the temp exe still exists.
                sName = AssemblyName.GetAssemblyName(aArgs(aArgs.Length - 3)).Name
                ' Killing the viewer ends it, which the later wait relies on for the temp exe to
                ' be deleted.
                p.Kill()
                p.WaitForExit(5000)
            End If
        Next
        File.Delete(sMesh)

        Assert.NotNull(aArgs)
        Dim sExe As String = aArgs(aArgs.Length - 3)
        Assert.Equal({sMesh, "f"}, {aArgs(aArgs.Length - 2), aArgs(aArgs.Length - 1)})
        Assert.Equal("vobjvwr", sName)
        'the temp exe is deleted once the viewer has exited
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        ' Polls every 50 ms for up to 5 seconds before the final check.
        While File.Exists(sExe) And oWatch.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(50)
        End While
        Assert.False(File.Exists(sExe))
    End Sub

End Class
