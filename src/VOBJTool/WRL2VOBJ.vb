Option Compare Text

Imports System.Math
Imports VOBJTool.Interfaces
Imports VOBJTool.Structures
Imports VOBJTool.ProgSettings

Namespace VOBJTool
Public Class WRL2VOBJ

    Public DefaultR, DefaultG, DefaultB As Integer
    ''' <summary>
    ''' DefaultShadow is passed to each polygon as its vcount and DefaultAlpha as its alpha until a
    ''' T record sets another; both return to these values whenever a new object is opened.
    ''' </summary>
    Public DefaultShadow, DefaultAlpha As Integer
    ''' <summary>
    ''' Only the value 1 lets translation and rotation lines become L and R records; any other value
    ''' drops them in the first walk.
    ''' </summary>
    Public WRLTransformations As Integer
    Public OutMessage As String
    Sub New()
        DefaultR = 128
        DefaultG = 128
        DefaultB = 128
        DefaultShadow = 10
        DefaultAlpha = 255
        WRLTransformations = 0
        OutMessage = ""
    End Sub

    ''' <summary>
    ''' The counters iObjCnt, iColCnt, iPntCnt, iFaceCnt and iSubPoly on oConv are raised from
    ''' whatever values they hold, never reset here, so the header totals include anything already
    ''' in them.
    ''' </summary>
    Sub ConvertObject(in3 As String, out3 As String, oConv As ConvertToVOBJ)
        Dim i As Integer
        Dim OldStr As String
        OldStr = ReadFile(in3)
        OldStr = GeneralCleanUp(OldStr)
        ' The walk below relies on this shape: each bracket and brace on its own line and list
        ' headers such as point[ written with the bracket attached.
        OldStr = WRLCleanUp(OldStr)
        OldStr = GeneralCleanUp(OldStr)
        ' With debugging on, the cleaned text is saved so the exact input of the first walk can be
        ' inspected.
        If DebuggingEnabled Then WriteFile(System.IO.Path.Combine(DebugPath, "debug_wrl_cleaned.txt"), OldStr, True)
        Dim vm As New VectorMath
        Dim vc As New WRLVertexColors
        Dim cList1 As New ColorList
        Dim pstr(), pstr2(), tstr() As String
        Dim k, l, start, start2 As Integer
        start = 1
        start2 = DefaultAlpha
        Dim vcount As Integer
        Dim vs, rstr, rstr2 As String
        vs = "" : rstr = "" : Dim vstr1 As String = ""
        Dim polydesc, objname, vstr As String
        Dim knp, igp As Boolean
        Dim addCR, idp, ifp, ilp, ixp As Boolean
        Dim octemp As String
        Dim prevoc As String
        Dim skipwrl As Boolean
        Dim ctemp As OColor
        Dim r, g, b
        ' The first walk keeps its state in flags: skipwrl inside a texture coordinate list, ifp
        ' in a point list, ilp in a face index list, idp in a colour list, ixp in a colour index
        ' list, and addCR while single-value fields may be read.
        pstr = Split(OldStr, vbNewLine)
        vcount = DefaultShadow
        idp = False : ifp = False : ilp = False : ixp = False
        rstr = "" : octemp = "" : polydesc = ""
        knp = True : igp = False : addCR = True
        For i = 0 To UBound(pstr)
            igp = False
            vstr1 = Trim(pstr(i))
            If Not vstr1 = "" Then
                ' While skipping, every line is ignored until one starting with a closing bracket,
                ' so texture coordinates never reach the point or index branches.
                If skipwrl Then
                    If Left(vstr1, 1) = "]" Then skipwrl = False
                Else
                    ' Whole-line comments become C records at once, rather than waiting in rstr
                    ' like inline ones.
                    If Left(vstr1, 1) = "#" Then
                        vs = vs & "C" & vbTab & Replace(vstr1, "#", ";") & vbNewLine
                    Else
                        ' Text after the first # is queued in rstr with a leading semicolon and
                        ' the rest of the line is parsed alone; rstr keeps growing until some
                        ' record below writes it out, so several inline comments can land on one
                        ' record.
                        If InStr(vstr1, "#") > 0 Then
                            rstr = rstr & ";" & Right(vstr1, Len(vstr1) - InStr(vstr1, "#"))
                            vstr1 = Trim(Left(vstr1, InStr(vstr1, "#") - 1))
                        End If
                        rstr2 = Trim(LCase(vstr1))
                        ' Both tests use the lowercased copy, so any letter case of the keyword
                        ' starts skipping; the closing bracket of that list ends it.
                        If Left(rstr2, 13) = "texcoord def " Then skipwrl = True
                        If Left(rstr2, 13) = "texcoord use " Then skipwrl = True
                        If Not skipwrl Then
                            ' The name runs from after DEF to the first space or, failing that,
                            ' the first brace, so DEF Foo Transform{ gives Foo. The line counts
                            ' one object, zeroes iSubPoly and clears every list mode, so the new
                            ' object starts outside any list.
                            If Left(rstr2, 4) = "def " Then
                                vstr1 = Right(vstr1, Len(vstr1) - 4)
                                If InStr(vstr1, " ") > 0 Then
                                    objname = Left(vstr1, InStr(vstr1, " ") - 1)
                                ElseIf InStr(vstr1, "{") > 0 Then
                                    objname = Left(vstr1, InStr(vstr1, "{") - 1)
                                Else
                                    objname = vstr1
                                End If
                                If Not knp Then
                                Else
                                    knp = False
                                End If
                                oConv.iObjCnt = oConv.iObjCnt + 1
                                igp = True : oConv.iSubPoly = 0
                                vs = vs & "N" & vbTab & objname
                                If rstr <> "" Then
                                    vs = vs & rstr & vbNewLine
                                Else
                                    vs = vs & vbNewLine
                                End If
                                rstr = ""
                                skipwrl = False : start2 = DefaultAlpha : vcount = DefaultShadow : polydesc = ""
                                addCR = True : ifp = False : ilp = False : ixp = False : idp = False
                            End If
                            If Left(rstr2, 6) = "point[" Then
                                ' And binds tighter than Or, so this is knp Or (not knp and
                                ' iSubPoly <> 0): a point list counts a new object when none has
                                ' been counted or faces were recorded since the last count, but
                                ' not straight after a DEF, which already counted and zeroed
                                ' iSubPoly.
                                If knp Or Not knp And Not oConv.iSubPoly = 0 Then
                                    oConv.iObjCnt = oConv.iObjCnt + 1
                                    igp = True : knp = False
                                End If
                                addCR = False : ifp = True : ilp = False : idp = False : ixp = False : oConv.iSubPoly = 0
                            End If
                            ' The first test already covers the bracketed form. Face lists leave
                            ' addCR on, unlike the other lists, so single-value fields are still
                            ' looked at inside one.
                            If Left(rstr2, 10) = "coordindex" Or Left(rstr2, 11) = "coordindex[" Then
                                addCR = True : ifp = False : ilp = True : idp = False : ixp = False
                            End If
                            If Left(rstr2, 6) = "color[" Or Left(rstr2, 13) = "diffusecolor[" Then
                                addCR = False : ifp = False : ilp = False : idp = True : ixp = False
                            End If
                            If Left(rstr2, 11) = "colorindex[" Then
                                addCR = False : ifp = False : ilp = False : idp = False : ixp = True
                            End If
                            ' Single-value fields are read only outside point, colour and colour
                            ' index lists, so a list entry is never taken for one.
                            If addCR Then
                                If Left(rstr2, 12) = "translation " And WRLTransformations = 1 Then
                                    vstr1 = Right(vstr1, Len(vstr1) - 12)
                                    pstr2 = Split(vstr1, " ")
                                    ' Fields after the third are ignored; with fewer than three
                                    ' the line yields nothing.
                                    If UBound(pstr2) >= 2 Then
                                        vs = vs & "L" & vbTab & CStr(oConv.iObjCnt - 1) & "," & pstr2(0) & "," & pstr2(1) & "," & pstr2(2)
                                        If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                        rstr = ""
                                    End If
                                End If
                                If Left(rstr2, 9) = "rotation " And WRLTransformations = 1 Then
                                    vstr1 = Right(vstr1, Len(vstr1) - 9)
                                    pstr2 = Split(vstr1, " ")
                                    ' Exactly four fields are needed: axis x, y, z and an angle.
                                    ' Each axis part times the angle goes through
                                    ' vm.RadianToDegree and is rounded, and a negative result gets
                                    ' 360 added, so -90 is written as 270.
                                    If UBound(pstr2) = 3 Then
                                        Dim x0, y0, z0 As Double
                                        x0 = Round(vm.RadianToDegree(pstr2(0) * pstr2(3)), 0)
                                        y0 = Round(vm.RadianToDegree(pstr2(1) * pstr2(3)), 0)
                                        z0 = Round(vm.RadianToDegree(pstr2(2) * pstr2(3)), 0)
                                        If x0 < 0 Then x0 = 360 + x0
                                        If y0 < 0 Then y0 = 360 + y0
                                        If z0 < 0 Then z0 = 360 + z0
                                        vs = vs & "R" & vbTab & CStr(oConv.iObjCnt - 1) & "," & x0 & "," & y0 & "," & z0
                                        If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                        rstr = ""
                                    End If
                                End If
                                If Left(rstr2, 13) = "diffusecolor " Then
                                    vstr1 = Right(vstr1, Len(vstr1) - 13)
                                    pstr2 = Split(vstr1, " ")
                                    ' Each value is scaled by 255 and rounded, so 0.2 0.4 1
                                    ' becomes 51,102,255; a line with a missing or non-numeric
                                    ' value is dropped.
                                    If UBound(pstr2) = 2 Then
                                        If pstr2(0) <> "" And IsNumeric(pstr2(0)) _
                                            And pstr2(1) <> "" And IsNumeric(pstr2(1)) _
                                            And pstr2(2) <> "" And IsNumeric(pstr2(2)) Then
                                            pstr2(0) = CStr(Round((255 * pstr2(0)), 0))
                                            pstr2(1) = CStr(Round((255 * pstr2(1)), 0))
                                            pstr2(2) = CStr(Round((255 * pstr2(2)), 0))
                                            oConv.iColCnt = oConv.iColCnt + 1
                                            vs = vs & "I" & vbTab & CInt(pstr2(0)) & "," & CInt(pstr2(1)) & "," & CInt(pstr2(2))
                                            If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                            rstr = ""
                                        End If
                                    End If
                                End If
                                If Left(rstr2, 13) = "transparency " Then
                                    vstr1 = Right(vstr1, Len(vstr1) - 13)
                                    If Not vstr1 = "" And IsNumeric(vstr1) Then
                                        ' Transparency becomes alpha as 255 times one minus the
                                        ' value, so 0 gives 255 and 0.25 gives 191.
                                        vs = vs & "T" & vbTab & CStr(Round((255 * (1 - vstr1)), 0))
                                        If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                        rstr = ""
                                    End If
                                End If
                            End If
                            ' Inside a point list each line with at least three fields gives one D
                            ' record of the first three; the point[ header has a single field and
                            ' is passed over, and a closing bracket ends the list.
                            If ifp Then
                                If Left(rstr2, 1) = "]" Then
                                    ifp = False
                                Else
                                    pstr2 = Split(vstr1, " ")
                                    If UBound(pstr2) >= 2 Then
                                        oConv.iPntCnt = oConv.iPntCnt + 1
                                        vs = vs & "D" & vbTab & pstr2(0) & "," & pstr2(1) & "," & pstr2(2)
                                        If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                        rstr = ""
                                    End If
                                End If
                            End If
                            If ilp Then
                                If Left(rstr2, 1) = "]" Then
                                    ilp = False
                                Else
                                    pstr2 = Split(vstr1, " ")
                                    octemp = ""
                                    If UBound(pstr2) >= 2 Then
                                        For k = 0 To UBound(pstr2)
                                            If InStr(pstr2(k), "/") > 0 Then pstr2(k) = Left(pstr2(k), InStr(pstr2(k), "/") - 1)
                                            If Not pstr2(k) = "" And IsNumeric(pstr2(k)) Then
                                                octemp = octemp & pstr2(k)
                                                If k < UBound(pstr2) Then octemp = octemp & ","
                                            End If
                                        Next
                                    End If
                                    If octemp <> "" Then
                                        oConv.iFaceCnt = oConv.iFaceCnt + 1
                                        oConv.iSubPoly = oConv.iSubPoly + 1
                                        vs = vs & "P" & vbTab & octemp
                                        If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                        rstr = ""
                                    End If
                                End If
                            End If
                            If idp Then
                                If Left(rstr2, 1) = "]" Then
                                    idp = False
                                Else
                                    pstr2 = Split(vstr1, " ")
                                    ' Lines with fewer than three values, the color[ header among
                                    ' them, give no record.
                                    If UBound(pstr2) >= 2 Then
                                        ' Values are scaled to 0 to 255 only when all three are
                                        ' numeric. Otherwise the line is skipped.
                                        If pstr2(0) <> "" And IsNumeric(pstr2(0)) And pstr2(1) <> "" And IsNumeric(pstr2(1)) And pstr2(2) <> "" And IsNumeric(pstr2(2)) Then
                                            pstr2(0) = CStr(Round((255 * pstr2(0)), 0))
                                            pstr2(1) = CStr(Round((255 * pstr2(1)), 0))
                                            pstr2(2) = CStr(Round((255 * pstr2(2)), 0))
                                            vs = vs & "I" & vbTab & CInt(pstr2(0)) & "," & CInt(pstr2(1)) & "," & CInt(pstr2(2))
                                            If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                            rstr = ""
                                            oConv.iColCnt = oConv.iColCnt + 1
                                        End If
                                    End If
                                End If
                            End If
                            If ixp Then
                                If Left(rstr2, 1) = "]" Then
                                    ixp = False
                                Else
                                    ' Unlike the face branch, an O record is written for every
                                    ' line of the list even when no index is numeric, so the
                                    ' colorIndex[ header line itself yields an O record with
                                    ' nothing after the tab.
                                    pstr2 = Split(vstr1, " ")
                                    octemp = ""
                                    For k = 0 To UBound(pstr2)
                                        If InStr(pstr2(k), "/") > 0 Then pstr2(k) = Left(pstr2(k), (InStr(pstr2(k), "/") - 1))
                                        If Not pstr2(k) = "" And IsNumeric(pstr2(k)) Then
                                            octemp = octemp & pstr2(k)
                                            If k < UBound(pstr2) Then
                                                octemp = octemp & ","
                                            End If
                                        End If
                                    Next
                                    vs = vs & "O" & vbTab & octemp
                                    If rstr <> "" Then vs = vs & rstr & vbNewLine Else vs = vs & vbNewLine
                                    rstr = ""
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Runs once per line so the application keeps processing its messages during long
            ' files.
            My.Application.DoEvents()
        Next i
        ' The header goes first; the second walk only marks it as skipped through newpoly2.
        vs = "M" & vbTab & "#O:" & CStr(oConv.iObjCnt) & ",#C:" & CStr(oConv.iColCnt) & ",#D:" & CStr(oConv.iPntCnt) & ",#P:" & CStr(oConv.iFaceCnt) & vbNewLine & vs
        If DebuggingEnabled Then WriteFile(System.IO.Path.Combine(DebugPath, "debug_wrl_preprocdump.txt"), vs, True)
        knp = True
        pstr = Split(vs, vbNewLine)
        ' The second walk reuses the first walk's variables, so each is reset; knp is true again
        ' so the first processed record opens an object.
        skipwrl = False : rstr = "" : start = 1 : start2 = DefaultAlpha : vcount = DefaultShadow : polydesc = "" : addCR = False : ifp = False : ilp = False : idp = False : ixp = False
        Dim newpoint As Boolean
        ' newobj2 records that a run of P records has ended and newpoint2 that a run of D records
        ' has ended; both stay set until the next object is opened.
        Dim newpoly2, newpoint2, newobj2
        prevoc = "" : newpoint = False : newobj2 = False : newpoint2 = False
        For i = 0 To UBound(pstr)
            vstr1 = Trim(pstr(i))
            ' Lines without a tab carry no record and are skipped.
            If Not vstr1 = "" And InStr(vstr1, vbTab) > 0 Then
                tstr = Split(vstr1, vbTab)
                octemp = tstr(0)
                vstr1 = tstr(1)
                newpoly2 = False
                ' Text after ";" on a point, colour, transparency or colour value record is an
                ' inline comment; it joins rstr and leaves the numeric fields.
                If (octemp = "D" Or octemp = "I" Or octemp = "T" Or octemp = "V") And InStr(vstr1, ";") > 0 Then
                    rstr = rstr & Mid(vstr1, InStr(vstr1, ";")) & vbNewLine
                    vstr1 = Left(vstr1, InStr(vstr1, ";") - 1)
                End If
                If octemp = "C" Then
                    rstr = rstr & vstr1 & vbNewLine
                    newpoly2 = True
                End If
                If octemp = "M" Then newpoly2 = True
                ' These run for every record, C and M included, before the skip below; since only
                ' processed records set prevoc, in the sequence P, C, P the C is what sets
                ' newobj2.
                If Not prevoc = octemp And prevoc = "P" Then newobj2 = True
                If Not prevoc = octemp And prevoc = "D" Then newpoint2 = True
                If newpoly2 = False Then
                    newpoint = False
                    If octemp = "N" Then
                        objname = vstr1
                        newpoint = True
                    End If
                    If (octemp = "V" Or octemp = "I") And (newobj2 = True) And newpoint2 = True Then
                        objname = "Object #" & CStr(oConv.Count)
                        newpoint = True
                    End If
                    ' A D record right at the start or directly after a face opens an unnamed
                    ' object, so a point list that follows faces starts a separate object; Not
                    ' newpoint keeps a name already set above.
                    If Not newpoint And Not octemp = "C" And Not octemp = prevoc And octemp = "D" And (prevoc = "" Or prevoc = "P") Then
                        objname = "Object #" & CStr(oConv.Count)
                        newpoint = True
                    End If
                    ' The first processed record always opens an object, so records before any N
                    ' or D still have a target.
                    If knp Then newpoint = True
                    If newpoint Then
                        ' Before the next object is opened, the finished one can take per-polygon
                        ' colours: only when vc has one entry per polygon and cList1 is non-empty
                        ' is each colour added to oColors and its returned id set on the polygon
                        ' of the same index. An exception only prints a fixed label.
                        If Not knp Then
                            Try
                                If vc.Count = oConv.Objects(oConv.Count - 1).Polygons.Count And cList1.Count > 0 Then
                                    vc.UpdateColors(cList1)
                                    For k = 0 To (vc.Count - 1)
                                        l = oConv.oColors.Add(0, CInt(vc.Colors(k).R), CInt(vc.Colors(k).G), CInt(vc.Colors(k).B), "")
                                        oConv.Objects(oConv.Count - 1).Polygons.UpdatePolyColorID(k, l)
                                        oConv.iSubCOl = oConv.iSubCOl + 1
                                    Next k
                                End If
                            Catch ex As Exception
                                Console.WriteLine("WRL Convert FIRST")
                            End Try
                        Else
                            knp = False
                        End If
                        Try
                            oConv.NewObject(objname)
                            skipwrl = False : start2 = DefaultAlpha : vcount = DefaultShadow : polydesc = ""
                            ctemp = oConv.oColors.ColorInput(DefaultR, DefaultG, DefaultB)
                            addCR = True : ifp = False : ilp = False : idp = False : ixp = False
                            cList1 = Nothing : vc = Nothing : vc = New WRLVertexColors : cList1 = New ColorList
                            oConv.iSubCOl = 0
                            newobj2 = False : newpoint2 = False
                        Catch ex As Exception
                            Console.WriteLine("WRL New Object")
                        End Try
                    End If
                    Select Case octemp
                        Case "D" 'set point
                            Try
                                ' Missing fields raise an exception that is printed and skips just
                                ' this record; every case below behaves the same way.
                                pstr2 = Split(vstr1, ",")
                                oConv.Objects(oConv.Count - 1).Vectors.Add(pstr2(0), pstr2(1), pstr2(2), rstr)
                                rstr = ""
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Data Point")
                            End Try
                        Case "P"  'add polylist
                            Try
                                vstr = vstr1
                                oConv.Objects(oConv.Count - 1).Polygons.Add(vstr, rstr, start, ctemp, start2, vcount, polydesc)
                                rstr = ""
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Poly")
                            End Try
                        Case "I" ' add color to colorlist
                            Try
                                pstr2 = Split(vstr1, ",")
                                start = oConv.oColors.Add(0, pstr2(0), pstr2(1), pstr2(2), rstr)
                                ctemp = oConv.oColors.ColorInput(pstr2(0), pstr2(1), pstr2(2))
                                rstr = ""
                                oConv.iSubCOl = oConv.iSubCOl + 1
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Color")
                            End Try
                        Case "T" 'set transparency
                            ' The text is converted on assignment and is already on the 0 to 255
                            ' scale made by the first walk.
                            start2 = vstr1
                        Case "L" ' set translation
                            Try
                                pstr2 = Split(vstr1, ",")
                                ' The first field is the object index written by the first walk,
                                ' followed by the three values; rotation works the same way.
                                oConv.SetObjectTranslation(pstr2(0), pstr2(1), pstr2(2), pstr2(3))
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Translation")
                            End Try
                        Case "R" 'set rotation
                            Try
                                pstr2 = Split(vstr1, ",")
                                oConv.SetObjectRotation(pstr2(0), pstr2(1), pstr2(2), pstr2(3))
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Rotation")
                            End Try
                        Case "V" ' set color values (0.0 - 1.0)
                            Try
                                pstr2 = Split(vstr1, ",")
                                oConv.oCL.Add(pstr2(0), pstr2(1), pstr2(2))
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Color Values")
                            End Try
                        Case "O" ' set color points
                            Try
                                vstr = vstr1
                                oConv.oVCol.Add(vstr)
                            Catch ex As Exception
                                Console.WriteLine("WRL Add Color Points")
                            End Try
                    End Select
                    prevoc = octemp
                End If
            End If
            My.Application.DoEvents()
        Next i
        vm = Nothing
        cList1 = Nothing
        vc = Nothing
        Try
            ' Output errors are written to the console and passed on to the caller.
            oConv.FinalizeOutput()
        Catch ex As Exception
            Console.WriteLine("WRL Finalize Output")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Brackets and braces are split onto their own lines, runs of spaces collapsed, and spaces
    ''' beside line breaks, before opening brackets and around commas removed. Opening brackets are
    ''' then joined back onto the line before them, so point [ becomes point[ and DEF Foo Transform
    ''' { becomes DEF Foo Transform{, the forms ConvertObject tests for.
    ''' </summary>
    Private Function WRLCleanUp(sstr As String) As String
        Dim temp As String
        temp = sstr
        temp = Replace(temp, "}", vbNewLine & "}" & vbNewLine)
        temp = Replace(temp, "]", vbNewLine & "]" & vbNewLine)
        temp = Replace(temp, "{", vbNewLine & "{" & vbNewLine)
        temp = Replace(temp, "[", vbNewLine & "[" & vbNewLine)
        ' One Replace shortens a run of spaces without always ending it, so it repeats until no
        ' double space remains.
        Do Until Not InStr(temp, "  ") > 0
            temp = Replace(temp, "  ", " ")
        Loop
        temp = Replace(temp, "  ", " ")
        Do Until Not InStr(temp, " " & vbNewLine) > 0
            temp = Replace(temp, " " & vbNewLine, vbNewLine)
        Loop
        ' After the collapse a line can start with at most one space, so one pass is enough.
        temp = Replace(temp, vbNewLine & " ", vbNewLine)
        Do Until Not InStr(temp, " {") > 0
            temp = Replace(temp, " {", "{")
        Loop
        temp = Replace(temp, " {", "{")
        Do Until Not InStr(temp, " [") > 0
            temp = Replace(temp, " [", "[")
        Loop
        temp = Replace(temp, " [", "[")
        Do Until Not InStr(temp, " ,") > 0
            temp = Replace(temp, " ,", ",")
        Loop
        temp = Replace(temp, " ,", ",")
        Do Until Not InStr(temp, ", ") > 0
            temp = Replace(temp, ", ", ",")
        Loop
        temp = Replace(temp, ", ", ",")
        temp = Replace(temp, vbNewLine & "{", "{")
        temp = Replace(temp, vbNewLine & "[", "[")
        ' These run after the joins, so each header already carries its bracket. Matching is by
        ' substring, so color[ also finds the end of diffuseColor[.
        temp = WRLSection(temp, "coordIndex")
        temp = WRLSection(temp, "colorIndex")
        temp = WRLSection2(temp, "point[")
        temp = WRLSection2(temp, "color[")
        ' Both list rewrites can leave empty lines, which are removed here.
        Do Until Not InStr(temp, vbNewLine & vbNewLine) > 0
            temp = Replace(temp, vbNewLine & vbNewLine, vbNewLine)
        Loop
        Return temp
    End Function

    ''' <summary>
    ''' Rewrites each face or colour index list found by Name so each line holds one face, its
    ''' indices separated by single spaces. The text is cut around the match: part21 runs up to the
    ''' first closing bracket after it, and part3 keeps that bracket and all that follows.
    ''' </summary>
    Private Function WRLSection(sStr As String, Name As String) As String
        Dim k1, pos1, pos2, k As Integer
        Dim part1, part2, part3, part21, part22, X As String
        k1 = 1
        ' Only a match at an index above zero is handled, and the loop ends once no match remains
        ' past k1.
        Do Until Not LCase(sStr).IndexOf(LCase(Name), k1, Len(sStr) - k1) > 0
            pos1 = LCase(sStr).IndexOf(LCase(Name), k1, Len(sStr) - k1)
            If pos1 > 0 Then
                part1 = Left(sStr, pos1 - 1)
                part2 = Right(sStr, Len(sStr) - pos1 + 1)
                pos2 = InStr(part2, "]")
                ' Without a closing bracket the text stays as it is, but the search still moves
                ' on.
                If pos2 > 0 Then
                    part21 = Left(part2, pos2 - 1)
                    part3 = Right(part2, Len(part2) - pos2 + 1)
                    part21 = Replace(part21, vbNewLine, " ")
                    part21 = Replace(part21, "[", "[" & vbNewLine)
                    Do Until Not InStr(part21, "-1") > 0
                        part21 = Replace(part21, "-1", vbNewLine)
                    Loop
                    part21 = Replace(part21, "-1", vbNewLine)
                    part22 = ""
                    ' A body with neither a bracket nor -1 has no line break at this point and is
                    ' kept as it stands, commas included.
                    If InStr(part21, vbNewLine) > 0 Then
                        Dim sarr() As String
                        sarr = Split(part21, vbNewLine)
                        For k = 0 To UBound(sarr)
                            X = Trim(sarr(k))
                            If Not X = "" Then
                                If Left(X, 1) = "," Then X = Right(X, Len(X) - 1)
                                If Right(X, 1) = "," Then X = Left(X, Len(X) - 1)
                                part22 = part22 & Trim(Replace(X, ",", " ")) & vbNewLine
                            End If
                        Next
                    Else
                        part22 = part21
                    End If
                    Do While InStr(part22, "  ") > 0
                        part22 = Replace(part22, "  ", " ")
                    Loop
                    part22 = Replace(part22, "  ", " ")
                    sStr = part1 & vbNewLine & part22 & part3
                End If
                ' The next search starts ten characters past this match, so the rewritten list is
                ' not matched again at the same place.
                k1 = pos1 + 10
            End If
        Loop
        Return sStr
    End Function
    ''' <summary>
    ''' Puts each comma-separated entry of a point or colour list on its own line, so that every
    ''' line in the first pass holds one "x y z" triple. A line break separates entries as a comma
    ''' does.
    ''' </summary>
    Private Function WRLSection2(sStr As String, Name As String) As String
        Dim k1, pos1, pos2 As Integer
        Dim part1, part2, part21, part22, part3 As String
        k1 = 1
        Do Until Not LCase(sStr).IndexOf(LCase(Name), k1, Len(sStr) - k1) > 0
            pos1 = LCase(sStr).IndexOf(LCase(Name), k1, Len(sStr) - k1)
            If pos1 > 0 Then
                part1 = Left(sStr, pos1 - 1)
                part2 = Right(sStr, Len(sStr) - pos1 + 1)
                pos2 = InStr(part2, "]")
                If pos2 > 0 Then
                    part21 = Left(part2, pos2 - 1)
                    part3 = Right(part2, Len(part2) - pos2 + 1)
                    ' Example: the body 0 0 0,1 0 0,0 1 0 gives the lines '0 0 0', '1 0 0' and '0
                    ' 1 0'; an empty entry leaves a blank line, which WRLCleanUp removes
                    ' afterwards.
                    part21 = Replace(part21, vbNewLine, ",")
                    part21 = Replace(part21, "[", "[" & vbNewLine)
                    Do Until Not InStr(part21, ",") > 0
                        part21 = Replace(part21, ",", vbNewLine)
                    Loop
                    part21 = Replace(part21, ",", vbNewLine)
                    part21 = Replace(part21, vbNewLine & " ", vbNewLine)
                    part22 = part21
                    ' Unlike WRLSection, no extra line break goes before the rewritten list, and
                    ' one is added before the closing bracket.
                    sStr = part1 & part22 & vbNewLine & part3
                End If
                k1 = pos1 + 10
            End If
        Loop
        Return (sStr)
    End Function

    ''' <summary>
    ''' Rounds the number after transparency to four decimals and scales it by 255, so transparency
    ''' 0.2 gives 51, while a non-numeric value gives -1. The value is scaled directly, whereas
    ''' ConvertObject scales one minus it.
    ''' </summary>
    Private Function WRLGetTansp(sStr)
        Dim dStr
        sStr = Trim(Replace(sStr, "transparency ", ""))
        If IsNumeric(sStr) Then
            dStr = Round(255 * Round(CDbl(sStr), 4), 0)
        Else
            dStr = -1
        End If
        Return dStr
    End Function

End Class
End Namespace
