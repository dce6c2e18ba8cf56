' Converts a node text file and its matching rectangle text file into one vector-object text file
' made of a header, Data lines and Poly lines. ConvertObject reads both files and sends each node
' line to GetDataP and each rectangle line to GetPoly. It keeps running counts in class fields,
' which it resets at the start of each call. GetPoly turns a 16-number grid line into quad
' polygons and passes each one through PrepPolyData, which appends the colour, alpha and shadow
' values. The finished text is written once, and an HTML summary is appended to OutMessage.
Option Compare Text

Namespace VOBJTool
Public Class Txt2Vobj
    ''' <summary>
    ''' The three colour components are written only to the single "Color 1" header line, and the
    ''' header always declares Colors=1.
    ''' </summary>
    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    ''' <summary>
    ''' DefaultShadow and DefaultAlpha are copied into every polygon line, because the rectangle
    ''' input has no per-polygon values.
    ''' </summary>
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255

    ' This code handles the translation of OSD-style vector data in the following types:
    '   \Scripts2\Objects\
    '          \globes\      

    '   File names will traditionally be xxx_nodes.txt and xxx_rectangles.txt where nodes and polys
    '   are in separate files.

    Public OutMessage As String = ""

    Private iNumOSDMPoly As Integer

    ''' <summary>
    ''' Per-conversion state: sData and sPoly collect the output blocks, and iData and iPoly count
    ''' points and surfaces. ConvertObject resets these before parsing, so one instance must not
    ''' start a second conversion while another is running, which the DoEvents calls could allow.
    ''' </summary>
    Private sName As String
    Private sData As String
    Private sPoly As String

    Private iData As Integer
    Private iPoly As Integer

    Private sRectData As String     ' added to assemble text from seperate rectangle text files

    ''' <summary>
    ''' The output is built in three steps: parse the node lines into Data text, parse the rectangle
    ''' lines into Poly text, then put a header in front whose counts come from those two passes.
    ''' The header therefore cannot be written before both loops finish.
    ''' </summary>
    Public Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)
        Dim sObOut As String
        Dim sLines() As String
        Dim sLine As String
        Dim sTmp As String
        Dim i As Integer

        Dim sOutText As String
        Dim sPrep As String

        sTmp = Interfaces.ReadFile(in3)

        ' The rectangle path comes from the node path, so "globe_nodes.txt" becomes
        ' "globe_rectangles.txt". If in3 does not contain "_nodes.", the same file is read a
        ' second time as rectangle data.
        sRectData = Interfaces.ReadFile(Replace(in3, "_nodes.", "_rectangles."))
        ' If the rectangle text is empty, the method returns before anything is written, and
        ' OutMessage is left unchanged.
        If sRectData = "" Then Exit Sub
        sTmp = Interfaces.GeneralCleanUp(sTmp)
        sRectData = Interfaces.GeneralCleanUp(sRectData)

        ' sName is the node file's name without its extension, including the "_nodes" part. It
        ' appears both in the Name= header line and in the report.
        sName = IO.Path.GetFileNameWithoutExtension(in3)
        iPoly = 0
        iData = 0
        sData = ""
        sPoly = ""


        ' Text is split only on CRLF pairs. After cleanup, text that contains no CRLF is not
        ' parsed at all and adds no points.
        If InStr(sTmp, vbCrLf, CompareMethod.Text) > 0 Then
            sLines = Split(sTmp, vbCrLf, , CompareMethod.Text)
            For i = 0 To UBound(sLines)
                sLine = Trim(sLines(i))
                If sLine <> "" Then
                    ' Only accepted lines raise iData. The rectangle file's 1-based vertex numbers
                    ' therefore refer to the order of accepted node lines, and a rejected node
                    ' line shifts every later index.
                    sPrep = GetDataP(sLine, oConv)
                    If sPrep <> "" Then
                        iData = iData + 1
                        sData = sData + sPrep
                    End If
                End If
                ' DoEvents lets the UI process messages during long files.
                My.Application.DoEvents()
            Next
        End If

        If InStr(sRectData, vbCrLf, CompareMethod.Text) > 0 Then
            sLines = Split(sRectData, vbCrLf, , CompareMethod.Text)
            For i = 0 To UBound(sLines)
                sLine = Trim(sLines(i))
                If sLine <> "" Then
                    ' iPoly is passed ByRef, and GetPoly adds its polygon count to it directly.
                    ' This is how the Surfaces= total is kept.
                    sPrep = GetPoly(sLine, iPoly)
                    If sPrep <> "" Then
                        sPoly = sPoly + sPrep
                    End If
                End If
                My.Application.DoEvents()
            Next
        End If


        ' Example header for object "globe_nodes" with 40 accepted points, 9 polygons and the
        ' default colour: FX=Vector, Name=globe_nodes, Points=40, Surfaces=9, Colors=1, then
        ' "Color 1, 128,128,128". Blank lines follow the Name and Colors lines and the colour
        ' line.
        sObOut = "FX=Vector" & vbCrLf
        sObOut = sObOut & "Name=" & sName & vbCrLf & vbCrLf
        sObOut = sObOut & "Points=" & iData & vbCrLf
        sObOut = sObOut & "Surfaces=" & iPoly & vbCrLf
        sObOut = sObOut & "Colors=1" & vbCrLf & vbCrLf
        sObOut = sObOut & "Color 1, " & DefaultR & "," & DefaultG & "," & DefaultB & vbCrLf & vbCrLf

        ' Layout is header, then all Data lines, then one blank line, then all Poly lines.
        sOutText = sObOut & sData & vbCrLf & sPoly

        ' This test is always true, because sObOut always contains the header text.
        If sOutText <> "" Then
            ' The report reads WriteFile's returned array by position. A non-empty element 1 is
            ' reported as the generated file name, and element 2 is added as extra text when
            ' element 0 is not "0".
            Dim ookpath() As String = Interfaces.WriteFile(out3, (sOutText), False)
            If ookpath(1) <> "" Then
                ' OutMessage is only appended to in this class. Repeated calls on one instance add
                ' their report lines to the same string.
                OutMessage = OutMessage & "- Output File: <i>" & ookpath(1) & "</i> generated." & "<br>" & vbCrLf
                OutMessage = OutMessage & "<font color=""#666666"">&nbsp;&nbsp;&nbsp;Object Name: <b>" & sName & "</b><br>" & vbCrLf
                OutMessage = OutMessage & "&nbsp;&nbsp;&nbsp;# ObColors: <b>" & 1 & "</b><br>" & vbCrLf
                OutMessage = OutMessage & "&nbsp;&nbsp;&nbsp;# DtPoints: <b>" & iData & "</b><br>" & vbCrLf
                OutMessage = OutMessage & "&nbsp;&nbsp;&nbsp;# Polygons: <b>" & iPoly & "</b></font><br>" & vbCrLf
            End If
            If ookpath(0) <> "0" Then
                OutMessage = OutMessage & ookpath(2) & "<br>" & vbCrLf
            End If
        End If

    End Sub


    ''' <summary>
    ''' Accepts a line of exactly three space-separated numbers and returns one "Data x,y,z" line
    ''' with CRLF. Any other line returns "", which ConvertObject skips without counting.
    ''' </summary>
    Private Function GetDataP(ByVal sLine As String, ByVal oConv As ConvertToVOBJ) As String
        Dim oRes() As String
        Dim bErr As Boolean = False
        Dim sOut As String

        Dim sX, sY, sZ As Double


        ' dat X X1    X2     Y      Y1    Y2     Z    Z1    Z2
        ' dat 0.5000 20.5000 1.1756 0.811 -78.6  8.0645 8.375 1.5875 

        ' dat X X1 Y Y1 Z Z1
        ' dat 0.5000 -8.5000 0.3876 0.565 12.1875 1.9375


        If InStr(sLine, " ", CompareMethod.Text) > 0 Then
            ' The split uses single spaces, so a doubled space creates an empty field. The field
            ' count then differs from three and the line is rejected.
            oRes = Split(sLine, " ", , CompareMethod.Text)
            '  What to do with a line advertised as having data coordinates, 
            ' but without proper entries
            If Not UBound(oRes) = 2 Then
                bErr = True
            Else
                If (Not IsNumeric(Trim(oRes(0)))) Or (Not IsNumeric(Trim(oRes(1)))) Or (Not IsNumeric(Trim(oRes(2)))) Then
                    bErr = True
                Else
                    ' Each coordinate is multiplied by 100 first, then offset, then scaled.
                    ' Offsets are therefore in the multiplied units and are scaled as well.
                    ' Example: 0.5 with OffX 10 and ScaleFactor 2 gives (50 + 10) * 2 = 120.
                    sX = CDbl(Trim(oRes(0))) * 100
                    sY = CDbl(Trim(oRes(1))) * 100
                    sZ = CDbl(Trim(oRes(2))) * 100

                    sX += oConv.OffX
                    sY += oConv.OffY
                    sZ += oConv.OffZ

                    ' A ScaleFactor of 0 means no scaling, not a collapse to zero.
                    If oConv.ScaleFactor <> 0 Then
                        sX *= oConv.ScaleFactor
                        sY *= oConv.ScaleFactor
                        sZ *= oConv.ScaleFactor
                    End If

                    ' A Precision of -1 turns rounding off. Otherwise Math.Round uses its default
                    ' midpoint rule, which rounds halves to even, so 12.5 at precision 0 becomes
                    ' 12.
                    If oConv.Precision <> -1 Then
                        sX = Math.Round(sX, oConv.Precision)
                        sY = Math.Round(sY, oConv.Precision)
                        sZ = Math.Round(sZ, oConv.Precision)
                    End If
                End If
            End If
        Else
            bErr = True
        End If

        '=======================================================

        If Not bErr Then
            ' The Doubles are turned into text with the invariant culture, so the decimal separator
            ' cannot clash with the comma field separator. IsNumeric and CDbl above use the current culture.
            sOut = "Data " & sX.ToString(Globalization.CultureInfo.InvariantCulture) & "," & sY.ToString(Globalization.CultureInfo.InvariantCulture) & "," & sZ.ToString(Globalization.CultureInfo.InvariantCulture) & vbCrLf
        Else
            sOut = ""
        End If

        Return sOut
    End Function

    ''' <summary>
    ''' The ByRef counter receives the caller's iPoly and is raised by the number of polygons
    ''' emitted. It is not changed when the line is rejected. The parameter hides the class field of
    ''' the same name.
    ''' </summary>
    Private Function GetPoly(ByVal sLine As String, ByRef iNumOSDMPoly As Integer) As String
        'PL1 3, 5, 6, 4
        'PL1 3, 5, 6, 2, 4
        'PL2 11, 12, 1, 10, 9, 2
        'PL2 11, 12, 1, 10, 9, 2, 3
        'PL3 17, 18, 19, 20

        Dim oRes() As String
        Dim bErr As Boolean = False
        Dim sOut As String = ""

        Dim iLineType As Integer
        Dim iAddlPolys As Integer

        Dim iOCol2, iShadow2, iPolyTrans2 As Integer

        iOCol2 = 1
        iPolyTrans2 = DefaultAlpha
        iShadow2 = DefaultShadow
        Dim sPL2, sCmt2 As String
        sCmt2 = ""

        If InStr(sLine, " ", CompareMethod.Text) > 0 Then
            oRes = Split(sLine, " ", , CompareMethod.Text)
            ' A valid rectangle line has exactly 16 space-separated fields. Any other count
            ' returns "" and adds no polygons.
            If Not UBound(oRes) = 15 Then
                bErr = True
            Else
                ' iLineType is set to 4 just before the Select, so the Case 4 branch builds the
                ' output.
                iLineType = 4
                Select Case iLineType
                    Case 1
                        'PL1 3, 5, 6, 4
                        'PL1 3, 5, 6, 2, 4

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(1)) - 1 & "," & CDbl(oRes(2)) - 1 & "," & CDbl(oRes(3)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(4)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(7)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(8)) - 1 & "," & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(11)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(12)) - 1 & "," & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(15)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        iLineType = 4
                        iAddlPolys = 4

                    Case 2
                        'PL2 11, 12, 1, 10, 9, 2
                        'PL2 11, 12, 1, 10, 9, 2, 3
                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(1)) - 1 & "," & CDbl(oRes(2)) - 1 & "," & CDbl(oRes(3)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(3)) - 1 & "," & CDbl(oRes(4)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(6)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(7)) - 1 & "," & CDbl(oRes(8)) - 1 & "," & CDbl(oRes(9)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(11)) - 1 & "," & CDbl(oRes(12)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        sPL2 = "Poly " & CDbl(oRes(12)) - 1 & "," & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(15)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf
                        iLineType = 4
                        iAddlPolys = 5

                    Case 3
                        'PL4 1, 2, 3
                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(1)) - 1 & "," & CDbl(oRes(2)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(2)) - 1 & "," & CDbl(oRes(3)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(3)) - 1 & "," & CDbl(oRes(4)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(4)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(7)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(7)) - 1 & "," & CDbl(oRes(8)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(8)) - 1 & "," & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(11)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(11)) - 1 & "," & CDbl(oRes(12)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(12)) - 1 & "," & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(0)) - 1 & "," & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(15)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        iLineType = 4
                        iAddlPolys = 14

                    ' The 16 fields are read as a 4-by-4 grid of 1-based vertex numbers, where
                    ' field r*4+c is row r, column c. Each adjacent pair of rows and columns gives
                    ' one quad, which makes 9 quads from 3 row pairs by 3 column pairs. The quads
                    ' are listed from the top row pair down, and each is ordered (r,c), (r,c+1),
                    ' (r-1,c+1), (r-1,c). One is subtracted from every number to make it a 0-based
                    ' Data index. Fields are not checked with IsNumeric, so a non-numeric field
                    ' makes CDbl throw.
                    Case 4
                        'PL1 14, 10, 11, 15
                        'PL1 13, 9, 10, 14
                        'PL1 15, 11, 12, 16
                        'PL1 9, 5, 6, 10
                        'PL1 10, 6, 7, 11
                        'PL1 11, 7, 8, 12
                        'PL1 12, 8, 4, 9
                        sPL2 = "Poly " & CDbl(oRes(12)) - 1 & "," & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(8)) - 1
                        ' Example: fields 1 through 16 give a first quad of "Poly 12,13,9,8".
                        ' PrepPolyData turns this into "Poly 12,13,9,8,1,255,10" with the
                        ' defaults. The extra vbCrLf here places a blank line after each polygon
                        ' line.
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(13)) - 1 & "," & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(9)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(14)) - 1 & "," & CDbl(oRes(15)) - 1 & "," & CDbl(oRes(11)) - 1 & "," & CDbl(oRes(10)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(8)) - 1 & "," & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(4)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(9)) - 1 & "," & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(5)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(10)) - 1 & "," & CDbl(oRes(11)) - 1 & "," & CDbl(oRes(7)) - 1 & "," & CDbl(oRes(6)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(4)) - 1 & "," & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(1)) - 1 & "," & CDbl(oRes(0)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(5)) - 1 & "," & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(2)) - 1 & "," & CDbl(oRes(1)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        sPL2 = "Poly " & CDbl(oRes(6)) - 1 & "," & CDbl(oRes(7)) - 1 & "," & CDbl(oRes(3)) - 1 & "," & CDbl(oRes(2)) - 1
                        sOut = sOut & PrepPolyData(sPL2, iOCol2, iPolyTrans2, iShadow2, sCmt2) & vbCrLf

                        iLineType = 4
                        iAddlPolys = 9
                End Select
            End If
        Else
            bErr = True
        End If

        '=======================================================

        If Not bErr Then
            ' iAddlPolys is set only inside a Case branch. This guard keeps a rejected line from
            ' adding to the count.
            iNumOSDMPoly = iNumOSDMPoly + iAddlPolys
        End If

        GetPoly = sOut
    End Function

    ''' <summary>
    ''' Builds one polygon line as the vertex text followed by the colour index, alpha and shadow,
    ''' separated by commas. A ";comment" suffix is added only when sCmt2 is non-empty and bAFCT2
    ''' compares equal to True.
    ''' </summary>
    Private Function PrepPolyData(ByVal sPL2 As String, ByVal iOCol2 As Integer, ByVal iPolyTrans2 As Integer, ByVal iShadow2 As Integer, ByVal sCmt2 As String) As String
        '---------------------------------------------------------------------------------
        'This function adds the polygon modifiers to the polygon data from GetPoly
        '---------------------------------------------------------------------------------
        Dim sEx2 As String
        Dim bAFCT2

        ' The modifier order here is colour, alpha, then shadow. GetPoly passes 1, DefaultAlpha
        ' and DefaultShadow in that order.
        sEx2 = sPL2 & "," & iOCol2 & "," & iPolyTrans2 & "," & iShadow2

        If Not sCmt2 = "" And bAFCT2 = True Then
            sEx2 = sEx2 & ";" & sCmt2
        End If
        sEx2 = sEx2 & vbCrLf
        PrepPolyData = sEx2
    End Function
End Class
End Namespace
