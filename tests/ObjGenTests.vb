Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Object generator: each object is picked and filled in on frmObjGen as a user does, generated
''' the way Go and Preview do it (PrepareObjGenClass, then ClsObjGen.GenerateObject) and the
''' written file is read back with ClsVOBJ.
''' </summary>
Public Class ObjGenTests

    ''' <summary>
    ''' Inputs are Inp1..Inp9 in the "|" layout of the object definitions (blank = as the form
    ''' shows it); offsets are "X|Y|Z".
    ''' </summary>
    Private Shared Function Generate(ByVal sKey As String, ByVal iSchema As Integer, ByVal sInputs As String, Optional ByVal sOff As String = "0|0|0") As ClsVOBJ
        Dim sFile As String = Path.GetTempFileName() & ".vobj"
        Dim f As frmObjGen = OpenOn(sKey)
        Try
            Assert.Equal(LCase(sKey), ProgSettings.sSelObj)
            Dim aInp() As String = Split(sInputs, "|")
            For i As Integer = 0 To aInp.Length - 1
                If aInp(i) <> "" Then f.grpFields.Controls("Inp" & i + 1).Text = aInp(i)
            Next
            Dim aOff() As String = Split(sOff, "|")
            f.OffX.Text = aOff(0) : f.OffY.Text = aOff(1) : f.OffZ.Text = aOff(2)
            If iSchema > 0 Then CType(f.grpColorSchema.Controls("ColorSchema" & iSchema), RadioButton).Checked = True
            GetType(frmObjGen).GetMethod("PrepareObjGenClass", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {sFile, "Test", True})
            oObjGenCls.GenerateObject()
            Dim v As New ClsVOBJ
            v.LoadObjectFromFile(sFile)
            Return v
        Finally
            f.Dispose()
            File.Delete(sFile)
        End Try
    End Function

    'the generator window, shown with the object picked in its list
    Private Shared Function OpenOn(ByVal sKey As String) As frmObjGen
        If ProgSettings.aObjGrid Is Nothing Then
            ProgSettings.GetSettings()
            ProgSettings.SettingsStringsToArrays()
        End If
        Dim f As New frmObjGen
        f.Show()
        For Each r As DataGridViewRow In f.SelObj.Rows
            If CStr(r.Cells(0).Value) = LCase(sKey) Then f.SelObj.CurrentCell = r.Cells(1)
        Next
        Return f
    End Function

    ''' <summary>
    ''' Counts follow from the inputs; the header states them; every polygon uses existing points
    ''' and colours; and the offsets move every point by the same amount.
    ''' </summary>
    <Theory>
    <InlineData("sphere", 1, "||10|20|||200||", 202, 200, 5)>
    <InlineData("sphere", 2, "||5|6|||100||", 26, 30, 2)>
    <InlineData("torus", 1, "||8|8|2|2|2|0|2", 576, 256, 9)>
    <InlineData("torus", 3, "||4|3|1|2|2|1|2", 72, 24, 12)>
    <InlineData("torus2N", 1, "||40|12|||1|0.4|", 480, 480, 40)>
    <InlineData("torus2N", 3, "||8|6|||1|0.4|", 48, 48, 4)>
    <InlineData("torus2L", 2, "||40|12|8||1|0.4|0.5", 480, 480, 12)>
    <InlineData("torus2S", 4, "||40|12|8||1|0.4|0.2", 480, 480, 1)>
    <InlineData("cube", 0, "100||1||||||", 8, 6, 6)>
    <InlineData("cube", 0, "50||3||||||", 56, 54, 2)>
    <InlineData("pyramid", 0, "100|200|||||||", 5, 5, 5)>
    <InlineData("cylinder", 1, "|400|20||||200||", 42, 60, 2)>
    <InlineData("cylinder", 3, "|100|5||||50||", 12, 15, 3)>
    <InlineData("cylinder", 4, "|100|8||||50||", 18, 24, 5)>
    <InlineData("cone", 0, "|200|16||||200||", 18, 32, 3)>
    <InlineData("gem", 0, "200|200|||||||", 6, 8, 2)>
    <InlineData("star", 0, "100|200|||||||", 14, 24, 2)>
    <InlineData("grid", 0, "100||10|5|||||", 66, 50, 2)>
    <InlineData("cog", 0, "100||12|10|||1.2|0.7|400", 96, 72, 6)>
    <InlineData("para", 0, "600||1||||||", 12, 12, 3)>
    <InlineData("para", 0, "600||2||||||", 24, 30, 4)>
    <InlineData("para", 0, "600||3||||||", 14, 12, 4)>
    <InlineData("para", 0, "600||4||||||", 18, 20, 4)>
    Public Sub GeneratesEachObjectFromTheForm(ByVal sKey As String, ByVal iSchema As Integer, ByVal sInputs As String, ByVal iPoints As Integer, ByVal iPolys As Integer, ByVal iColors As Integer)
        Dim v As ClsVOBJ = Generate(sKey, iSchema, sInputs)
        Assert.Equal("Vector", v.FX)
        Assert.Equal(New Integer() {iPoints, iPolys, iColors}, New Integer() {v.PointCount, v.PolyCount, v.ColorCount})
        Assert.Equal(New String() {CStr(iPoints), CStr(iPolys), CStr(iColors)}, New String() {v.Points, v.Surfaces, v.Colors})
        For i As Integer = 0 To v.PolyCount - 1
            Dim p As Structures.Polygon = v.PolygonIndex(i)
            For Each iP As Integer In New Integer() {p.P1, p.P2, p.P3, p.P4}
                Assert.InRange(iP, 0, v.PointCount - 1)
            Next
            Assert.InRange(p.Color, 1, v.ColorCount)
        Next

        Dim vOff As ClsVOBJ = Generate(sKey, iSchema, sInputs, "10|-20|30")
        Dim d0 As Structures.Vertex = vOff.PointIndex(0), p0 As Structures.Vertex = v.PointIndex(0)
        Dim dX As Double = d0.X - p0.X, dY As Double = d0.Y - p0.Y, dZ As Double = d0.Z - p0.Z
        Assert.Equal(New Double() {10, 20, 30}, New Double() {Math.Abs(dX), Math.Abs(dY), Math.Abs(dZ)})
        For i As Integer = 0 To v.PointCount - 1
            Dim a As Structures.Vertex = v.PointIndex(i), b As Structures.Vertex = vOff.PointIndex(i)
            Assert.True(Math.Abs(b.X - a.X - dX) < 0.02 And Math.Abs(b.Y - a.Y - dY) < 0.02 And Math.Abs(b.Z - a.Z - dZ) < 0.02, "point " & i & " is not moved like point 0")
        Next
    End Sub

    <Fact>
    Public Sub WrongFieldDisablesGoAndPreview()
        Dim f As frmObjGen = OpenOn("sphere")
        Try
            ' the output field takes a path written with backslashes
            f.Out.Text = (Path.GetTempPath() & "sphere.vobj").Replace("/", "\")
            f.grpFields.Controls("Inp3").Text = "10"
            Assert.True(f.Controls("btnPreview").Enabled)
            f.grpFields.Controls("Inp3").Text = ""
            Assert.False(f.Controls("btnGo").Enabled)
            Assert.False(f.Controls("btnPreview").Enabled)
            ' the next object's page, with a usable stored output, is checked afresh when it is built
            For i As Integer = 0 To 13
                If Split(ProgSettings.aObjGrid(i), "|")(0).Trim().ToLower() = "cube" Then
                    Dim a() As String = Split(ProgSettings.aSysObjCustom(i), "|")
                    a(16) = f.Out.Text
                    ProgSettings.aSysObjCustom(i) = Join(a, "|")
                End If
            Next
            For Each r As DataGridViewRow In f.SelObj.Rows
                If CStr(r.Cells(0).Value) = "cube" Then f.SelObj.CurrentCell = r.Cells(1)
            Next
            Assert.True(f.Controls("btnGo").Enabled)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ChosenColourSchemaStaysWhenTheFormIsResized()
        Dim f As frmObjGen = OpenOn("sphere")
        Try
            f.ColorSchema3.Checked = True
            f.Width += 20
            Assert.Equal(3, f.iColorSchema)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The cog's taper moves the outer corners of each tooth towards its middle.
    ''' </summary>
    <Fact>
    Public Sub CogTaperNarrowsTheTeeth()
        Dim vFlat As ClsVOBJ = Generate("cog", 0, "100||12|0|||1.2|0.7|400")
        Dim vTaper As ClsVOBJ = Generate("cog", 0, "100||12|10|||1.2|0.7|400")
        Dim a As Structures.Vertex = vFlat.PointIndex(1), b As Structures.Vertex = vTaper.PointIndex(1)
        Assert.True(Math.Atan2(b.Y, b.X) > Math.Atan2(a.Y, a.X) + 0.01)
    End Sub
End Class
