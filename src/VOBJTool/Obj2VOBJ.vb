' Converts a Wavefront OBJ text file into the object model of ConvertToVOBJ, one line at a time,
' after cleaning the text and loading its materials through WavefrontMAT. Group and object lines,
' and vertex lines that follow faces, can open a new object in oConv. Vertices go to the latest
' object, and faces become polygons that carry the current material colour, alpha and shadow.
' Comment text gathers in tGrp, is attached to the next colour, vertex or polygon added, and is
' then cleared. FinalizeOutput runs once, after the last line.
Option Compare Text

Namespace VOBJTool
Public Class Obj2VOBJ
    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    ''' <summary>
    ''' Copied into DefaultShadow1, which every polygon receives as its shadow value.
    ''' </summary>
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255
    Public OutMessage As String = ""

    Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)

        Dim MyD As String
        Dim R(), V() As String
        Dim NewObj As Boolean
        Dim tColor1 As Structures.OColor
        Dim UseMtl As String
        Dim Mtl As Structures.Material

        Dim MyWaveFrontMat As New WavefrontMAT

        ' __________ Read File __________
        MyD = ReadFile(in3)

        ' ____________________ Change to lowercase __________ PREP DATA ___________ '
        MyD = GeneralCleanUp(MyD)

        ' ________________ READ Materials ________________ '
        MyWaveFrontMat.DefaultAlpha = DefaultAlpha
        ' The defaults are set on the material reader before ReadWaveFrontMaterials runs, so they
        ' are in place while it reads in3 and the cleaned text.
        MyWaveFrontMat.DefaultB = DefaultB
        MyWaveFrontMat.DefaultR = DefaultR
        MyWaveFrontMat.DefaultG = DefaultG
        MyWaveFrontMat.ReadWaveFrontMaterials(in3, MyD)


        oConv.MultiObjReqAdjPolyVal = 0
        ' NewObj stays True until the first g, o or v line opens an object; with NewFilePerObj 0,
        ' that first call is the only NewObject call.
        NewObj = True

        If ProgSettings.DebuggingEnabled Then
            WriteFile(System.IO.Path.Combine(ProgSettings.DebugPath, "debug_obj_cleaned.txt"), MyD, True)
            WriteFile(System.IO.Path.Combine(ProgSettings.DebugPath, "debug_obj_materials.txt"), MyWaveFrontMat.DebugDump(), True)
        End If

        ' ___________ READ DATA ___________ '
        R = Split(MyD, ControlChars.NewLine, , CompareMethod.Text)

        ' ______________________ DEFAULT COLOR ____________________ '
        Dim DefaultColorR, DefaultColorG, DefaultColorB As Integer
        DefaultColorR = DefaultR
        DefaultColorG = DefaultG
        DefaultColorB = DefaultB
        Dim tGrp As String = ""
        Dim iVertsRead As Integer = 0 'vertices of all objects so far, as positive indices count
        ' tColor1Num starts at 1 and changes only on a usemtl with a named material, so it carries
        ' over into later objects; ActColor1 holds the alpha given to each polygon.
        Dim tColor1Num As Integer = 1, ActColor1 As Integer
        Dim DefaultShadow1 As Integer
        ActColor1 = Me.DefaultAlpha
        DefaultShadow1 = Me.DefaultShadow
        UseMtl = ""

        Dim VectorMode, PolygonMode As Boolean
        PolygonMode = False
        VectorMode = False
        Dim A As Integer, Temp As String, TempL As String

        For A = 0 To UBound(R)

            Temp = Trim(R(A))

            If Temp <> "" Then

                ' A commented group line such as "# g body" loses its first two characters and
                ' becomes "g body", so it opens or renames an object like a plain g line.
                If Left(Temp, 4) = "# g " Then Temp = Right(Temp, Len(Temp) - 2) ' lazy method

                ' Whole-line comments are kept in tGrp with # turned into ;, one per line, until
                ' the next item takes them.
                If Left(Temp, 1) = "#" Then
                    tGrp &= Replace(Temp, "#", ";", , , CompareMethod.Text) & ControlChars.NewLine
                Else

                    ' Text after the first # goes to tGrp behind a ; with no line break, and only
                    ' the part before it is parsed.
                    If InStr(Temp, "#", CompareMethod.Text) > 0 Then
                        tGrp &= ";" & Right(Temp, Len(Temp) - InStr(Temp, "#", CompareMethod.Text))
                        Temp = Trim(Left(Temp, InStr(Temp, "#", CompareMethod.Text) - 1))
                    End If

                    TempL = Trim(LCase(Temp))

                    ' An object opens only outside VectorMode, so a g line among vertices just
                    ' renames the current object; And binds tighter than Or, so NewObject runs on
                    ' every group for NewFilePerObj 1 and only on the first for 0.
                    If Left(TempL, 2) = "g " Or Left(TempL, 2) = "o " Then
                        If VectorMode = False Then

                            ' ______________________ ADD NEW AnimObject ___________________ '
                            If oConv.NewFilePerObj = 1 Or oConv.NewFilePerObj = 0 And NewObj Then oConv.NewObject("")
                            ' _________________________________ ADD NEW ACT COLOR __________________________ '
                            tColor1 = oConv.oColors.ColorInput(DefaultColorR, DefaultColorG, DefaultColorB)

                            ' ___________________________ and set other defaults __________________________ '
                            ActColor1 = Me.DefaultAlpha
                            DefaultShadow1 = Me.DefaultShadow
                            UseMtl = ""

                            NewObj = False
                            PolygonMode = False
                            VectorMode = True

                        End If
                        oConv.Objects(oConv.Count - 1).ObjName = Right$(Temp, Len(Temp) - 2)
                    End If

                    ' The name keeps its original case from Temp; if the lookup returns a material
                    ' with an empty name, colour and alpha stay as they were, but UseMtl is still
                    ' passed to later polygons.
                    If Left$(TempL, 7) = "usemtl " Then
                        ' use material
                        UseMtl = Right$(Temp, Len(Temp) - 7)

                        Dim MtlNum As Integer = MyWaveFrontMat.GetMaterial(UseMtl)
                        Mtl = MyWaveFrontMat.Materials(MtlNum)

                        If Mtl.Name <> "" Then
                            tColor1Num = oConv.oColors.Add(0, Mtl.R, Mtl.G, Mtl.B, tGrp)
                            tColor1 = oConv.oColors.ColorInput(Mtl.R, Mtl.G, Mtl.B)
                            tGrp = ""

                            ActColor1 = Mtl.Alpha
                        End If
                    End If

                    If Left(TempL, 2) = "v " Then

                        ' A v line after faces starts a new object, so runs of vertices separated
                        ' by faces go to separate objects when NewFilePerObj is 1.
                        If (PolygonMode Or NewObj) And Not VectorMode Then
                            ' ______________________ ADD NEW AnimObject ___________________ '

                            If oConv.NewFilePerObj = 1 Or oConv.NewFilePerObj = 0 And NewObj Then oConv.NewObject("")
                            ' _________________________________ ADD NEW ACT COLOR __________________________ '
                            tColor1 = oConv.oColors.ColorInput(DefaultColorR, DefaultColorG, DefaultColorB)

                            ' ___________________________ and set other defaults __________________________ '
                            ActColor1 = Me.DefaultAlpha
                            DefaultShadow1 = Me.DefaultShadow
                            UseMtl = ""

                            NewObj = False
                            PolygonMode = False
                            VectorMode = True

                        End If

                        ' _____________________ ACT VECTOR DATA ________________________ '
                        V = Split(Right$(Temp, Len(Temp) - 2), " ", , CompareMethod.Text)
                        If UBound(V) >= 2 Then
                            oConv.Objects(oConv.Count - 1).Vectors.Add(CDbl(V(0)), CDbl(V(1)), CDbl(V(2)), tGrp)
                            iVertsRead += 1
                            tGrp = ""
                        End If

                    End If

                    ' Each face sets PolygonMode, so the next v line starts a new object and the
                    ' next g or o line is no longer a simple rename.
                    If Left(TempL, 2) = "f " Then

                        ' _____________________ ACT POLYGON DATA ________________________ '
                        PolygonMode = True
                        VectorMode = False
                        V = Split(Trim(Right$(Temp, Len(Temp) - 2)), " ", , CompareMethod.Text)

                        Dim B As Integer
                        Dim C As String = ""
                        For B = 0 To UBound(V)
                            ' Only the vertex part of v/vt/vn is kept, and empty or non-numeric
                            ' tokens are dropped, so "f 1/4/2 2/5/3 3/6/4" yields "1,2,3".
                            If InStr(V(B), "/", CompareMethod.Text) > 0 Then
                                V(B) = Left(V(B), InStr(V(B), "/", CompareMethod.Text) - 1)
                            End If
                            If V(B) <> "" And IsNumeric(V(B)) Then
                                ' A negative index counts back from all vectors read so far and
                                ' becomes the 1-based number of a positive one: -1 with 8 vectors becomes 8.
                                If CInt(V(B)) < 0 Then
                                    V(B) = iVertsRead + 1 + CInt(V(B))
                                End If
                                C &= V(B)
                                If B < UBound(V) Then C &= ","
                            End If
                        Next

                        ' The polygon takes the pending comments along with the current colour
                        ' number, colour, alpha, shadow and material name, so a usemtl affects
                        ' every face after it until the next usemtl.
                        oConv.Objects(oConv.Count - 1).Polygons.Add(C, tGrp, tColor1Num, tColor1, ActColor1, DefaultShadow1, UseMtl)
                        tGrp = ""
                    End If

                End If

            End If
            ' DoEvents runs once per input line, including blank ones.
            My.Application.DoEvents()
        Next

        ' Runs only after every line has been parsed, so all objects, vertices and polygons are in
        ' place before output is produced.
        oConv.FinalizeOutput()
    End Sub

End Class
End Namespace
