' Converts a text file of polygon lines into vector object text made of a header, a deduplicated
' list of Data point lines and a list of Poly lines. ConvertObject resets the shared state and
' normalizes line breaks. It then passes each non-blank trimmed line to RAWprocessdata, which
' appends new points to sDataO and polygons to sPolyO while advancing the point and polygon
' counters. ConvertObject builds the header from those counters only after every line is
' processed, so the counts match the lines gathered. The joined text is written to the output
' path, and a summary is appended to OutMessage as HTML.
Option Compare Text
Option Explicit On

Imports VOBJTool

Namespace VOBJTool
''' <summary>
''' Point dictionary, output text and counters are fields that ConvertObject resets at the start
''' of each call. A second ConvertObject call on the same instance starts from an empty point list
''' and zero counts.
''' </summary>
Public Class Raw2Vobj
    'X=LEFT/RIGHT
    'y=HEIGHT
    'z=DEPTH.

    Public DefaultR As Integer = 128
    ''' <summary>
    ''' The R, G and B defaults become Color 1 in the header, and Color 2 is derived from them in
    ''' ConvertObject, so changing them before a call shifts both colors.
    ''' </summary>
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    ''' <summary>
    ''' Shadow and alpha are written unchanged as the last two fields of every Poly line.
    ''' </summary>
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255
    ''' <summary>
    ''' Each ConvertObject call appends to this, and nothing here clears it, so HTML summaries
    ''' accumulate across conversions until the caller resets it.
    ''' </summary>
    Public OutMessage As String = ""
    'Use to store & update the individual points as they are added (prevents any extra points being created)
    Private objDictionary As New Dictionary(Of String, String)
    'output strings
    Private sDataO As String
    ''' <summary>
    ''' Header text is built only after all lines are processed, because it needs the final point
    ''' and polygon counts.
    ''' </summary>
    Private sHd As String
    ''' <summary>
    ''' Poly lines go after the Data lines and a blank line in the output.
    ''' </summary>
    Private sPolyO As String
    ' vobj data 
    Private iPYCnt As Integer            'polygon count
    ''' <summary>
    ''' This also serves as the next free point index: a new point takes the current value before it
    ''' is incremented, so indices run 0, 1, 2 in the order points first appear.
    ''' </summary>
    Private iDPCnt As Integer           'point count

    ''' <summary>
    ''' Reads in3, converts its polygon lines and writes the result to out3. oConv supplies the
    ''' offset, scale and rounding applied to each coordinate. The object name is the input file
    ''' name without its extension, so a file named cube.raw gives the name cube.
    ''' </summary>
    Public Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)
        Dim arrstr() As String
        Dim iLcv As Integer
        Dim oColor As Structures.OColor, oColor2 As Structures.OColor
        Dim oColors As New VOBJColors

        ' Clearing here keeps points and indices from a previous call out of this one; otherwise
        ' dedup would reuse old indices that have no Data line in the new output.
        objDictionary.Clear()
        sDataO = ""
        sHd = ""
        sPolyO = ""
        iPYCnt = 0
        iDPCnt = 0

        ' Color 2 is derived by ColorSubtract from Color 1 and the fixed triple 20,10,20, giving
        ' the second of the two colors that wCol alternates between.
        oColor = oColors.ColorInput(DefaultR, DefaultG, DefaultB)
        oColor2 = oColors.ColorInput(20, 10, 20)
        oColor2 = oColors.ColorSubtract(oColor, oColor2)

        Dim sObject As String
        'what is name of object? ___.po3 = it is  "---"
        sObject = System.IO.Path.GetFileNameWithoutExtension(in3)

        Dim sResult As String, sData As String

        Dim s As String
        sData = Interfaces.ReadFile(in3)
        ' This three-step swap normalizes line endings: CRLF is parked as ~, a lone LF becomes
        ' CRLF, then ~ returns as CRLF, so both CRLF and LF files split the same way; any literal
        ' ~ in the input also becomes a line break.
        sData = Replace(sData, vbCrLf, "~")
        sData = Replace(sData, vbLf, vbCrLf)
        sData = Replace(sData, "~", vbCrLf)
        ' If the text has no line break at all, nothing is parsed, sResult stays unassigned, and
        ' the check below writes no file.
        If InStr(sData, vbCrLf, CompareMethod.Text) > 0 Then
            arrstr = Split(sData, vbCrLf)
            ' Each line is trimmed first, so leading or trailing spaces do not add empty tokens in
            ' RAWprocessdata, and blank lines are skipped.
            For iLcv = 0 To UBound(arrstr)
                s = Trim(arrstr(iLcv))
                If s <> "" Then RAWprocessdata(s, oConv)
                ' Yields to the UI message loop between lines so a long file does not freeze the
                ' window.
                My.Application.DoEvents()
            Next iLcv
            ' The header counts come from state that RAWprocessdata has just updated, and Colors=2
            ' matches the two indices wCol can return.
            sHd = "FX=Vector" & vbCrLf
            sHd += "Name=" & sObject & vbCrLf & vbCrLf
            sHd += "Points=" & iDPCnt & vbCrLf
            sHd += "Surfaces=" & iPYCnt & vbCrLf
            sHd += "Colors=2" & vbCrLf & vbCrLf
            sHd += "Color 1, " & oColor.R & "," & oColor.G & "," & oColor.B & vbCrLf

            sHd += "Color 2, " & oColor2.R & "," & oColor2.G & "," & oColor2.B & vbCrLf & vbCrLf
            ' A blank line separates the Data block from the Poly block.
            sResult = sHd & sDataO & vbCrLf & sPolyO
        End If
        If sResult <> "" Then
            arrstr = New String(2) {}
            arrstr = Interfaces.WriteFile(out3, sResult, False)
            ' Index 1 of WriteFile's result is treated as the generated file name, and when it is
            ' empty no summary lines are added.
            If arrstr(1) <> "" Then
                OutMessage += "- Output File: <i>" & arrstr(1) & "</i> generated.<br>" & vbCrLf
                OutMessage += "<font color=""#666666"">&nbsp;&nbsp;&nbsp;Object Name: <b></b>" & sObject & "<br>" & vbCrLf
                OutMessage += "&nbsp;&nbsp;&nbsp;# ObColors: <b>2</b><br>" & vbCrLf
                OutMessage += "&nbsp;&nbsp;&nbsp;# DtPoints: <b>" & iDPCnt & "</b><br>" & vbCrLf
                OutMessage += "&nbsp;&nbsp;&nbsp;# Polygons: <b>" & iPYCnt & "</b><br></font>" & vbCrLf
            End If
            ' A status other than "0" in index 0 appends the text in index 2 as a message.
            If arrstr(0) <> "0" Then OutMessage += arrstr(2) & "<br>"
        End If

    End Sub

    ''' <summary>
    ''' Parses one line of the form count followed by count x y z triples, registers each vertex
    ''' once in objDictionary, and appends Poly lines for counts 3 through 10.
    ''' </summary>
    Private Sub RAWprocessdata(ByVal sdata As String, ByVal oConv As ConvertToVOBJ)
        Dim i As Integer, iX As Double, iY As Double, iZ As Double

        Dim iPolyC As Integer

        Dim sKey

        ' Lines without a space, and lines that split into the wrong token count, are skipped
        ' without notice. Because the split is on a single space, doubled spaces create empty
        ' tokens and make the count check fail.
        If InStr(sdata, " ", CompareMethod.Text) > 0 Then
            Dim arrstr() As String
            arrstr = Split(sdata, " ")
            If IsNumeric(arrstr(0)) Then
                ' Int truncates, so a leading 3.7 is read as 3.
                iPolyC = Int(arrstr(0))
                ' Exactly three coordinates per vertex must follow the count: "3 0 0 0 1 0 0 0 1
                ' 0" has 10 tokens, UBound is 9 and 3 times 3 is 9, so the line is accepted.
                If iPolyC * 3 = UBound(arrstr) Then
                    Dim sPoints(iPolyC) As String
                    For i = 0 To iPolyC - 1
                        ' Coordinates are multiplied by 10 before the offset and the scale are
                        ' applied; a coordinate that is not numeric raises a conversion error out
                        ' of ConvertObject.
                        iX = arrstr(i * 3 + 1) * 10
                        iY = arrstr(i * 3 + 2) * 10
                        iZ = arrstr(i * 3 + 3) * 10
                        ' The offset is added before scaling, so it is scaled too: x = 1.5, OffX =
                        ' 2 and ScaleFactor = 0.5 give 15 + 2 = 17, then 8.5.
                        iX += oConv.OffX
                        iY += oConv.OffY
                        iZ += oConv.OffZ
                        ' A ScaleFactor of zero means no scaling, not a collapse of every point to
                        ' the origin.
                        If oConv.ScaleFactor <> 0 Then
                            iX *= oConv.ScaleFactor
                            iY *= oConv.ScaleFactor
                            iZ *= oConv.ScaleFactor
                        End If
                        ' Precision -1 turns rounding off; Math.Round rounds half to even, so 8.5
                        ' at precision 0 becomes 8.
                        If oConv.Precision <> -1 Then
                            iX = Math.Round(iX, oConv.Precision)
                            iY = Math.Round(iY, oConv.Precision)
                            iZ = Math.Round(iZ, oConv.Precision)
                        End If
                        ' The key is built from the transformed and rounded values, so two input
                        ' points that round to the same position share one index; the same key,
                        ' with bars turned into commas, becomes the Data line.
                        sKey = iX & "|" & iY & "|" & iZ
                        Dim sTemp As String
                        ' An existing key reuses its stored index, while a new key takes iDPCnt
                        ' and writes one Data line, which keeps Data lines and indices in step.
                        If objDictionary.TryGetValue(sKey, sTemp) Then
                            sPoints(i) = sTemp
                        Else
                            sPoints(i) = iDPCnt
                            objDictionary.Add(sKey, iDPCnt)
                            iDPCnt += 1
                            'store data
                            sDataO += "Data " & Replace(sKey, "|", ",") & vbCrLf
                        End If
                    Next i

                    ' Points are registered above even when the count falls outside 3 to 10, so
                    ' such a line adds Data lines but no Poly.
                    Select Case iPolyC
                        ' A triangle is written with its first index repeated in the fourth slot,
                        ' so every Poly line carries four indices.
                        Case 3
                            'create triangle	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        ' A quad is written as one Poly with its four indices in order.
                        Case 4
                            'create quad	tri 1	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(3) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        ' Counts 5 to 10 are split into a fan of triangles around point 0, namely
                        ' (0,k,k+1) for k from 1 to count minus 2, which gives count minus 2
                        ' polygons; a pentagon gives 0,1,2 then 0,2,3 then 0,3,4.
                        Case 5
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd tri
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        Case 6
                            '4 tri
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '4th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(4) & "," & sPoints(5) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        Case 7
                            '5 tri
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '4th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(4) & "," & sPoints(5) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '5th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(5) & "," & sPoints(6) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        ' Each triangle calls wCol with the counter before it is incremented, so
                        ' consecutive triangles of one fan alternate between colors 1 and 2.
                        Case 8
                            '6 tri
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '4th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(4) & "," & sPoints(5) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '5th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(5) & "," & sPoints(6) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '6th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(6) & "," & sPoints(7) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        Case 9
                            '7 tri
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '4th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(4) & "," & sPoints(5) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '5th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(5) & "," & sPoints(6) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '6th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(6) & "," & sPoints(7) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '7th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(7) & "," & sPoints(8) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                        Case 10
                            '8 tri
                            'create tri	 	' point structure 148 ,1,2,3 
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(1) & "," & sPoints(2) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '2nd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(2) & "," & sPoints(3) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '3rd TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(3) & "," & sPoints(4) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '4th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(4) & "," & sPoints(5) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '5th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(5) & "," & sPoints(6) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '6th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(6) & "," & sPoints(7) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '7th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(7) & "," & sPoints(8) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1
                            '8th TRI
                            sPolyO += "Poly " & sPoints(0) & "," & sPoints(8) & "," & sPoints(9) & "," & sPoints(0) & "," & wCol(iPYCnt) & "," & DefaultAlpha & "," & DefaultShadow & vbCrLf
                            'update polycounter
                            iPYCnt += 1

                    End Select
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns color index 1 for an even polygon number and 2 for an odd one, so colors alternate
    ''' across the whole file instead of restarting per line: polygons 0, 1 and 2 get 1, 2 and 1.
    ''' </summary>
    Private Function wCol(ByVal iC As Integer) As Integer
        Dim i As Integer
        ' Even test: for iC = 3, 3 / 2 is 1.5 and Int gives 1, so the two sides differ and 2 is
        ' returned; for iC = 4 both sides are 2.
        If iC / 2 = Int(iC / 2) Then
            i = 1
        Else
            i = 2
        End If
        Return i
    End Function

End Class
End Namespace
