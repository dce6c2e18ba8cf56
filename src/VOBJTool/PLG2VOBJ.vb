Option Compare Text

Namespace VOBJTool
''' <summary>
''' Reads Render386 PLG text: a header "name vertices polygons", then that many "x y z" lines and
''' that many "colour n i1 ... in" lines (0-based indices). A further header starts the next object.
''' </summary>
Public Class PLG2VOBJ

    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    Public DefaultShadow As Integer = 10
    Public DefaultAlpha As Integer = 255

    Public OutMessage As String = ""

    Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)

        Dim objectContent As String = Interfaces.ReadFile(in3)
        objectContent = Interfaces.GeneralCleanUp(objectContent)

        If ProgSettings.DebuggingEnabled Then
            Interfaces.WriteFile(System.IO.Path.Combine(ProgSettings.DebugPath, "debug_plg_cleaned.txt"), objectContent, True)
        End If

        Dim Lines() As String = Split(objectContent, vbCrLf)
        Dim comment As String = ""
        Dim sLine As String
        Dim oTmp() As String
        Dim i, e As Integer
        Dim iSpec, iColorVal As Integer
        Dim oColor As Structures.OColor
        Dim sPoly As String

        ' The counts of the header tell which lines are vertices and which are polygons, so
        ' NewObject must keep them.
        oConv.SrcFormat = "plg"
        oConv.ObjEndDet = "count"
        oConv.ExpectVectCount = 0
        oConv.ExpectPolyCount = 0

        For i = 0 To UBound(Lines)
            sLine = Trim(Lines(i))

            If sLine <> "" Then
                ' Comments are kept with ";" in place of "#" and attached to the next vertex or
                ' polygon, as in the other readers.
                If Left(sLine, 1) = "#" Then
                    comment = comment & Replace(sLine, "#", ";") & vbCrLf
                Else
                    If InStr(sLine, "#") > 0 Then
                        comment = comment & ";" & Right(sLine, Len(sLine) - InStr(sLine, "#"))
                        sLine = Trim(Left(sLine, InStr(sLine, "#") - 1))
                    End If
                    oTmp = Split(sLine, " ")

                    If oConv.ExpectVectCount > 0 Then
                        ' Vertex line "x y z"; a line of another shape is counted but adds nothing.
                        oConv.ExpectVectCount -= 1
                        If UBound(oTmp) = 2 AndAlso IsNumeric(oTmp(0)) AndAlso IsNumeric(oTmp(1)) AndAlso IsNumeric(oTmp(2)) Then
                            oConv.Objects(oConv.Count - 1).Vectors.Add(CDbl(oTmp(0)), CDbl(oTmp(1)), CDbl(oTmp(2)), comment)
                            comment = ""
                        End If

                    ElseIf oConv.ExpectPolyCount > 0 Then
                        ' Polygon line "colour n i1 ... in": the token count must be n + 2.
                        oConv.ExpectPolyCount -= 1
                        If UBound(oTmp) >= 4 AndAlso IsNumeric(oTmp(1)) AndAlso UBound(oTmp) = CInt(oTmp(1)) + 1 Then
                            iSpec = SurfaceSpec(oTmp(0))
                            ' Bits 8-11 give the hue (0 = grey) and bits 0-7 the brightness. A
                            ' mapped surface (bit 15) refers to a surface table that is not in the
                            ' file, so it takes the default colour.
                            If (iSpec And &H8000) <> 0 Then
                                oColor = oConv.oColors.ColorInput(DefaultR, DefaultG, DefaultB)
                            Else
                                oColor = HueToColor((iSpec >> 8) And &HF, iSpec And &HFF)
                            End If
                            iColorVal = oConv.oColors.Add(0, oColor.R, oColor.G, oColor.B, "")

                            sPoly = ""
                            For e = 2 To UBound(oTmp)
                                If oTmp(e) <> "" And IsNumeric(oTmp(e)) Then
                                    sPoly = sPoly & oTmp(e)
                                    If e < UBound(oTmp) Then sPoly = sPoly & ","
                                End If
                            Next
                            oConv.Objects(oConv.Count - 1).Polygons.Add(sPoly, comment, iColorVal, oColor, DefaultAlpha, DefaultShadow, "")
                            comment = ""
                        End If

                    ElseIf UBound(oTmp) >= 2 AndAlso IsNumeric(oTmp(1)) AndAlso IsNumeric(oTmp(2)) Then
                        ' Header "name vertices polygons" starts a new object.
                        oConv.ExpectVectCount = CInt(oTmp(1))
                        oConv.ExpectPolyCount = CInt(oTmp(2))
                        oConv.NewObject(oTmp(0))
                    End If
                End If
            End If

            My.Application.DoEvents()
        Next

        If oConv.Count = 0 Then
            OutMessage = "No Render386 object found in: " & in3 & "<br>"
            Exit Sub
        End If

        oConv.FinalizeOutput()

    End Sub

    ''' <summary>
    ''' A colour written as "0x8F00" is hexadecimal, otherwise decimal. Anything else gives 0.
    ''' </summary>
    Private Function SurfaceSpec(ByVal sVal As String) As Integer
        If Left(sVal, 2) = "0x" Then sVal = "&H" & Mid(sVal, 3)
        If Not IsNumeric(sVal) Then Return 0
        Return CInt(CLng(sVal) And &HFFFF)
    End Function

    ''' <summary>
    ''' Hue 0 is grey; hues 1 to 15 go round the colour circle from red, at full saturation, with
    ''' the brightness as value. For example hue 1 with brightness 255 gives 255,0,0.
    ''' </summary>
    Private Function HueToColor(ByVal iHue As Integer, ByVal iBright As Integer) As Structures.OColor
        Dim oCol As New Structures.OColor
        Dim f As Double
        Dim iUp, iDown As Integer
        oCol.R = iBright : oCol.G = iBright : oCol.B = iBright
        If iHue = 0 Then Return oCol
        f = (iHue - 1) * 6 / 15
        iUp = CInt(iBright * (f - Int(f)))
        iDown = iBright - iUp
        Select Case Int(f)
            Case 0 : oCol.G = iUp : oCol.B = 0
            Case 1 : oCol.R = iDown : oCol.B = 0
            Case 2 : oCol.R = 0 : oCol.B = iUp
            Case 3 : oCol.R = 0 : oCol.G = iDown
            Case 4 : oCol.R = iUp : oCol.G = 0
            Case Else : oCol.G = 0 : oCol.B = iDown
        End Select
        Return oCol
    End Function

End Class
End Namespace
