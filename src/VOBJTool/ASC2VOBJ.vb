' Reads an ASCII scene export line by line and feeds it into a ConvertToVOBJ. Each object header
' opens an object, vertex lines add vectors to the most recently opened object, and face lines add
' polygons to it. A small state machine drives the parse: two flags select whether the vertex list
' or the face list is active, and the counts from the tri-mesh header close a list once enough
' entries have arrived. The current color, alpha, shadow and comment buffer are carried onto each
' polygon. FinalizeOutput is reached only after the whole file parses without a runtime error.
Option Compare Text
Option Explicit On
Namespace VOBJTool
Public Class ASC2VOBJ

    ''' <summary>
    ''' Color set on each object when its named-object line is read. Converter overwrites these
    ''' defaults with its own settings before calling ConvertObject.
    ''' </summary>
    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    ''' <summary>
    ''' Shadow and alpha values given to every polygon. They are reset to these defaults at each
    ''' named object.
    ''' </summary>
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255

    ''' <summary>
    ''' Converter appends this text to its own OutMessage after ConvertObject returns.
    ''' </summary>
    Public OutMessage As String = ""

    Public Sub ConvertObject(In3 As String, Out3 As String, oConv As ConvertToVOBJ)

        ' Any runtime error jumps to ErrorHandler, which re-raises it. That path skips
        ' FinalizeOutput.
        On Error GoTo ErrorHandler

        Dim Cnt As Integer

        Dim FileData() As String
        Dim ParsedData() As String

        Dim hasError As Integer = 0


        Dim oColor As Object


        ' The cleaned text is split on vbNewLine below, so each record must sit on its own line
        ' after cleanup.
        Dim strFile As String = ReadFile(In3)
        strFile = CType(GeneralCleanUp(strFile), String)

        Dim bVertexList As Object
        Dim bFaceList As Object
        Dim VertexCnt As Object
        Dim PolyCnt As Object
        Dim bSpace As Boolean = True

        ' When debugging is on, the cleaned text is saved so the parser's actual input can be
        ' inspected.
        If ProgSettings.DebuggingEnabled Then WriteFile(IO.Path.Combine(ProgSettings.DebugPath, "debug_asc_cleaned.txt"), strFile, True)

        FileData = Split(strFile, vbNewLine)

        Dim bCtg As Boolean

        Dim Comments As String = ""

        ' Holds the value returned by oColors.Add for the last ambient color read, and is passed
        ' to every Polygons.Add call. It stays 1 until such a line is accepted.
        Dim Polys As Object = 1
        Dim Alpha As Integer = Me.DefaultAlpha
        Dim Shadow As Integer = Me.DefaultShadow
        Dim Method As String = ""

        bCtg = False
        Dim foundGroupStart As Boolean = False


        'Boundaries
#If Not DEBUG Then
        ' UBound is the last index, so the number shown is one less than the number of lines.
        frmProcessing.IEMessage("Lines: " & UBound(FileData), False, "1", False, 1)
#End If
        For Cnt = 0 To UBound(FileData)

            Dim sLine As String = Trim(FileData(Cnt))

            If sLine <> "" Then
                ' Whole-line comments are buffered with every '#' turned into ';'. They are
                ' attached to the next color, vertex or polygon added.
                If Left(sLine, 1) = "#" Then
                    Comments &= Replace(sLine, "#", ";") & vbNewLine
                Else

                    ' Inline comment: the text after the first '#' is buffered with a ';' prefix
                    ' and cut off. For example, "Vertex list: # mesh" leaves "Vertex list:" and
                    ' buffers "; mesh".
                    If InStr(sLine, "#") > 0 Then
                        Comments &= ";" & Right(sLine, Len(sLine) - InStr(sLine, "#"))
                        sLine = Trim(Left(sLine, InStr(sLine, "#") - 1))
                    End If

                    ' Keyword tests use this lowercase copy, while values such as object names are
                    ' taken from sLine in their original case.
                    Dim processingSection As String = LCase(sLine)

                    If Left(LCase(sLine), 21) = "ambient light color: " Then

                        ' Only the first named object after this line takes over the object opened here.
                        foundGroupStart = True
                        oConv.NewObject("")

                        ' Example: "Ambient light color: Red=0.5 Green=0.25 Blue=1" becomes "0.5
                        ' 0.25 1". Scaled by 255 and rounded, this gives 128 (127.5 rounds to
                        ' even), 64 and 255.
                        sLine = Trim(Right(sLine, Len(sLine) - 21))
                        sLine = Replace(sLine, "Red=", "", 1, -1, CompareMethod.Text)
                        sLine = Replace(sLine, "Green=", "", 1, -1, CompareMethod.Text)
                        sLine = Replace(sLine, "Blue=", "", 1, -1, CompareMethod.Text)
                        ParsedData = Split(sLine, " ")

                        ' Only exactly three non-empty numeric parts are accepted. Otherwise no
                        ' color is added and the comment buffer is kept.
                        If UBound(ParsedData) = 2 Then
                            If Not ParsedData(0) = "" And IsNumeric(ParsedData(0)) And Not ParsedData(1) = "" And IsNumeric(ParsedData(1)) And Not ParsedData(2) = "" And IsNumeric(ParsedData(2)) Then
                                ParsedData(0) = CType(Math.Round(255.0 * CType(ParsedData(0), Double), 0), String)
                                ParsedData(1) = CType(Math.Round(255.0 * CType(ParsedData(1), Double), 0), String)
                                ParsedData(2) = CType(Math.Round(255.0 * CType(ParsedData(2), Double), 0), String)
                                frmProcessing.IEMessage("Color: " & ParsedData(0) & "," & ParsedData(1) & "," & ParsedData(2), False, "1", False, 1)
                                Polys = oConv.oColors.Add(0, CInt(CDbl(ParsedData(0))), CInt(CDbl(ParsedData(1))), CInt(CDbl(ParsedData(2))), Comments)
                                oColor = oConv.oColors.ColorInput(CInt(CDbl(ParsedData(0))), CInt(CDbl(ParsedData(1))), CInt(CDbl(ParsedData(2))))
                                Comments = ""
                            End If
                        End If
                    End If

                    ' Example: Named object: "Box01" yields Box01 with the quotes removed.
                    If Left(processingSection, 14) = "named object: " Then
                        frmProcessing.IEMessage("named object", False, "1", False, 1)
                        Dim objectName As String = Replace(Right(sLine, Len(sLine) - 14), """", "", 1, -1, CompareMethod.Text)

                        If Not foundGroupStart Then
                            frmProcessing.IEMessage("create new object: " & objectName, False, "1", False, 1)
                            oConv.NewObject(objectName)
                        Else
                            frmProcessing.IEMessage("name existing object: " & objectName, False, "1", False, 1)
                            oConv.Objects(oConv.Count - 1).ObjName = objectName
                            foundGroupStart = False
                        End If

                        ' Per-object state is reset so counts, flags, alpha, shadow and color from
                        ' the previous object do not carry over.
                        VertexCnt = 0
                        PolyCnt = 0
                        bVertexList = False
                        bFaceList = False
                        Alpha = Me.DefaultAlpha
                        Shadow = Me.DefaultShadow
                        Method = ""
                        oColor = oConv.oColors.ColorInput(Me.DefaultR, Me.DefaultG, Me.DefaultB)
                        objectName = ""
                    End If

                    ' Example: "Tri-mesh, Vertices: 8 Faces: 12" becomes "8 12", giving VertexCnt
                    ' 8 and PolyCnt 12.
                    If Left(processingSection, 10) = "tri-mesh, " Then
                        sLine = Trim(Right(sLine, Len(sLine) - 10))
                        sLine = Replace(sLine, "Vertices: ", "", 1, -1, CompareMethod.Text)
                        sLine = Replace(sLine, "Faces: ", "", 1, -1, CompareMethod.Text)
                        ParsedData = Split(sLine, " ")

                        ' If the header does not split into exactly two parts, both counts stay 0.
                        ' A count of 0 disables the automatic closing of the lists below.
                        If UBound(ParsedData) = 1 Then
                            frmProcessing.IEMessage("expected vertices: " & ParsedData(0) & ", polygons: " & ParsedData(1), False, "1", False, 1)
                            VertexCnt = CType(ParsedData(0), Integer)
                            PolyCnt = CType(ParsedData(1), Integer)
                        End If
                    End If

                    ' "vertex list:" itself starts with "vertex ", so the vertex block below sees
                    ' this same line. Setting bSpace makes that block consume the header instead
                    ' of parsing it as a vertex; the face list works the same way.
                    If Left(processingSection, 12) = "vertex list:" Then
                        bVertexList = True
                        bFaceList = False
                        bSpace = True
                    End If

                    If Left(processingSection, 10) = "face list:" Then
                        bVertexList = False
                        bFaceList = True
                        bSpace = True
                    End If


                    'ASC output format
                    If bVertexList = True Then
                        If Left(processingSection, 7) = "vertex " Then
                            If bSpace = True Then
                                bSpace = False
                            Else
                                ' Example: "Vertex 0: X:1.0 Y:2.0 Z:3.0 U:0 V:0" becomes "0: X:1.0
                                ' Y:2.0 Z:3.0 U:0 V:0" here. After the cut it is "0: 1.0 2.0 3.0",
                                ' which splits into the label "0:" and three coordinates.
                                sLine = Trim(Right(sLine, Len(sLine) - 7))
                                Dim dollar1 As Object = InStr(1, sLine, "X:", CompareMethod.Text)
                                Dim dollar2 As Object = InStr(1, sLine, "U:", CompareMethod.Text)

                                ' Text from "U:" onward is dropped only when "X:" appears before
                                ' it, so vertices without texture coordinates pass through whole.
                                If (dollar1 > 0 And dollar1 < dollar2 And dollar2 > 0) Then
                                    sLine = Trim(Left(sLine, CType(dollar2 - 1, Integer)))
                                End If

                                sLine = Replace(sLine, "X:", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "Y:", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "Z:", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "  ", " ", 1, -1, CompareMethod.Text)
                                ParsedData = Split(sLine, " ")
                                ' Lines that do not split into exactly four parts add nothing, and
                                ' their comments stay buffered for the next entry.
                                If UBound(ParsedData) = 3 Then
                                    oConv.Objects(oConv.Count - 1).Vectors.Add(CType(ParsedData(1), Double), CType(ParsedData(2), Double), CType(ParsedData(3), Double), Comments & " " & ParsedData(0))
                                    Comments = ""
                                    ' Once the object holds as many vectors as the header
                                    ' declared, the list closes. Further "vertex " lines are then
                                    ' ignored until the next list header.
                                    If (VertexCnt > 0 And oConv.Objects(oConv.Count - 1).Vectors.Count = VertexCnt) Then bVertexList = False
                                End If
                            End If
                        End If
                    End If

                    If bFaceList = True Then
                        If Left(processingSection, 5) = "face " Then
                            If bSpace = True Then
                                bSpace = False
                            Else
                                ' Example: "Face 0: A:0 B:1 C:2 AB:1 BC:1 CA:1" is cut before
                                ' "AB:", leaving "0: A:0 B:1 C:2". After the removals it becomes
                                ' "0 0 1 2", which gives the vertex list "0,1,2".
                                sLine = Trim(Right(sLine, Len(sLine) - 5))
                                Dim dollar1 As Object = InStr(1, sLine, "A:", CompareMethod.Text)
                                Dim dollar2 As Object = InStr(1, sLine, "AB:", CompareMethod.Text)

                                If (dollar1 > 0 And dollar1 < dollar2 And dollar2 > 0) Then
                                    sLine = Trim(Left(sLine, CType(dollar2 - 1, Integer)))
                                End If

                                sLine = Replace(sLine, "A:", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "B:", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "C:", "", 1, -1, CompareMethod.Text)
                                ' Removes the colon left after the face number, so the label
                                ' splits off as a plain number.
                                sLine = Replace(sLine, ":", "", 1, -1, CompareMethod.Text)
                                sLine = Replace(sLine, "  ", " ", 1, -1, CompareMethod.Text)
                                ParsedData = Split(sLine, " ")

                                Dim newPoly As String = ""

                                ' The face number joins the comment buffer rather than the vertex
                                ' list.
                                Comments = Comments & " " & ParsedData(0)

                                ' Builds a comma-separated list from every numeric part after the
                                ' label.
                                For Cnt2 As Integer = 1 To UBound(ParsedData)
                                    If Not ParsedData(Cnt2) = "" And IsNumeric(ParsedData(Cnt2)) Then
                                        newPoly &= ParsedData(Cnt2)
                                        If Cnt2 < UBound(ParsedData) Then newPoly &= ","
                                    End If
                                Next

                                oConv.Objects(oConv.Count - 1).Polygons.Add(newPoly, Comments, CType(Polys, Integer), CType(oColor, Structures.OColor), Alpha, Shadow, Method)
                                Comments = ""
                                ' Closes the face list once the polygon count declared in the
                                ' tri-mesh header is reached.
                                If (PolyCnt > 0 And oConv.Objects(oConv.Count - 1).Polygons.Count = PolyCnt) Then bFaceList = False
                            End If
                        End If
                    End If
                End If
            End If

            ' Lets the application process pending UI messages between lines while a long file is
            ' parsed.
            My.Application.DoEvents()
        Next

' The loop falls through to this label, so FinalizeOutput runs only on normal completion.
Finished:

        oConv.FinalizeOutput()

        Exit Sub

ErrorHandler:

        ' Re-raises the same number, source and description, so the caller's error check sees the
        ' reader's failure.
        Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

    End Sub

End Class
End Namespace
