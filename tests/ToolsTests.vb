Option Compare Text
Imports System.Linq
Imports VOBJTool

''' <summary>
''' The Tools window's converters, run as frmProcessing.extratoolsprocessingstart runs them:
''' Converter.Convert with the reader's format name, or ClsVOBJ + VOBJ2Other.Generate. Inputs are
''' the small hand-made files of tests/data/tools.
''' </summary>
Public Class ToolsTests

    Private Shared ReadOnly DataDir As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "data", "tools"))

    Private Function TempDir() As String
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "tools_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        Return sDir
    End Function

    'what extratoolsprocessingstart does for a *2VOBJ tool, with the form's default values
    Private Function ToVobj(ByVal sTool As String, ByVal sIn As String, ByVal sOut As String, Optional ByVal oTool As CTool = Nothing) As Converter
        If oTool Is Nothing Then oTool = New CTool
        Dim oConverter As New Converter
        oConverter.Precision = oTool.Precision
        oConverter.In3 = sIn
        oConverter.Out3 = sOut
        oConverter.NewColPerObj = oTool.NewColPerObj
        oConverter.NewFilePerObj = oTool.NewFilePerObj
        oConverter.PreserveCmts = oTool.PreserveCmts
        oConverter.AutoScale = oTool.AutoScale
        oConverter.CenterObject = oTool.CenterObject
        oConverter.ScaleFactor = CDbl(oTool.ScaleFactor)
        oConverter.OffX = CLng(oTool.ShiftX)
        oConverter.OffY = CLng(oTool.ShiftY)
        oConverter.OffZ = CLng(oTool.ShiftZ)
        oConverter.DefColB = oTool.DefColB
        oConverter.DefColG = oTool.DefColG
        oConverter.DefColR = oTool.DefColR
        oConverter.Shadow = oTool.Shadow
        oConverter.Alpha = oTool.Alpha
        oConverter.Convert(Left(sTool, Len(sTool) - 5))
        Return oConverter
    End Function

    'what extratoolsprocessingstart does for a VOBJ2* tool
    Private Function FromVobj(ByVal sTool As String, ByVal sIn As String, ByVal sOut As String) As VOBJ2Other
        Dim oExport As New VOBJ2Other
        Dim oV As New ClsVOBJ
        oV.Precision = -1
        oV.LoadObjectFromFile(sIn)
        oV.PolyCalc()
        oExport.Generate(oV, Right(sTool, Len(sTool) - 5), sOut)
        Return oExport
    End Function

    'the lines of a written file that start with the keyword, comments kept
    Private Function Lines(ByVal sFile As String, ByVal sKey As String) As String()
        Return File.ReadAllLines(sFile).Where(Function(s) s.StartsWith(sKey & " ")).Select(Function(s) s.Substring(sKey.Length + 1)).ToArray()
    End Function

    'the points and faces of a written VOBJ as "x,y,z" and "p1,p2,p3,p4 r,g,b alpha"
    Private Function Points(ByVal sFile As String) As String()
        Return Lines(sFile, "Data").Select(Function(s) s.Split(";"c)(0).Trim()).ToArray()
    End Function

    Private Function Faces(ByVal sFile As String) As String()
        Dim dCol As New Dictionary(Of String, String)
        For Each s As String In Lines(sFile, "Color")
            Dim a() As String = s.Split(";"c)(0).Replace(" ", "").Split(","c)
            dCol(a(0)) = a(1) & "," & a(2) & "," & a(3)
        Next
        Return Lines(sFile, "Poly").Select(Function(s)
                                                Dim a() As String = s.Split(";"c)(0).Trim().Split(","c)
                                                Return String.Join(",", a, 0, 4) & " " & dCol(a(4)) & " " & a(5)
                                            End Function).ToArray()
    End Function

    <Fact>
    Public Sub Vobj2ObjWritesObjAndMtl()
        Dim sDir As String = TempDir()
        Dim sOut As String = Path.Combine(sDir, "quad.obj")
        Dim oExport As VOBJ2Other = FromVobj("VOBJ2OBJ", Path.Combine(DataDir, "quad.vobj"), sOut)
        Assert.Equal({"0 0 0", "100 0 0", "100 100 0", "0 100 0"}, Lines(sOut, "v"))
        Assert.Equal({"1 2 3 4"}, Lines(sOut, "f"))
        Assert.Equal({"quad.mtl"}, Lines(sOut, "mtllib"))
        Assert.Equal({"1 0 0"}, Lines(Path.Combine(sDir, "quad.mtl"), "Kd"))
    End Sub

End Class
