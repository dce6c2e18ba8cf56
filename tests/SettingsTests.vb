Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Program settings (frmSettings): values changed in the form are stored in the registry, read
''' back as on the next start, and used by the next transform run. Registry values are reset to
''' the table defaults afterwards.
''' </summary>
Public Class SettingsTests

    ''' <summary>
    ''' A new default instance of a form the program itself uses (frmMain, frmProcessing); one left
    ''' by an earlier test is disposed first, so the new one starts from the designer values.
    ''' </summary>
    Private Shared Function DefaultForm(ByVal sName As String) As Object
        Dim oForms As Object = GetType(frmMain).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        oForms.GetType().GetProperty(sName).GetValue(oForms).Dispose()
        Return oForms.GetType().GetProperty(sName).GetValue(oForms)
    End Function

    Private Shared Function Ctl(ByVal f As Form, ByVal sName As String) As Object
        Return f.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>Fresh table from the registry, as the program's start does.</summary>
    Private Shared Sub Restart()
        ProgSettings.NumProgSettings = 0
        ProgSettings.ReadOptimizationSettings()
    End Sub

    Private Shared Sub ResetRegistry()
        ProgSettings.NumProgSettings = 0
        ProgSettings.CreateDefaultProgramSettings()
        ProgSettings.SaveOptimizationSettings()
        ProgSettings.iprecision = -1
        ProgSettings.iOutExists = 0
    End Sub

    <Fact>
    Public Sub OkSavesSettingsAndTheNextRunUsesThem()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "settingstest" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Dim sIn As String = Path.Combine(sDir, "in.vobj")
        Dim sOut As String = Path.Combine(sDir, "out.vobj")
        File.WriteAllText(sIn, "FX=Vector" & vbCrLf & "Name=quad" & vbCrLf & "Colors=2" & vbCrLf & "Points=4" & vbCrLf & "Surfaces=1" & vbCrLf & _
            "Color 1,200,200,250" & vbCrLf & "Color 2,10,20,30" & vbCrLf & _
            "Data 0.123,0,0" & vbCrLf & "Data 100,0,0" & vbCrLf & "Data 100,100,0" & vbCrLf & "Data 0,100,0" & vbCrLf & _
            "Poly 0,1,2,3,1,255,10" & vbCrLf)
        Try
            ResetRegistry()
            Restart()
            Dim f As New frmSettings
            f.Show()
            Ctl(f, "optcolorsOff").Checked = True
            Ctl(f, "iprecision").SelectedIndex = 2
            Ctl(f, "ioutexists").SelectedIndex = 1
            Ctl(f, "btnOK").PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal(1, ProgSettings.iprecision)
            Assert.Equal(1, ProgSettings.iOutExists)

            ' next start: the table and the MainTool keys come back from the registry
            Restart()
            Assert.Equal("0", ProgSettings.GetProgramSetting("optcolors"))
            Assert.Equal("1", ProgSettings.GetProgramSetting("optremdata"))
            Assert.Equal("1", GetSetting("VOBJTool", "MainTool", "iprecision", "-1"))
            Assert.Equal("1", GetSetting("VOBJTool", "MainTool", "ioutexists", "0"))
            f = New frmSettings
            f.Show()
            Assert.True(Ctl(f, "optcolorsOff").Checked)
            Assert.True(Ctl(f, "optremdataOn").Checked)
            Assert.Equal(2, Ctl(f, "iprecision").SelectedIndex)
            Assert.Equal(1, Ctl(f, "ioutexists").SelectedIndex)
            f.Close()

            ' the next main run: rounded to one decimal, unused colour 2 kept
            Dim fm As frmMain = DefaultForm("frmMain")
            fm.In1.Text = sIn
            fm.Out.Text = sOut
            Interfaces.sTask = "main"
            Dim fp As frmProcessing = DefaultForm("frmProcessing")
            fp.Show()
            fp.frmActivated()
            fp.Close()
            Dim sResult As String = File.ReadAllText(sOut)
            Assert.Contains("Data 0.1,0,0", sResult)
            Assert.Contains("Color 2,10,20,30", sResult)
        Finally
            ResetRegistry()
            Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub BackLeavesSettingsUnchanged()
        Try
            ResetRegistry()
            Restart()
            Dim f As New frmSettings
            f.Show()
            Ctl(f, "optcolorsOff").Checked = True
            Ctl(f, "iprecision").SelectedIndex = 3
            Ctl(f, "btnClose").PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal("1", ProgSettings.GetProgramSetting("optcolors"))
            Assert.Equal(-1, ProgSettings.iprecision)
            Restart()
            Assert.Equal("1", ProgSettings.GetProgramSetting("optcolors"))
            Assert.Equal("-1", ProgSettings.GetProgramSetting("iprecision"))
        Finally
            ResetRegistry()
        End Try
    End Sub
End Class
