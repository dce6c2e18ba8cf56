' Converts a VRML-style .wrl text file into objects on a ConvertToVOBJ converter in two passes.
' ConvertObject first normalises the text with GeneralCleanUp and WRLCleanUp, whose helpers
' WRLSection and WRLSection2 put each face, point triple and bracket on its own line. It then
' walks those lines and writes an intermediate text in sHead2, where every record is a type
' letter, a tab and the data. A second walk replays the records into oConv as objects, vectors,
' polygons, colours and transforms, carrying # comments along as notes, and then calls
' oConv.FinalizeOutput. Option Compare Text makes the = string tests here case-insensitive, so
' keywords and type letters match in any case.
Option Compare Text

Namespace WindowsApplication1
''' <summary>
''' The conversion works on locals and on the oConv passed in. The public fields hold only the
''' defaults and the transform switch.
''' </summary>
Public Class WRL2VOBJ

    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    ''' <summary>
    ''' DefaultShadow seeds sInAlpha and DefaultAlpha seeds fInColor at the start and at every new
    ''' object. A T record later replaces fInColor.
    ''' </summary>
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255
    ''' <summary>
    ''' Translation and rotation lines become L and R records only when this is exactly 1. Any other
    ''' value drops them.
    ''' </summary>
    Public WRLTransformations As Integer = 0
    Public OutMessage As String = ""

    ''' <summary>
    ''' The two loops must agree on the record letters: the first writes C, N, L, R, I, T, D, P, V,
    ''' O and M, and the second acts on exactly those. A new letter needs handling in both loops.
    ''' </summary>
    Public Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)
        ' A runtime error anywhere jumps to PROC_ERR, which re-raises it with its original number,
        ' source and description. The caller sees the error, and oConv may already hold part of
        ' the objects.
        On Error GoTo PROC_ERR

        Dim sInput As String = ReadFile(in3)

        sInput = GeneralCleanUp(sInput)
        sInput = WRLCleanUp(sInput)

        If DebuggingEnabled Then WriteFile(IO.Path.Combine(DebugPath, "debug_wrl_cleaned.txt"), sInput, True)

        Dim oVect As New VectorMath
        Dim oVertCols As New WRLVertexColors
        Dim oCols As New ColorList

        Dim a() As String
        Dim tA() As String
        Dim vA() As String
        Dim iColor As Integer
        Dim iVertColor As Integer
        Dim bGetNewObj As Boolean
        Dim i As Integer
        Dim iItem As Integer
        Dim t1 As Double
        Dim t2 As Double
        Dim t3 As Double
        Dim bVertexColors As Boolean
        Dim objn As String
        Dim fInColor As Integer
        Dim sInAlpha As Integer
        Dim bNewObject As Boolean
        Dim bSkipLine As Object
        Dim sHead As String
        Dim sHead2 As String
        Dim sType As String
        Dim sLastType As String
        Dim sTemp As String
        Dim sTemp2 As String
        Dim sEmpty As String
        Dim sPnt As String
        Dim bRotTrans As Boolean
        Dim bVectors As Boolean
        Dim bPoints As Boolean
        Dim bPolys As Boolean
        Dim bVertCols As Boolean
        Dim bIndexCols As Boolean
        Dim oCol As Structures.OColor
        Dim sRed As Object
        Dim sGreen As Object
        Dim sBlue As Object

        ' After cleanup the per-line tests below can rely on keywords such as point[ or
        ' coordIndex[ starting their line, and on ] standing alone.
        a = Split(sInput, vbNewLine, , vbTextCompare)

        Console.WriteLine(sInput)

        iColor = 1
        fInColor = DefaultAlpha
        sInAlpha = DefaultShadow
        sHead = ""
        sEmpty = ""
        sHead2 = ""

        ' bGetNewObj stays True until a DEF or point list has opened the first object. The mode
        ' flags say which list the following lines belong to. bVectors, the default, means field
        ' lines such as diffuseColor are recognised.
        bGetNewObj = True
        bRotTrans = False
        bVectors = True
        bPoints = False
        bPolys = False
        bVertCols = False
        bIndexCols = False

        For i = 0 To UBound(a)

            bNewObject = False

            sTemp = Trim(a(i))

            If sTemp <> "" Then

                ' bRotTrans is reused here to skip a texCoord block. Every line is ignored until
                ' one starting with ], so texture coordinates never reach the point or face
                ' handlers.
                If bRotTrans Then
                    If Left(sTemp, 1) = "]" Then bRotTrans = False
                Else
                    ' A whole-line comment becomes a C record with # turned into ;. The second
                    ' pass adds it to the note of the next item.
                    If Left(sTemp, 1) = "#" Then
                        sHead2 = sHead2 & "C" & vbTab & Replace(sTemp, "#", ";") & vbNewLine

                    Else
                        ' A trailing comment is cut off the data and kept in sHead behind a ;.
                        ' Every record written later appends and clears sHead, so the note rides
                        ' on the next record. Example: 0 1 2 # top leaves 0 1 2 as data and adds ;
                        ' top to sHead.
                        If InStr(sTemp, "#") > 0 Then
                            sHead = sHead & ";" & Right(sTemp, Len(sTemp) - InStr(sTemp, "#"))
                            sTemp = Left(sTemp, InStr(sTemp, "#") - 1)
                        End If


                        sTemp2 = LCase(sTemp)

                        ' The DEF and USE forms of texCoord both start the skip. The 13-character
                        ' test includes the trailing space.
                        If Left(sTemp2, 13) = "texcoord def " Then bRotTrans = True
                        If Left(sTemp2, 13) = "texcoord use " Then bRotTrans = True

                        If bRotTrans = False Then

                            ' A DEF line opens a named object. The name is the text after DEF up
                            ' to the first space or {, so DEF Box01 Transform{ gives Box01.
                            If Left(sTemp2, 4) = "def " Then

                                sTemp = Right(sTemp, Len(sTemp) - 4)
                                If InStr(sTemp, " ") > 0 Then
                                    objn = Left(sTemp, InStr(sTemp, " ") - 1)
                                ElseIf InStr(sTemp, "{") > 0 Then
                                    objn = Left(sTemp, InStr(sTemp, "{") - 1)
                                Else
                                    objn = sTemp
                                End If

                                If Not bGetNewObj Then
                                Else
                                    bGetNewObj = False
                                End If

                                ' Each DEF counts as an object for the M header, whatever node it
                                ' names. It also resets iSubPoly, the face count of the current
                                ' object, which the point-list rule reads.
                                oConv.iObjCnt = oConv.iObjCnt + 1
                                bNewObject = True

                                oConv.iSubPoly = 0

                                sHead2 = sHead2 & "N" & vbTab & objn
                                If sHead <> "" Then
                                    sHead2 = sHead2 & sHead & vbNewLine
                                Else
                                    sHead2 = sHead2 & vbNewLine
                                End If
                                sHead = ""
                                bRotTrans = False
                                fInColor = DefaultAlpha
                                sInAlpha = DefaultShadow
                                sEmpty = ""
                                bVectors = True
                                bPoints = False
                                bPolys = False
                                bVertCols = False
                                bIndexCols = False

                            End If

                            ' A point list opens an unnamed object only before any object exists
                            ' or once the current object already has faces. Example: DEF A,
                            ' point[, a coordIndex block with faces, then another point[ counts
                            ' two objects. The first point[ stays in A because A has no faces yet.
                            If Left(sTemp2, 6) = "point[" Then

                                If bGetNewObj = True Or (bGetNewObj = False And oConv.iSubPoly <> 0) Then
                                    oConv.iObjCnt = oConv.iObjCnt + 1
                                    bNewObject = True
                                    bGetNewObj = False
                                End If

                                bVectors = False
                                bPoints = True
                                bPolys = False
                                bVertCols = False
                                bIndexCols = False

                                oConv.iSubPoly = 0
                            End If

                            ' Face blocks turn bPolys on but leave bVectors on too, so field lines
                            ' inside them are still recognised.
                            If Left(sTemp2, 10) = "coordindex" Then

                                bVectors = True
                                bPoints = False
                                bPolys = True
                                bVertCols = False
                                bIndexCols = False

                            End If

                            If Left(sTemp2, 6) = "color[" Then

                                bVectors = False
                                bPoints = False
                                bPolys = False
                                bVertCols = True
                                bIndexCols = False

                            End If

                            If Left(sTemp2, 11) = "colorindex[" Then

                                bVectors = False
                                bPoints = False
                                bPolys = False
                                bVertCols = False
                                bIndexCols = True

                            End If

                            If bVectors Then

                                ' The first number written is oConv.Count - 1. The second pass
                                ' ignores it and applies the offset to whatever object it has
                                ' open.
                                If Left(sTemp2, 12) = "translation " And WRLTransformations = 1 Then

                                    sTemp = Right(sTemp, Len(sTemp) - 12)
                                    vA = Split(sTemp, " ")

                                    If UBound(vA) >= 2 Then
                                        sHead2 = sHead2 & "L" & vbTab & oConv.Count - 1 & "," & vA(0) & "," & vA(1) & "," & vA(2)
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If


                                End If

                                If Left(sTemp2, 9) = "rotation " And WRLTransformations = 1 Then

                                    sTemp = Right(sTemp, Len(sTemp) - 9)
                                    vA = Split(sTemp, " ")

                                    ' Only a four-value axis-angle rotation is used. Each axis
                                    ' component is multiplied by the angle, converted to degrees
                                    ' and rounded, and a negative result gets 360 added. Example:
                                    ' 0 1 0 -1.5708 gives 0, 270, 0.
                                    If UBound(vA) = 3 Then
                                        t1 = Math.Round(oVect.RadianToDegree(CDbl(vA(0)) * CDbl(vA(3))), 0)
                                        t2 = Math.Round(oVect.RadianToDegree(CDbl(vA(1)) * CDbl(vA(3))), 0)
                                        t3 = Math.Round(oVect.RadianToDegree(CDbl(vA(2)) * CDbl(vA(3))), 0)
                                        If t1 < 0 Then t1 = 360 + t1
                                        If t2 < 0 Then t2 = 360 + t2
                                        If t3 < 0 Then t3 = 360 + t3

                                        sHead2 = sHead2 & "R" & vbTab & oConv.Count - 1 & "," & t1 & "," & t2 & "," & t3
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If

                                End If

                                ' There must be exactly three numeric components. Each is scaled
                                ' by 255 and rounded with Math.Round's default round-half-to-even
                                ' rule, so 0.5 0.2 1 gives 128,51,255.
                                If Left(sTemp2, 13) = "diffusecolor " Then

                                    sTemp = Right(sTemp, Len(sTemp) - 13)
                                    vA = Split(sTemp, " ")

                                    If UBound(vA) = 2 Then
                                        If vA(0) <> "" And IsNumeric(vA(0)) And vA(1) <> "" And IsNumeric(vA(1)) And vA(2) <> "" And IsNumeric(vA(2)) Then

                                            vA(0) = Math.Round(255 * CDbl(vA(0)), 0)
                                            vA(1) = Math.Round(255 * CDbl(vA(1)), 0)
                                            vA(2) = Math.Round(255 * CDbl(vA(2)), 0)

                                            oConv.iColCnt = oConv.iColCnt + 1
                                            sHead2 = sHead2 & "I" & vbTab & CInt(vA(0)) & "," & CInt(vA(1)) & "," & CInt(vA(2))
                                            If sHead <> "" Then
                                                sHead2 = sHead2 & sHead & vbNewLine
                                            Else
                                                sHead2 = sHead2 & vbNewLine
                                            End If
                                            sHead = ""

                                        End If
                                    End If

                                End If

                                ' A transparency t is stored as opacity 255 × (1 − t). So 0.25
                                ' becomes 191 and 0 becomes 255.
                                If Left(sTemp2, 13) = "transparency " Then

                                    sTemp = Right(sTemp, Len(sTemp) - 13)

                                    If sTemp <> "" And IsNumeric(sTemp) Then
                                        sHead2 = sHead2 & "T" & vbTab & Math.Round(255 * (1 - CDbl(sTemp)), 0)
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If


                                End If
                            End If

                            ' A point line needs at least three space-separated values. Extra
                            ' values are dropped. Shorter lines, including the point[ line itself,
                            ' write nothing.
                            If bPoints Then

                                If Left(sTemp2, 1) = "]" Then

                                    bPoints = False

                                Else

                                    tA = Split(sTemp, " ")

                                    If UBound(tA) >= 2 Then
                                        oConv.iPntCnt = oConv.iPntCnt + 1
                                        sHead2 = sHead2 & "D" & vbTab & tA(0) & "," & tA(1) & "," & tA(2)
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If

                                End If

                            End If

                            ' WRLSection has already put one face per line with space-separated
                            ' indices. Any /suffix on an index is cut and non-numeric tokens are
                            ' dropped, so 4 5/1 6 gives P 4,5,6. A line with fewer than three
                            ' tokens, such as coordIndex[, adds no face.
                            If bPolys Then
                                Console.WriteLine("poly:" & sTemp2 & "|" & sTemp)
                                If Left(sTemp2, 1) = "]" Then
                                    bPolys = False
                                Else
                                    tA = Split(sTemp, " ")
                                    sPnt = ""
                                    If UBound(tA) >= 2 Then
                                        For iItem = 0 To UBound(tA)
                                            If InStr(tA(iItem), "/") > 0 Then tA(iItem) = Left(tA(iItem), InStr(tA(iItem), "/") - 1)
                                            If tA(iItem) <> "" And IsNumeric(tA(iItem)) Then
                                                sPnt = sPnt & tA(iItem)
                                                If iItem < UBound(tA) Then sPnt = sPnt & ","
                                            End If
                                        Next
                                    End If
                                    If sPnt <> "" Then
                                        oConv.iFaceCnt = oConv.iFaceCnt + 1
                                        ' iSubPoly feeds the point-list rule for this object.
                                        ' iFaceCnt is the running total for the header.
                                        oConv.iSubPoly = oConv.iSubPoly + 1
                                        sHead2 = sHead2 & "P" & vbTab & sPnt
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If
                                End If
                            End If

                            ' The first three tokens go through CDbl. A non-number raises and ends
                            ' the whole conversion through PROC_ERR.
                            If bVertCols Then
                                If Left(sTemp2, 1) = "]" Then

                                    bVertCols = False

                                Else

                                    tA = Split(sTemp, " ")
                                    If UBound(tA) >= 2 Then

                                        sHead2 = sHead2 & "V" & vbTab & CDbl(tA(0)) & "," & CDbl(tA(1)) & "," & CDbl(tA(2))
                                        If sHead <> "" Then
                                            sHead2 = sHead2 & sHead & vbNewLine
                                        Else
                                            sHead2 = sHead2 & vbNewLine
                                        End If
                                        sHead = ""
                                    End If
                                End If
                            End If

                            ' An O record is written for every line in this block, with no
                            ' token-count check. A line with no numeric token, such as colorIndex[
                            ' itself, gives an O record with empty data.
                            If bIndexCols Then
                                If Left(sTemp2, 1) = "]" Then
                                    bIndexCols = False
                                Else
                                    tA = Split(sTemp, " ")
                                    sPnt = ""
                                    For iItem = 0 To UBound(tA)
                                        If InStr(tA(iItem), "/") > 0 Then tA(iItem) = Left(tA(iItem), InStr(tA(iItem), "/") - 1)
                                        If tA(iItem) <> "" And IsNumeric(tA(iItem)) Then
                                            sPnt = sPnt & tA(iItem)
                                            If iItem < UBound(tA) Then sPnt = sPnt & ","
                                        End If
                                    Next
                                    sHead2 = sHead2 & "O" & vbTab & sPnt
                                    If sHead <> "" Then
                                        sHead2 = sHead2 & sHead & vbNewLine
                                    Else
                                        sHead2 = sHead2 & vbNewLine
                                    End If
                                    sHead = ""
                                End If
                            End If

                        End If

                    End If

                End If

            End If

            ' DoEvents runs once per line so the application keeps processing window messages
            ' during long files.
            My.Application.DoEvents()

        Next i

        ' The header goes first and holds the totals from this pass; the second pass skips it.
        ' Example: M #O:2,#C:1,#D:8,#P:6.
        sHead2 = "M" & vbTab & "#O:" & oConv.iObjCnt & ",#C:" & oConv.iColCnt & ",#D:" & oConv.iPntCnt & ",#P:" & oConv.iFaceCnt & vbNewLine & sHead2

        If DebuggingEnabled Then WriteFile(IO.Path.Combine(DebugPath, "debug_wrl_preprocdump.txt"), sHead2, True)

        ' All state is reset because the second pass rebuilds everything from the records alone.
        bGetNewObj = True

        a = Split(sHead2, vbNewLine, , vbTextCompare)

        bRotTrans = False
        sHead = ""
        iColor = 1
        fInColor = DefaultAlpha
        sInAlpha = DefaultShadow
        sEmpty = ""
        bVectors = False
        bPoints = False
        bPolys = False
        bVertCols = False
        bIndexCols = False
        sLastType = ""
        bVertexColors = False

        For i = 0 To UBound(a)

            sTemp = Trim(a(i))

            ' Only lines containing a tab are records. tA(1) is the text between the first and any
            ' second tab.
            If sTemp <> "" And InStr(sTemp, vbTab) > 0 Then

                tA = Split(sTemp, vbTab)

                sType = tA(0)
                sTemp = tA(1)

                ' Text after ";" on a data line is an inline note; it joins sHead and leaves the
                ' numeric fields.
                If (sType = "D" Or sType = "I" Or sType = "T" Or sType = "V") And InStr(sTemp, ";") > 0 Then
                    sHead = sHead & Mid(sTemp, InStr(sTemp, ";")) & vbNewLine
                    sTemp = Left(sTemp, InStr(sTemp, ";") - 1)
                End If

                bSkipLine = False

                ' C notes collect in sHead and attach to the next vector, polygon or colour added.
                ' Because they skip the rest of the loop, they never change sLastType or object
                ' boundaries.
                If sType = "C" Then
                    sHead = sHead & sTemp & vbNewLine
                    bSkipLine = True
                End If

                If sType = "M" Then bSkipLine = True

                'bSkipLine set to true for colors and mode so abort if that type of line
                If bSkipLine = False Then

                    ' Inside this block bVertexColors means "open a new object for this record".
                    bVertexColors = False

                    If sType = "N" Then
                        objn = sTemp
                        bVertexColors = True
                    End If

                    ' An unnamed point list starts a new object only when it follows nothing or the
                    ' current object already has faces. This mirrors the first-pass rule at the
                    ' point list, and keeps consecutive D lines in one object.
                    If Not bVertexColors And sType <> "C" And sType <> sLastType And sType = "D" AndAlso (sLastType = "" OrElse oConv.Objects(oConv.Count - 1).Polygons.Count > 0) Then
                        ' An unnamed object is called Object # followed by oConv.Count at this
                        ' moment.
                        objn = "Object #" & oConv.Count
                        bVertexColors = True
                    End If

                    ' The first non-skipped record of any kind opens an object. Every later
                    ' Objects(oConv.Count - 1) access therefore has a current object.
                    If bGetNewObj Then
                        bVertexColors = True
                    End If

                    If bVertexColors Then

                        If bGetNewObj = False Then

                            ' Before the previous object is left, per-face colours are applied
                            ' only when oVertCols holds one entry per polygon and oCols has
                            ' colours. Each entry then gets a palette index, which goes onto the
                            ' polygon with the same position.
                            If oVertCols.Count = oConv.Objects(oConv.Count - 1).Polygons.Count And oCols.Count > 0 Then

                                Call oVertCols.UpdateColors(oCols)

                                For iItem = 0 To oVertCols.Count - 1

                                    iVertColor = oConv.oColors.Add(0, oVertCols.Colors(iItem).R, oVertCols.Colors(iItem).G, oVertCols.Colors(iItem).B, "")
                                    oConv.Objects.Item(oConv.Count - 1).Polygons.UpdatePolyColorID(iItem, iVertColor)
                                    oConv.iSubCOl = oConv.iSubCOl + 1

                                Next

                            End If

                        Else

                            bGetNewObj = False

                        End If

                        ' NewObject makes the new object the last one, which every record below
                        ' addresses as oConv.Count - 1.
                        Call oConv.NewObject(objn)

                        bRotTrans = False
                        fInColor = DefaultAlpha
                        sInAlpha = DefaultShadow
                        sEmpty = ""

                        oCol = oConv.oColors.ColorInput(sBlue, sGreen, sRed)

                        bVectors = True
                        bPoints = False
                        bPolys = False
                        bVertCols = False
                        bIndexCols = False

                        oCols = Nothing
                        oVertCols = Nothing

                        ' Fresh holders per object, so the count check above is judged against one
                        ' object only.
                        oVertCols = New WRLVertexColors
                        oCols = New ColorList

                        oConv.iSubCOl = 0

                    End If

                    Select Case sType

                        Case "D"
                            vA = Split(sTemp, ",")
                            oConv.Objects.Item(oConv.Count - 1).Vectors.Add(CDbl(vA(0)), CDbl(vA(1)), CDbl(vA(2)), sHead)
                            sHead = ""

                        Case "P"
                            sPnt = sTemp
                            oConv.Objects.Item(oConv.Count - 1).Polygons.Add(sPnt, sHead, iColor, oCol, fInColor, sInAlpha, sEmpty)
                            sHead = ""

                        Case "I"
                            vA = Split(sTemp, ",")

                            iColor = oConv.oColors.Add(0, vA(0), vA(1), vA(2), sHead)
                            oCol = oConv.oColors.ColorInput(vA(0), vA(1), vA(2))
                            sHead = ""
                            oConv.iSubCOl = oConv.iSubCOl + 1

                        Case "T"
                            ' The 0–255 opacity text is converted to Integer on assignment.
                            fInColor = sTemp

                        Case "L"
                            vA = Split(sTemp, ",")
                            ' Field 0 is the first-pass index and is ignored. Fields 1 to 3 go to
                            ' the current last object.
                            oConv.SetObjectTranslation(oConv.Count - 1, vA(1), vA(2), vA(3))

                        Case "R"
                            vA = Split(sTemp, ",")
                            oConv.SetObjectRotation(oConv.Count - 1, vA(1), vA(2), vA(3))

                        Case "V"
                            vA = Split(sTemp, ",")
                            ' Vertex colours and colour-index lists go to oConv's oCL and oVCol
                            ' lists.
                            oConv.oCL.Add(CDbl(vA(0)), CDbl(vA(1)), CDbl(vA(2)))

                        Case "O"
                            sPnt = sTemp
                            oConv.oVCol.Add(sPnt)

                    End Select

                    ' sLastType holds the last non-skipped type. A run of D records, even with C
                    ' notes between them, therefore stays in one object.
                    sLastType = sType

                End If

            End If

            My.Application.DoEvents()

        Next i

        oVect = Nothing
        oCols = Nothing
        oVertCols = Nothing

        ' FinalizeOutput runs once, after every record has been replayed.
        oConv.FinalizeOutput()

        On Error GoTo 0

        Exit Sub
PROC_ERR:

        Err.Raise(Err.Number, Err.Source, Err.Description, Err.HelpFile, Err.HelpContext)

    End Sub

    ''' <summary>
    ''' Puts each {, [, ] and } on its own line, shrinks spacing to single spaces and strips spaces
    ''' at line ends and around commas. It then joins opening brackets back onto the keyword line,
    ''' so point [ ends as the line point[.
    ''' </summary>
    Private Function WRLCleanUp(ByVal sstr As String) As String

        sstr = Replace(sstr, "}", vbNewLine & "}" & vbNewLine, , -1, vbTextCompare)
        sstr = Replace(sstr, "]", vbNewLine & "]" & vbNewLine, , -1, vbTextCompare)
        sstr = Replace(sstr, "{", vbNewLine & "{" & vbNewLine, , -1, vbTextCompare)
        sstr = Replace(sstr, "[", vbNewLine & "[" & vbNewLine, , -1, vbTextCompare)

        ' Repeating the replace until no double space is left shrinks any run of spaces to one. A
        ' single pass would only halve each run.
        Do Until InStr(sstr, "  ", vbTextCompare) <= 0
            sstr = Replace(sstr, "  ", " ", , -1, vbTextCompare)
        Loop

        sstr = Replace(sstr, "  ", " ", , -1, vbTextCompare)

        Do Until InStr(sstr, " " & vbNewLine, vbTextCompare) <= 0
            sstr = Replace(sstr, " " & vbNewLine, vbNewLine, , -1, vbTextCompare)
        Loop

        ' One pass is enough for leading spaces because runs are already single.
        sstr = Replace(sstr, vbNewLine & " ", vbNewLine, , -1, vbTextCompare)

        Do Until InStr(sstr, " {", vbTextCompare) <= 0
            sstr = Replace(sstr, " {", "{", , -1, vbTextCompare)
        Loop

        sstr = Replace(sstr, " {", "{", , -1, vbTextCompare)

        Do Until InStr(sstr, " [", vbTextCompare) <= 0
            sstr = Replace(sstr, " [", "[", , -1, vbTextCompare)
        Loop

        sstr = Replace(sstr, " [", "[", , -1, vbTextCompare)

        Do Until InStr(sstr, " ,", vbTextCompare) <= 0
            sstr = Replace(sstr, " ,", ",", , -1, vbTextCompare)
        Loop

        sstr = Replace(sstr, " ,", ",", , -1, vbTextCompare)

        Do Until InStr(sstr, ", ", vbTextCompare) <= 0
            sstr = Replace(sstr, ", ", ",", , -1, vbTextCompare)
        Loop

        sstr = Replace(sstr, ", ", ",", , -1, vbTextCompare)

        ' Joining the bracket to its keyword makes the single tokens point[, color[ and
        ' coordIndex[ that ConvertObject tests for.
        sstr = Replace(sstr, vbNewLine & "{", "{", , -1, vbTextCompare)
        sstr = Replace(sstr, vbNewLine & "[", "[", , -1, vbTextCompare)

        ' Index lists are reshaped to one face per line, then point and colour lists to one triple
        ' per line.
        sstr = WRLSection(sstr, "coordIndex")
        sstr = WRLSection(sstr, "colorIndex")

        sstr = WRLSection2(sstr, "point[")
        sstr = WRLSection2(sstr, "color[")

        ' Blank lines left by the bracket splitting are dropped.
        Do Until InStr(sstr, vbNewLine & vbNewLine, vbTextCompare) <= 0
            sstr = Replace(sstr, vbNewLine & vbNewLine, vbNewLine, , -1, vbTextCompare)
        Loop

        Return sstr

    End Function

    ''' <summary>
    ''' Rewrites every Name[...] index list so that each run ending in -1 becomes its own line of
    ''' space-separated indices. The header stays on its own line and ] follows on the next.
    ''' Example: coordIndex[ 0,1,2,-1,3,4,5,-1 ] gives coordIndex[, 0 1 2, 3 4 5 and ].
    ''' </summary>
    Private Function WRLSection(ByVal sStr As String, ByVal Name As String) As String

        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim s1 As String
        Dim s2 As String
        Dim s3 As String
        Dim items() As String
        Dim testitem As String
        Dim intItem As Integer
        Dim stemp As String

        p1 = 1

        ' LCase on both sides makes the search case-insensitive. IndexOf is zero-based and starts
        ' at p1, and its -1 for "not found" ends the loop.
        Do Until LCase(sStr).IndexOf(LCase(Name), p1, Len(sStr) - p1) <= 0
            p2 = LCase(sStr).IndexOf(LCase(Name), p1, Len(sStr) - p1)
            If p2 > 0 Then
                ' s1 and s2 split the text one character before the match, so nothing is lost. s3
                ' then runs from there up to, but not including, the first ], and s2 keeps the ]
                ' onward.
                s1 = Left(sStr, p2 - 1)
                s2 = Right(sStr, Len(sStr) - p2 + 1)
                p3 = InStr(s2, "]", vbTextCompare)
                If p3 > 0 Then
                    s3 = Left(s2, p3 - 1)
                    s2 = Right(s2, Len(s2) - p3 + 1)

                    s3 = Replace(s3, vbNewLine, " ", , -1, vbTextCompare)
                    s3 = Replace(s3, "[", "[" & vbNewLine, , -1, vbTextCompare)

                    ' Each -1 ends one face in the list, so turning it into a line break puts
                    ' every face on its own line.
                    Do Until InStr(s3, "-1", vbTextCompare) <= 0 'Issue 45
                        s3 = Replace(s3, "-1", vbNewLine, , -1, vbTextCompare)
                    Loop
                    s3 = Replace(s3, "-1", vbNewLine, , -1, vbTextCompare)

                    stemp = ""

                    If InStr(s3, vbNewLine, vbTextCompare) > 0 Then
                        items = Split(s3, vbNewLine, , vbTextCompare)
                        For intItem = 0 To UBound(items)
                            testitem = Trim(items(intItem))
                            If testitem <> "" Then
                                ' Commas left at either end of a face by the split are trimmed
                                ' first. The remaining commas become spaces.
                                If Left(testitem, 1) = "," Then testitem = Right(testitem, Len(testitem) - 1)
                                If Right(testitem, 1) = "," Then testitem = Left(testitem, Len(testitem) - 1)
                                stemp = stemp & Trim(Replace(testitem, ",", " ", , -1, vbTextCompare)) & vbNewLine
                            End If
                        Next
                    Else
                        stemp = s3
                    End If

                    Do Until InStr(stemp, "  ", vbTextCompare) <= 0
                        stemp = Replace(stemp, "  ", " ", , -1, vbTextCompare)
                    Loop

                    stemp = Replace(stemp, "  ", " ", , -1, vbTextCompare)

                    sStr = s1 & vbNewLine & stemp & s2

                End If

                ' Moving p1 ten characters on starts the next search past the start of the name
                ' just rebuilt, so the same list is not matched again.
                p1 = p2 + 10

            End If

        Loop

        WRLSection = sStr

    End Function


    ''' <summary>
    ''' Works like WRLSection but for comma-separated triples. Line breaks and commas both become
    ''' line breaks, so point[ 1 2 3,4 5 6 ] gives point[, 1 2 3, 4 5 6 and ] once blank lines are
    ''' removed.
    ''' </summary>
    Private Function WRLSection2(ByVal sStr As String, ByVal Name As String) As String

        Dim p1 As Integer
        Dim p2 As Integer
        Dim p3 As Integer
        Dim s1 As String
        Dim s2 As String
        Dim s3 As String
        Dim stemp As String

        p1 = 1

        Do Until LCase(sStr).IndexOf(LCase(Name), p1, Len(sStr) - p1) <= 0
            p2 = LCase(sStr).IndexOf(LCase(Name), p1, Len(sStr) - p1)
            If p2 > 0 Then
                s1 = Left(sStr, p2 - 1)
                s2 = Right(sStr, Len(sStr) - p2 + 1)
                p3 = InStr(s2, "]", vbTextCompare)
                If p3 > 0 Then
                    s3 = Left(s2, p3 - 1)
                    s2 = Right(s2, Len(s2) - p3 + 1)

                    s3 = Replace(s3, vbNewLine, ",", , -1, vbTextCompare)
                    s3 = Replace(s3, "[", "[" & vbNewLine, , -1, vbTextCompare)

                    Do Until InStr(s3, ",", vbTextCompare) <= 0
                        s3 = Replace(s3, ",", vbNewLine, , -1, vbTextCompare)
                    Loop

                    s3 = Replace(s3, ",", vbNewLine, , -1, vbTextCompare)

                    ' A leading space is cut so each triple starts with its first number for the
                    ' space split in ConvertObject.
                    s3 = Replace(s3, vbNewLine & " ", vbNewLine, , -1, vbTextCompare)
                    stemp = s3


                    sStr = s1 & stemp & vbNewLine & s2

                End If

                p1 = p2 + 10

            End If

        Loop

        Return sStr

    End Function

    ''' <summary>
    ''' Strips the transparency keyword and returns the value, rounded to four decimals, times 255,
    ''' rounded to a whole number. So 0.25 gives 64 (from 63.75). A non-numeric value gives -1. This
    ''' scales t itself, whereas the T records hold 255 × (1 − t).
    ''' </summary>
    Private Function WRLGetTansp(ByVal sStr)

        sStr = Trim(Replace(sStr, "transparency ", "", , -1, vbTextCompare))

        If IsNumeric(sStr) Then

            Return Math.Round(255 * Math.Round(CDbl(sStr), 4), 0)

        Else

            Return -1

        End If

    End Function

End Class
End Namespace
