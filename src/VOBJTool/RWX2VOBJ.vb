' Converts RWX model text into the object, vertex, polygon and color lists held by a ConvertToVOBJ
' instance. ConvertObject reads and cleans the file, then walks it one line at a time while
' holding the current object name, color, alpha, shadow, texture and pending comment text. Each
' modelbegin starts a new object, and later vertex and face lines append to the most recently
' created object. Option Compare Text makes the string comparisons and InStr searches below ignore
' case.
Option Compare Text

Namespace VOBJTool

    Public Class RWX2VOBJ

        ''' <summary>
        ''' Default RGB components on a 0–255 scale, applied to oColor at each modelbegin until a
        ''' color line replaces them.
        ''' </summary>
        Public DefaultR As Integer = 128
        Public DefaultG As Integer = 128
        Public DefaultB As Integer = 128
        ''' <summary>
        ''' Shadow and alpha values given to polygons at the start and again after each modelbegin.
        ''' </summary>
        Public DefaultShadow As Integer = 10
        Public DefaultAlpha As Integer = 255

        Public OutMessage As String = ""

        ''' <summary>
        ''' oConv must get a modelbegin before any vertex or face line, because those lines write
        ''' into oConv.Objects(oConv.Count - 1); FinalizeOutput runs once after the last line.
        ''' </summary>
        Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)

            Dim objectContent As String = Interfaces.ReadFile(in3)
            objectContent = Interfaces.GeneralCleanUp(objectContent)
            Dim isZeroBased As Object = True

            If ProgSettings.DebuggingEnabled Then
                ' When debugging, writes the cleaned text so the input this parser actually sees
                ' can be inspected.
                Interfaces.WriteFile(System.IO.Path.Combine(ProgSettings.DebugPath, "debug_rwx_cleaned.txt"), objectContent, True)
            End If

            Dim Lines As Object = Split(objectContent, vbCrLf)

            ' Collects comment text from # lines and trailing # remarks until the next accepted
            ' color, vertex or face takes it and clears it.
            Dim comment As Object = ""

            'Set default vaules for the first pass
            Dim oColorVal As Object = 1
            ' oColorVal holds what oColors.Add last returned; until a color line appears it stays
            ' 1.
            Dim oAlphaVal As Object = DefaultAlpha
            Dim oShadowVal As Object = DefaultShadow

            Dim oTex As Object = ""

            Dim oSet As Object = False
            Dim oTmp As Object
            Dim i As Object
            Dim e As Object
            Dim oType As Object
            Dim odata As Object
            Dim t As Object
            Dim oCount As Object
            Dim oSides As Object
            Dim oColor As Object

            'Grab each line from the file
            For i = 0 To UBound(Lines)
                oType = Trim(Lines(i))

                ' Blank lines are skipped. An "#object" line stores its name in t for the next
                ' modelbegin, e.g. "#object name Chair" has length 18, so its last 5 characters
                ' give t = "Chair".
                If oType <> "" Then
                    'Start rendering a new object

                    'If we see a object command...
                    If Left(LCase(oType), 13) = "#object name " Then
                        'this is a named object
                        t = Right(oType, Len(oType) - 13)
                    ElseIf Left(LCase(oType), 8) = "#object " Then
                        'this is a normal object
                        t = Right(oType, Len(oType) - 8)
                    End If

                    'try to grab comments
                    If Left(oType, 1) = "#" Then
                        ' A whole-line comment keeps its text with every # turned into ; and ends
                        ' with a line break.
                        comment = comment & Replace(oType, "#", ";") & vbCrLf
                    Else
                        ' A trailing remark is split off, e.g. "vertex 1 2 3 # top" adds "; top"
                        ' without a line break and leaves "vertex 1 2 3" to parse.
                        If InStr(oType, "#") > 0 Then
                            comment = comment & ";" & Right(oType, Len(oType) - InStr(oType, "#"))
                            oType = Trim(Left(oType, InStr(oType, "#") - 1))
                        End If
                        ' odata is the lowercased copy used for keyword tests; oType keeps the
                        ' original text for arguments.
                        odata = Trim(LCase(oType))

                        ' Starts an object named after the last #object line; t is then cleared,
                        ' so a later modelbegin without a new #object gets an empty name.
                        If Left(odata, 10) = "modelbegin" Then
                            'NEED TO START A NEW OBJECT
                            oConv.NewObject(t)

                            'Need to reset all the default values
                            oAlphaVal = DefaultAlpha
                            oShadowVal = DefaultShadow

                            'Clear out the texture name
                            oTex = ""

                            ' Only oColor returns to the default here; oColorVal keeps its value
                            ' from before.
                            oColor = oConv.oColors.ColorInput(DefaultR, DefaultG, DefaultB)
                            t = "" 'don't want to end up doing this again
                        End If

                        ' Needs exactly three numeric parts split on single spaces, so doubled
                        ' spaces leave empty parts and the line is ignored.
                        If Left(odata, 6) = "color " Then
                            oType = Right(oType, Len(oType) - 6)
                            'Read in the color as three variables dilinated by a space...
                            oTmp = Split(oType, " ")
                            If UBound(oTmp) = 2 Then
                                If oTmp(0) <> "" And IsNumeric(oTmp(0)) = True And oTmp(1) <> "" And _
                                    IsNumeric(oTmp(1)) = True And oTmp(2) <> "" And IsNumeric(oTmp(2)) = True Then
                                    'if we get here we should have a good color value...
                                    oTmp(0) = Math.Round(255 * CDbl(oTmp(0)), 0)
                                    oTmp(1) = Math.Round(255 * CDbl(oTmp(1)), 0)
                                    oTmp(2) = Math.Round(255 * CDbl(oTmp(2)), 0)

                                    ' Fractions become 0–255, e.g. "color 0.5 0.25 1" gives 128,
                                    ' 64 and 255 (Math.Round rounds 127.5 to the even 128).
                                    oColorVal = oConv.oColors.Add(0, CInt(CDbl(oTmp(0))), CInt(CDbl(oTmp(1))), CInt(CDbl(oTmp(2))), comment)
                                    oColor = oConv.oColors.ColorInput(CInt(CDbl(oTmp(0))), CInt(CDbl(oTmp(1))), CInt(CDbl(oTmp(2))))
                                    comment = ""
                                End If
                            End If
                        End If

                        ' The opacity fraction is scaled the same way, e.g. 0.5 gives 128; the
                        ' result is not clamped.
                        If Left(odata, 8) = "opacity " Then
                            oType = Right(oType, Len(oType) - 8)
                            If oType <> "" And IsNumeric(oType) = True Then
                                'if we get here we should have a good opacity value...
                                oAlphaVal = Math.Round(255 * CDbl(oType), 0)
                            End If
                        End If

                        If Left(odata, 7) = "vertex " Then
                            oType = Right(oType, Len(oType) - 7)

                            oTmp = Split(oType, " ")

                            ' Only three-part vertices are added, to the newest object; CDbl
                            ' throws if a part is not numeric.
                            If UBound(oTmp) = 2 Then
                                'If the vertex has 3 dimensions >>
                                oConv.Objects(oConv.Count - 1).Vectors.Add(CDbl(oTmp(0)), CDbl(oTmp(1)), CDbl(oTmp(2)), comment)

                                comment = ""
                            End If

                        End If

                        If Left(odata, 9) = "triangle " Then
                            oType = Right(oType, Len(oType) - 9)
                            oSet = True
                            oSides = 3
                        End If

                        If Left(odata, 5) = "quad " Then
                            oType = Right(oType, Len(oType) - 5)
                            oSet = True
                            oSides = 4
                        End If

                        ' "polygon 5 1 2 3 4 5" sets oSides to 5 and leaves "1 2 3 4 5"; a missing
                        ' or non-numeric count gives -1, which no index count can match.
                        If Left(odata, 8) = "polygon " Then
                            oType = Right(oType, Len(oType) - 8)
                            oSet = True
                            If InStr(oType, " ") > 0 Then
                                oCount = Left(oType, InStr(oType, " ") - 1)
                                oType = Trim(Right(oType, Len(oType) - InStr(oType, " ")))
                                If IsNumeric(oCount) = True Then
                                    oSides = CInt(oCount)
                                Else
                                    oSides = -1
                                End If
                            Else
                                oSides = -1
                            End If
                        End If


                        If oSet = True Then

                            oTmp = Split(oType, " ")
                            Dim oStr As Object = ""
                            ' A face is added only when its index count equals oSides; otherwise
                            ' it is dropped and the pending comment is kept.
                            If (UBound(oTmp) + 1) = oSides Then


                                ' Joins the numeric indices into a comma list, e.g. "1 2 3"
                                ' becomes "1,2,3".
                                For e = 0 To UBound(oTmp)
                                    If oTmp(e) <> "" And IsNumeric(oTmp(e)) = True Then
                                        oStr = oStr & oTmp(e)
                                        If e < UBound(oTmp) Then
                                            oStr = oStr & ","
                                        End If
                                    End If
                                Next

                                ' The face takes the current color, alpha, shadow and texture
                                ' state.
                                oConv.Objects(oConv.Count - 1).Polygons.Add(oStr, comment, oColorVal, oColor, oAlphaVal, oShadowVal, oTex)
                                comment = ""
                            End If
                            oSet = False
                        End If
                    End If
                End If

                ' Lets the application process pending events between lines during long files.
                My.Application.DoEvents()
            Next

            oConv.FinalizeOutput()


        End Sub




    End Class

End Namespace
