Option Compare Text
Imports System.Linq
Imports System.Reflection
Imports VOBJTool

''' <summary>
''' The Tools window's eleven tools, run from the window's fields through frmProcessing (task
''' "tools": Converter.Convert with the reader's format name, or ClsVOBJ + VOBJ2Other.Generate),
''' then the reader rules they rest on. Inputs are the small hand-made files of tests/data/tools.
''' </summary>
Public Class ToolsTests

    ''' <summary>
    ''' Input files are read from data/tools three folders above the test binaries, and no run
    ''' writes output back into it: every run's output goes to a folder made by TempDir.
    ''' </summary>
    Private Shared ReadOnly DataDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data", "tools"))

    ''' <summary>
    ''' A new folder with a unique name on each call keeps one run's output apart from another's.
    ''' That matters for split and folder modes, where the tests check which files appeared.
    ''' </summary>
    Private Function TempDir() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "tools_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    ''' <summary>
    ''' The project's My.Forms collection is not public, so it is fetched by reflection. It is held
    ''' as Object so that its default-instance properties are reached late-bound.
    ''' </summary>
    Private Shared ReadOnly oForms As Object = GetType(frmTools).Assembly.GetType("My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)

    ''' <summary>
    ''' Runs a tool as its Go button does: the Tools window's default instance holds the input,
    ''' output and options (set by oSetup), then frmProcessing runs task "tools". Returns the log.
    ''' </summary>
    Private Function RunTool(ByVal sTool As String, ByVal sIn As String, ByVal sOut As String, Optional ByVal oSetup As Action(Of frmTools) = Nothing) As String
        Dim ft As frmTools = oForms.frmTools
        ft.InUseFile.Checked = True
        ft.In1.Text = sIn
        ft.Out.Text = sOut
        ' oSetup runs after the file mode and paths are set, so a test can switch to folder mode
        ' or add options on top of them.
        If oSetup IsNot Nothing Then oSetup(ft)
        ' frmProcessing reads these two shared values to pick what to run. They stay set after the
        ' call returns.
        ProgSettings.sSelTool = sTool
        Interfaces.sTask = "tools"
        Dim fp As frmProcessing = oForms.frmProcessing
        fp.Show()
        ' frmActivated is called directly, so the task has finished and its files are written when
        ' this line returns.
        fp.frmActivated()
        ' The log is read from the first WebBrowser control while the form is still open. Closing
        ' and disposing it comes only after.
        Dim sLog As String = fp.Controls.OfType(Of WebBrowser)().First().Text
        fp.Close()
        fp.Dispose()
        ft.Dispose()
        Return sLog
    End Function

    'the lines of a written file that start with the keyword, comments kept
    Private Function Lines(ByVal sFile As String, ByVal sKey As String) As String()
        ' The space after the keyword keeps a key such as "v" from matching other words that begin
        ' with the same letter. Only that prefix is cut off, so any trailing comment stays in the
        ' returned text.
        Return File.ReadAllLines(sFile).Where(Function(s) s.StartsWith(sKey & " ")).Select(Function(s) s.Substring(sKey.Length + 1)).ToArray()
    End Function

    'the points and faces of a written VOBJ as "x,y,z" and "p1,p2,p3,p4 r,g,b alpha"
    Private Function Points(ByVal sFile As String) As String()
        ' Everything from the first ";" on is dropped, so comments are cut off. The coordinates
        ' are then compared as text, which means the number format written by the tool matters.
        Return Lines(sFile, "Data").Select(Function(s) s.Split(";"c)(0).Trim()).ToArray()
    End Function

    Private Function Faces(ByVal sFile As String) As String()
        ' Each Color line maps its number to "r,g,b" with the spaces removed; for example, "Color
        ' 1,255,0,0" gives dCol("1") = "255,0,0".
        Dim dCol As New Dictionary(Of String, String)
        For Each s As String In Lines(sFile, "Color")
            Dim a() As String = s.Split(";"c)(0).Replace(" ", "").Split(","c)
            dCol(a(0)) = a(1) & "," & a(2) & "," & a(3)
        Next
        ' The colour number in the fifth field is swapped for its RGB, and fields after the alpha
        ' are dropped; for example, "Poly 0,1,2,3,1,255,10" becomes "0,1,2,3 255,0,0 255". A
        ' colour number with no Color line throws.
        Return Lines(sFile, "Poly").Select(Function(s)
                                                Dim a() As String = s.Split(";"c)(0).Trim().Split(","c)
                                                Return String.Join(",", a, 0, 4) & " " & dCol(a(4)) & " " & a(5)
                                            End Function).ToArray()
    End Function

    'a copy of a data file, or a new file of the given text, in a fresh folder
    Private Function Input(ByVal sName As String, Optional ByVal sText As String = Nothing) As String
        Dim sFile As String = Path.Combine(TempDir(), sName)
        ' Either way the file sits alone in a new folder, so any companion file a reader needs (an
        ' .mtl, the rectangles file) must be copied beside it by the test.
        If sText Is Nothing Then File.Copy(Path.Combine(DataDir, sName), sFile) Else File.WriteAllText(sFile, sText)
        Return sFile
    End Function

    Private Function OutFor(ByVal sIn As String) As String
        ' The output goes next to the input with the same name, and split mode writes
        ' "name-object.vobj" files into that same folder.
        Return Path.ChangeExtension(sIn, ".vobj")
    End Function

    <Fact>
    Public Sub Obj2VobjTakesPointsFacesAndMaterialColour()
        Dim sIn As String = Input("quad.obj")
        ' The material file is copied into the input's folder, where the OBJ reader looks for it.
        File.Copy(Path.Combine(DataDir, "quad.mtl"), Path.Combine(Path.GetDirectoryName(sIn), "quad.mtl"))
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0"}, Points(OutFor(sIn)))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Rwx2VobjTakesPointsFacesAndColour()
        Dim sIn As String = Input("quad.rwx")
        RunTool("RWX2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0"}, Points(OutFor(sIn)))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Wrl2VobjTakesPointsFacesAndColour()
        Dim sIn As String = Input("quad.wrl")
        RunTool("WRL2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0"}, Points(OutFor(sIn)))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Plg2VobjTakesBothObjectsWithSurfaceColours()
        Dim sIn As String = Input("two.plg")
        RunTool("PLG2VOBJ", sIn, OutFor(sIn))
        ' The second object's points follow the first object's four, so its face refers to indices
        ' 4 to 6.
        Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0", "0,0,50", "100,0,50", "0,100,50"}, Points(OutFor(sIn)))
        ' 0x1FF is hue 1 (red) at brightness 255, decimal 255 is grey (hue 0) at 255
        Assert.Equal({"0,1,2,3 255,0,0 255", "4,5,6,4 255,255,255 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Gvo2VobjTakesPointsAndTriangle()
        Dim sIn As String = Input("tri.gvo")
        RunTool("GVO2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "0,100,0"}, Points(OutFor(sIn)))
        ' A triangle fills the fourth index slot by repeating its first point, giving "0,1,2,0".
        Assert.Equal({"0,1,2,0 200,200,240 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Asc2VobjTakesPointsAndFace()
        Dim sIn As String = Input("tri.asc")
        RunTool("ASC2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "0,100,0"}, Points(OutFor(sIn)))
        Assert.Equal({"0,1,2,0 200,200,240 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Raw2VobjTakesPointsOnceAndAlternatesColours()
        Dim sIn As String = Input("tri.raw")
        RunTool("RAW2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "100,0,0", "0,100,0", "100,100,0"}, Points(OutFor(sIn)))
        ' Points shared by the two faces appear once, and the two faces get different colours one
        ' after the other.
        Assert.Equal({"0,1,2,0 200,200,240 255", "0,1,3,2 180,190,220 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Txt2VobjMakesNineQuadsOfTheRectanglesFile()
        Dim sIn As String = Input("patch_nodes.txt")
        File.Copy(Path.Combine(DataDir, "patch_rectangles.txt"), Path.Combine(Path.GetDirectoryName(sIn), "patch_rectangles.txt"))
        ' Only the nodes file is passed to the tool, and the rectangles file is picked up from the
        ' same folder.
        RunTool("TXT2VOBJ", sIn, OutFor(sIn))
        Dim aPts() As String = Points(OutFor(sIn))
        Assert.Equal(16, aPts.Length)
        Assert.Equal("300,300,0", aPts(15))
        Dim aFaces() As String = Faces(OutFor(sIn))
        Assert.Equal(9, aFaces.Length)
        Assert.Equal("12,13,9,8 200,200,240 255", aFaces(0))
    End Sub

    <Fact>
    Public Sub Off2VobjTakesPointsFaceAndFaceColour()
        Dim sIn As String = Input("quad.off")
        RunTool("OFF2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,0,0", "500,0,0", "500,500,0", "0,500,0"}, Points(OutFor(sIn)))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(OutFor(sIn)))
        ' a face colour of four fractions: red, green, blue, alpha
        sIn = Input("rgba.off", File.ReadAllText(sIn).Replace("3 1.0 0.0 0.0", "3 1.0 0.0 0.0 0.5"))
        ' Input makes a new folder, so this run's output is not the file written by the first run.
        ' The expected alpha still stays 255.
        RunTool("OFF2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Vobj2RwxWritesVerticesQuadsAndColour()
        Dim sOut As String = Path.Combine(TempDir(), "quad.rwx")
        RunTool("VOBJ2RWX", Path.Combine(DataDir, "quad.vobj"), sOut)
        ' RWX indices start at 1, so VOBJ points 0 to 3 are written as "Quad 1 2 3 4", and red
        ' 255,0,0 becomes the fractions "1 0 0".
        Assert.Equal({"0 0 0", "100 0 0", "100 100 0", "0 100 0"}, Lines(sOut, "Vertex"))
        Assert.Equal({"1 2 3 4"}, Lines(sOut, "Quad"))
        Assert.Equal({"1 0 0"}, Lines(sOut, "Color"))
    End Sub

    <Fact>
    Public Sub Vobj2ObjWritesObjAndMtl()
        Dim sDir As String = TempDir()
        Dim sOut As String = Path.Combine(sDir, "quad.obj")
        RunTool("VOBJ2OBJ", Path.Combine(DataDir, "quad.vobj"), sOut)
        Assert.Equal({"0 0 0", "100 0 0", "100 100 0", "0 100 0"}, Lines(sOut, "v"))
        Assert.Equal({"1 2 3 4"}, Lines(sOut, "f"))
        ' The .mtl file is written beside the .obj, and mtllib names it without a folder.
        Assert.Equal({"quad.mtl"}, Lines(sOut, "mtllib"))
        Assert.Equal({"1 0 0"}, Lines(Path.Combine(sDir, "quad.mtl"), "Kd"))
        ' six faces of three alphas: one group per material, the alpha as dissolve
        Dim sIn As String = Input("six.vobj", "FX=Vector" & vbLf & "Name=six" & vbLf & "Color 1,255,0,0" & vbLf &
                                  String.Concat(Enumerable.Range(0, 8).Select(Function(i) "Data " & i * 10 & "," & (i Mod 2) * 10 & ",0" & vbLf)) &
                                  String.Concat({255, 255, 255, 128, 64, 128}.Select(Function(a, i) "Poly " & i & "," & i + 1 & "," & i + 2 & "," & i & ",1," & a & ",10" & vbLf)))
        ' The six faces carry the alphas 255, 255, 255, 128, 64 and 128. That gives three
        ' materials in the order first met, and dissolve is alpha/255 rounded: 128 gives 0.5 and
        ' 64 gives 0.25. Only three usemtl lines appear, although the sixth face goes back to
        ' alpha 128, so faces are grouped by material rather than written in file order.
        RunTool("VOBJ2OBJ", sIn, Path.ChangeExtension(sIn, ".obj"))
        Assert.Equal({"mat0", "mat1", "mat2"}, Lines(Path.ChangeExtension(sIn, ".obj"), "usemtl"))
        Assert.Equal({"1", "0.5", "0.25"}, Lines(Path.ChangeExtension(sIn, ".mtl"), "d"))
        ' an object of points alone
        sIn = Input("pts.vobj", "FX=Vector" & vbLf & "Name=pts" & vbLf & "Color 1,255,0,0" & vbLf & "Data 0,0,0" & vbLf & "Data 10,0,0" & vbLf)
        ' An object with no Poly lines still has its points written as v lines.
        RunTool("VOBJ2OBJ", sIn, Path.ChangeExtension(sIn, ".obj"))
        Assert.Equal({"0 0 0", "10 0 0"}, Lines(Path.ChangeExtension(sIn, ".obj"), "v"))
    End Sub

    <Fact>
    Public Sub CommentsAreKeptOnlyWithInclCmt()
        Dim sText As String = "# corner" & vbLf & "v 0 0 0" & vbLf & "v 100 0 0 # right" & vbLf & "v 0 100 0" & vbLf & "# face" & vbLf & "f 1 2 3" & vbLf
        Dim sIn As String = Input("cmt.obj", sText)
        ' With comments on, the inline "# right" stays on the second Data line, and the standalone
        ' "# face" goes with the Poly that follows it.
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.InclCmtOn.Checked = True)
        Assert.Contains("right", Lines(OutFor(sIn), "Data")(1))
        Assert.Contains("face", Lines(OutFor(sIn), "Poly")(0))
        sIn = Input("cmt.obj", sText)
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.InclCmtOff.Checked = True)
        ' Comments are written after ";", so no ";" at all means no comment was kept.
        Assert.DoesNotContain(";", File.ReadAllText(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub SplitWritesOneFilePerObjectWithItsOwnIndices()
        Dim sIn As String = Input("two.plg")
        Dim sDir As String = Path.GetDirectoryName(sIn)
        ' With split on, no combined file is written. Each object's file renumbers its points from
        ' 0, so the triangle's points 4, 5 and 6 become 0, 1 and 2.
        RunTool("PLG2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.SplitOn.Checked = True)
        Assert.False(File.Exists(OutFor(sIn)))
        Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0"}, Points(Path.Combine(sDir, "two-quad.vobj")))
        Assert.Equal({"0,1,2,3 255,0,0 255"}, Faces(Path.Combine(sDir, "two-quad.vobj")))
        Assert.Equal({"0,0,50", "100,0,50", "0,100,50"}, Points(Path.Combine(sDir, "two-tri.vobj")))
        Assert.Equal({"0,1,2,0 255,255,255 255"}, Faces(Path.Combine(sDir, "two-tri.vobj")))
    End Sub

    <Fact>
    Public Sub SplitWithAColourPerObjectGivesEachFileOnlyItsOwnColour()
        Dim sIn As String = Input("two.obj", "o a" & vbLf & "v 0 0 0" & vbLf & "v 10 0 0" & vbLf & "v 10 10 0" & vbLf & "f 1 2 3" & vbLf &
                                  "o b" & vbLf & "v 0 0 5" & vbLf & "v 10 0 5" & vbLf & "v 10 10 5" & vbLf & "f 4 5 6" & vbLf)
        ' Neither object has a material. AddCol gives each one its own colour, and each split file
        ' holds only the colour it uses.
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn), Sub(ft)
                                                  ft.SplitOn.Checked = True
                                                  ft.AddColOn.Checked = True
                                              End Sub)
        Dim aA() As String = Lines(Path.Combine(Path.GetDirectoryName(sIn), "two-a.vobj"), "Color")
        Dim aB() As String = Lines(Path.Combine(Path.GetDirectoryName(sIn), "two-b.vobj"), "Color")
        Assert.Single(aA)
        Assert.Single(aB)
        Assert.NotEqual(aA(0), aB(0))
    End Sub

    <Fact>
    Public Sub ObjMaterialsGiveFaceColourAndAlpha()
        ' The mtllib line says "Mat.mtl", while the file is written as "mat.mtl".
        Dim sIn As String = Input("mat.obj", "mtllib Mat.mtl" & vbLf & "v 0 0 0" & vbLf & "v 100 0 0" & vbLf & "v 100 100 0" & vbLf & "v 0 100 0" & vbLf &
                                  "usemtl red" & vbLf & "f 1 2 3" & vbLf & "usemtl blue" & vbLf & "f 1 3 4" & vbLf & "usemtl none" & vbLf & "f 2 3 4" & vbLf)
        File.WriteAllText(Path.Combine(Path.GetDirectoryName(sIn), "mat.mtl"), "newmtl red" & vbLf & "Kd 1 0 0" & vbLf & "d 1" & vbLf & "newmtl blue" & vbLf & "Kd 0 0 1" & vbLf & "d 0.5" & vbLf)
        ' Kd 1 0 0 with d 1 gives 255,0,0 alpha 255, and d 0.5 gives alpha 128, from 127.5 rounded
        ' up.
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn))
        ' an unknown material keeps the colour before it
        Assert.Equal({"0,1,2,0 255,0,0 255", "0,2,3,0 0,0,255 128", "1,2,3,1 0,0,255 128"}, Faces(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub FacesOverFourPointsAreTriangulated()
        ' This is one five-point face with colour 0x1FF (pure red, as in two.plg). It should split
        ' into three triangles, each with its first point repeated, three distinct corners, all
        ' five points used between them and the red colour kept.
        Dim sIn As String = Input("pent.plg", "pent 5 1" & vbLf & "0 0 0" & vbLf & "100 0 0" & vbLf & "130 90 0" & vbLf & "50 150 0" & vbLf & "-30 90 0" & vbLf & "0x1FF 5 0 1 2 3 4" & vbLf)
        RunTool("PLG2VOBJ", sIn, OutFor(sIn))
        Dim aFaces() As String = Faces(OutFor(sIn))
        Assert.Equal(3, aFaces.Length)
        For Each sFace As String In aFaces
            Dim a() As String = sFace.Split(" "c)(0).Split(","c)
            Assert.Equal(a(0), a(3))
            Assert.Equal(3, a.Take(3).Distinct().Count())
            Assert.True(a.All(Function(p) CInt(p) >= 0 And CInt(p) <= 4))
            Assert.EndsWith("255,0,0 255", sFace)
        Next
        Assert.Equal(5, aFaces.SelectMany(Function(f) f.Split(" "c)(0).Split(","c)).Distinct().Count())
    End Sub

    <Fact>
    Public Sub ToolsWindowScaleFactorAndCenterReachTheOutput()
        Dim sIn As String = Input("quad.rwx")
        ' The quad spans 0 to 100. Centring moves it to -50..50 and the 0.5 scale then gives
        ' -25..25, whereas scaling twice would give -12.5..12.5.
        RunTool("RWX2VOBJ", sIn, OutFor(sIn), Sub(ft)
                                                  ft.ScaleFactor.Text = "0.5"
                                                  ft.CenterObjOn.Checked = True
                                              End Sub)
        ' centred first, then scaled once
        Assert.Equal({"-25,-25,0", "25,-25,0", "25,25,0", "-25,25,0"}, Points(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub FolderModeConvertsEveryFileOfTheToolsExtension()
        Dim sDir As String = Path.GetDirectoryName(Input("two.plg"))
        File.Copy(Path.Combine(DataDir, "two.plg"), Path.Combine(sDir, "copy.plg"))
        File.Copy(Path.Combine(DataDir, "quad.rwx"), Path.Combine(sDir, "quad.rwx"))
        Dim sOut As String = TempDir()
        ' Folder mode takes the extension from the open dialog's DefaultExt, so only the two .plg
        ' files are converted and quad.rwx is skipped. The outputs keep each input's name.
        RunTool("PLG2VOBJ", sDir, sOut, Sub(ft)
                                            ft.InUseFolder.Checked = True
                                            ft.OpenFileDialog1.DefaultExt = "plg"
                                            ft.SaveFileDialog1.DefaultExt = "vobj"
                                        End Sub)
        Assert.Equal({"copy.vobj", "two.vobj"}, Directory.GetFiles(sOut).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.Equal(7, Points(Path.Combine(sOut, "copy.vobj")).Length)
    End Sub

    <Fact>
    Public Sub Asc2VobjOpensAnObjectForEachNamedObjectAfterTheAmbientLine()
        ' {0} is the Z value filled in by String.Format, so the two objects lie at Z 0 and Z 50.
        Dim sObj As String = "Tri-mesh, Vertices: 3     Faces: 1" & vbLf & "Vertex list:" & vbLf & "Vertex 0:  X:0     Y:0     Z:{0}" & vbLf &
            "Vertex 1:  X:100     Y:0     Z:{0}" & vbLf & "Vertex 2:  X:0     Y:100     Z:{0}" & vbLf & "Face list:" & vbLf & "Face 0:    A:0 B:1 C:2 AB:1 BC:1 CA:1" & vbLf
        Dim sIn As String = Input("two.asc", "Ambient light color: Red=0.3 Green=0.3 Blue=0.3" & vbLf & "Named object: ""One""" & vbLf & String.Format(sObj, 0) &
                                  "Named object: ""Two""" & vbLf & String.Format(sObj, 50))
        ' The second named object's points follow the first object's three, so its face comes out
        ' as "3,4,5,3".
        RunTool("ASC2VOBJ", sIn, OutFor(sIn))
        Assert.Equal(6, Points(OutFor(sIn)).Length)
        Assert.Equal("3,4,5,3", Faces(OutFor(sIn))(1).Split(" "c)(0))
    End Sub

    <Fact>
    Public Sub Off2VobjTakesVertexLinesOfSeveralDigits()
        ' The header "8 6 0" gives the vertex and face counts that the reader uses to split vertex
        ' lines from face lines.
        Dim sIn As String = Input("cube.off", "OFF" & vbLf & "8 6 0" & vbLf & "0 0 0" & vbLf & "10 0 0" & vbLf & "10 10 0" & vbLf & "0 10 0" & vbLf &
                                  "0 0 10" & vbLf & "10 0 10" & vbLf & "10 10 10" & vbLf & "0 10 10" & vbLf & "4 0 1 2 3" & vbLf & "4 4 5 6 7" & vbLf &
                                  "4 0 1 5 4" & vbLf & "4 1 2 6 5" & vbLf & "4 2 3 7 6" & vbLf & "4 3 0 4 7" & vbLf)
        RunTool("OFF2VOBJ", sIn, OutFor(sIn))
        Assert.Equal(8, Points(OutFor(sIn)).Length)
        Assert.Equal(6, Faces(OutFor(sIn)).Length)
    End Sub

    <Fact>
    Public Sub Obj2VobjNegativeIndicesCountBackFromAllVerticesRead()
        ' A negative index counts back from all vertices read so far in the file, not only from
        ' the current object's. After 12 vertices, "-3 -2 -1" gives 9, 10 and 11. Object b adds
        ' four more (12 to 15), so "-4 -3 -2" gives 12, 13 and 14.
        Dim sV As String = "v 0 0 {0}" & vbLf & "v 100 0 {0}" & vbLf & "v 100 100 {0}" & vbLf & "v 0 100 {0}" & vbLf
        Dim sIn As String = Input("neg.obj", "o a" & vbLf & String.Format(sV, 0) & String.Format(sV, 10) & String.Format(sV, 20) & "f 1 2 3" & vbLf & "f -3 -2 -1" & vbLf &
                                  "o b" & vbLf & String.Format(sV, 30) & "f -4 -3 -2" & vbLf)
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn))
        Assert.Equal({"0,1,2,0", "9,10,11,9", "12,13,14,12"}, Faces(OutFor(sIn)).Select(Function(f) f.Split(" "c)(0)).ToArray())
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.SplitOn.Checked = True)
        ' In b's own split file the same face is renumbered from 0.
        Assert.Equal({"0,1,2,0"}, Faces(Path.Combine(Path.GetDirectoryName(sIn), "neg-b.vobj")).Select(Function(f) f.Split(" "c)(0)).ToArray())
    End Sub

    <Fact>
    Public Sub UnusableInputGivesItsMessageInsteadOfOutput()
        Dim sIn As String = Input("none.plg", "this is no object" & vbLf)
        ' The reader's message comes back in the log, and no output file is written.
        Assert.Contains("No Render386 object found", RunTool("PLG2VOBJ", sIn, OutFor(sIn)))
        Assert.False(File.Exists(OutFor(sIn)))
        ' a vertex before any ModelBegin has no object to go to
        sIn = Input("bad.rwx", "Vertex 0 0 0" & vbLf & "ModelBegin" & vbLf)
        Assert.Contains("Conversion failed", RunTool("RWX2VOBJ", sIn, OutFor(sIn)))
        Assert.False(File.Exists(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Wrl2VobjKeepsEveryPointOfCommentedOrCommaLessPointLists()
        ' The braces are doubled because the text passes through String.Format. {0} takes one of
        ' the two point lists below: one has commas and a "#" comment, the other has no commas.
        Dim sShape As String = "Shape {{" & vbLf & "geometry IndexedFaceSet {{" & vbLf & "coord Coordinate {{" & vbLf & "point [" & vbLf & "{0}" & vbLf & "]" & vbLf & "}}" & vbLf &
            "coordIndex [ 0, 1, 2, 3, -1 ]" & vbLf & "}}" & vbLf & "}}" & vbLf
        For Each sPoints As String In {"0 0 0,  # first" & vbLf & "100 0 0," & vbLf & "100 100 0," & vbLf & "0 100 0", "0 0 0" & vbLf & "100 0 0" & vbLf & "100 100 0" & vbLf & "0 100 0"}
            Dim sIn As String = Input("list.wrl", "#VRML V2.0 utf8" & vbLf & String.Format(sShape, sPoints))
            RunTool("WRL2VOBJ", sIn, OutFor(sIn))
            Assert.Equal({"0,0,0", "100,0,0", "100,100,0", "0,100,0"}, Points(OutFor(sIn)))
            Assert.Single(Faces(OutFor(sIn)))
        Next
    End Sub

    <Fact>
    Public Sub AutoScaleShrinksALongObjectBeforeWideningItsSmallestSide()
        Dim sIn As String = Input("long.obj", "v 0 0 0" & vbLf & "v 20000 0 0" & vbLf & "v 20000 100 100" & vbLf & "v 0 100 100" & vbLf & "f 1 2 3 4" & vbLf)
        ' Each coordinate is multiplied by the total factor of 2.5: 20000 becomes 50000 and 100
        ' becomes 250.
        RunTool("OBJ2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.AutoScaleOn.Checked = True)
        ' 10000 / 20000 = 0.5, then the 50 left of the smallest side needs 250 / 50 = 5: 2.5 in all
        Assert.Equal({"0,0,0", "50000,0,0", "50000,250,250", "0,250,250"}, Points(OutFor(sIn)))
    End Sub

    <Fact>
    Public Sub Gvo2VobjKeepsTheFractionOfAScaledPoint()
        Dim sIn As String = Input("tri.gvo")
        ' 100 × 0.125 = 12.5, and the output keeps the fraction instead of rounding it to a whole
        ' number.
        RunTool("GVO2VOBJ", sIn, OutFor(sIn), Sub(ft) ft.ScaleFactor.Text = "0.125")
        Assert.Equal({"0,0,0", "12.5,0,0", "0,12.5,0"}, Points(OutFor(sIn)))
    End Sub

End Class
