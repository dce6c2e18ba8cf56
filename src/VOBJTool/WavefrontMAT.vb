' Reads Wavefront MTL libraries referenced by OBJ text into a list of named RGB plus alpha
' materials, and links them to a VOBJColors palette. ReadWaveFrontMaterials finds mtllib lines,
' loads each existing file and hands its text to BuildMaterial, which parses newmtl, d and kd
' lines and calls Add. Slot 0 of Materials is a default material set from the Default fields, and
' real materials occupy 1 to Count. CreateVobjColFromMat then gives materials a palette color ID,
' reusing matching active colors.
Option Compare Text

Namespace VOBJTool
    Public Class WavefrontMAT
        Public Materials() As Structures.Material
        Public Count As Integer = 0
        ''' <summary>
        ''' Channels and alpha given to each new material until its own kd or d line overrides them,
        ''' and to the slot 0 fallback.
        ''' </summary>
        Public DefaultR As Integer = 128
        Public DefaultG As Integer = 128
        Public DefaultB As Integer = 128
        Public DefaultAlpha As Integer = 255

        Public Sub New()
            ReDim Me.Materials(0)
            Me.Materials(0) = New Structures.Material
        End Sub
        ''' <summary>
        ''' Appends after the last slot without checking names, so a repeated name yields two
        ''' entries and GetMaterial finds the first.
        ''' </summary>
        Public Sub Add(ByVal Name As String, ByVal R As Integer, ByVal G As Integer, ByVal B As Integer, ByVal Alpha As Integer)
            Me.Count += 1
            ReDim Preserve Me.Materials(Me.Count)
            Me.Materials(Me.Count) = New Structures.Material
            Me.Materials(Me.Count).Name = Name
            Me.Materials(Me.Count).R = R
            Me.Materials(Me.Count).G = G
            Me.Materials(Me.Count).B = B
            Me.Materials(Me.Count).Alpha = Alpha
        End Sub
        ''' <summary>
        ''' Case-insensitive, trimmed name match returning the first index from 1 to Count; 0, the
        ''' default slot, means not found.
        ''' </summary>
        Public Function GetMaterial(ByVal Name As String) As Integer
            Dim a As Integer = 0
            Dim found As Boolean = False
            If Me.Count > 0 Then
                For a = 1 To Me.Count
                    If Trim(LCase(Me.Materials(a).Name)) = Trim(LCase(Name)) Then Return a
                Next
            End If
            If found = False Then Return 0
        End Function
        ''' <summary>
        ''' Matches R, G and B only, ignoring alpha. The loop does not stop at a match, so the last
        ''' matching material is returned, or the slot 0 default when none matches.
        ''' </summary>
        Public Function FindByRGB(ByVal RGB As Structures.RGB) As Structures.Material
            Dim a As Integer = 0
            FindByRGB = Me.Materials(0)
            If Me.Count > 0 Then
                For a = 1 To Me.Count
                    If Me.Materials(a).R = RGB.R And Me.Materials(a).G = RGB.G And Me.Materials(a).B = RGB.B Then FindByRGB = Me.Materials(a)
                Next
            End If
        End Function
        ''' <summary>
        ''' With no materials the loop covers just slot 0, so the default still gets an ID. Each
        ''' material reuses the ID of the first palette entry with StatusFlag 1 and identical RGB;
        ''' otherwise Add with ID 0 reuses or allocates one, and may return a nearest-color ID when
        ''' the palette is full. The palette passed in is changed and also returned.
        ''' </summary>
        Public Function CreateVobjColFromMat(ByVal oCols As VOBJColors) As VOBJColors
            Dim iM, iV As Integer
            Dim WasMat As Boolean
            Dim mi1 As Integer
            If Me.Count > 0 Then mi1 = 1 Else mi1 = 0
            For iM = mi1 To Me.Count
                WasMat = False
                If oCols.Count > 0 Then
                    For iV = 1 To oCols.Count
                        If oCols.Colors(iV).StatusFlag = 1 Then
                            If oCols.Colors(iV).R = Me.Materials(iM).R And oCols.Colors(iV).G = Me.Materials(iM).G And oCols.Colors(iV).B = Me.Materials(iM).B Then
                                WasMat = True : Exit For
                            End If
                        End If
                    Next
                End If
                If WasMat = True Then
                    Me.Materials(iM).ColID = oCols.Colors(iV).ID
                Else
                    Me.Materials(iM).ColID = oCols.Add(0, Me.Materials(iM).R, Me.Materials(iM).G, Me.Materials(iM).B, "")
                End If
            Next
            Return oCols
        End Function
        ''' <summary>
        ''' Lowercases the whole text first, so stored names are lowercase. Each newmtl line saves
        ''' the material collected so far and resets values to the defaults, so d or kd lines before
        ''' the first newmtl are discarded. The final material is saved after the loop, and text
        ''' without newmtl adds nothing.
        ''' </summary>
        Public Sub BuildMaterial(ByVal sSt As String)
            Dim i As Integer
            Dim Materials() As String
            Dim ib As Boolean = True
            Dim tR, tG, tB As Integer
            Dim tmpMatstr As String = ""
            Dim hexstr As String
            Dim hexcol() As String
            Dim ta1 As Object
            Dim tA As Integer
            sSt = LCase(sSt)
            Materials = Split(sSt, vbCrLf)
            For i = 0 To UBound(Materials)
                If Materials(i) = "" Then GoTo NI
                If Left(Trim(Materials(i)), 7) = "newmtl " Then
                    If ib = False Then
                        Me.Add(tmpMatstr, tR, tG, tB, tA)
                    Else
                        ib = False
                    End If
                    tmpMatstr = Right(Trim(Materials(i)), Len(Trim(Materials(i))) - 7)
                    tR = Me.DefaultR : tG = Me.DefaultG : tB = Me.DefaultB : tA = Me.DefaultAlpha
                End If

                If Left(Trim(Materials(i)), 2) = "d " Then
                    ta1 = Trim(Right(Trim(Materials(i)), Len(Trim(Materials(i))) - 2))
                    ' Opacity d in 0 to 1 becomes 0 to 255: d 0.5 gives 127.5, which rounds to
                    ' even, 128.
                    tA = CInt(Math.Round(255 * Math.Round(CDbl(Trim(CStr(ta1))), 4), 0))
                End If
                If Left(Trim(Materials(i)), 3) = "kd " Then
                    hexstr = Trim(Right(Trim(Materials(i)), Len(Trim(Materials(i))) - 3))
                    hexcol = Split(hexstr, " ")
                    ' kd needs at least three space-separated values; with fewer, the color keeps
                    ' the defaults. Example: kd 1 0.5 0 gives 255, 128, 0.
                    If UBound(hexcol) >= 2 Then
                        tR = CInt(Math.Round(255 * Math.Round(CDbl(Trim(hexcol(0))), 4), 0))
                        tG = CInt(Math.Round(255 * Math.Round(CDbl(Trim(hexcol(1))), 4), 0))
                        tB = CInt(Math.Round(255 * Math.Round(CDbl(Trim(hexcol(2))), 4), 0))
                    End If
                End If
NI:         Next
            If tmpMatstr <> "" Then
                Me.Add(tmpMatstr, tR, tG, tB, tA)
            End If
        End Sub
        ''' <summary>
        ''' Resets slot 0 to the defaults. For every mtllib line it resolves the lowercased file
        ''' name against the directory of in3. Each existing library is read and cleaned by
        ''' GeneralCleanUp, then parsed only if the result is not "-1" and contains both a CRLF and
        ''' newmtl, so several libraries add to the same list.
        ''' </summary>
        Public Sub ReadWaveFrontMaterials(ByVal in3 As String, ByVal sOBJData As String)
            Dim oStream As String
            Dim rMatLib As String
            Dim sOBJData2() As String
            Dim id As String = System.IO.Path.GetDirectoryName(in3)
            Dim ie1 As Integer
            Me.Materials(0).R = Me.DefaultR
            Me.Materials(0).G = Me.DefaultG
            Me.Materials(0).B = Me.DefaultB
            Me.Materials(0).Alpha = Me.DefaultAlpha
            sOBJData2 = Split(sOBJData, vbCrLf)
            For ie1 = 0 To UBound(sOBJData2)
                If LCase(Left(Trim(sOBJData2(ie1)), 7)) = "mtllib " Then
                    rMatLib = System.IO.Path.Combine(id, Right(Trim(LCase(sOBJData2(ie1))), Len(Trim(LCase(sOBJData2(ie1)))) - 7))
                    If System.IO.File.Exists(rMatLib) Then
                        oStream = ReadFile(rMatLib)
                        frmProcessing.IEMessage("Reading Material File: " & rMatLib, False, "1", False, 1)
                        oStream = CStr(GeneralCleanUp(oStream))
                        If oStream <> "-1" And InStr(oStream, vbCrLf, CompareMethod.Text) > 0 And InStr(1, oStream, "newmtl", CompareMethod.Text) > 0 Then
                            Me.BuildMaterial(oStream)
                        End If
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Lists the header from slot 0's Names, then each material's ToString; with no materials
        ''' only a placeholder line is written, and any exception is reported on the console with
        ''' the partial text returned.
        ''' </summary>
        Public Function DebugDump() As String
            Dim MatHex As String = ""
            Dim cs As String = vbTab & "|" & vbTab

            Dim i As Integer = 0
            Try
                MatHex = "MTL Definitions" & vbCrLf
                MatHex = MatHex & "--------------------------------" & vbCrLf
                If Me.Count > 0 Then
                    MatHex = MatHex & Me.Materials(0).Names & vbCrLf
                    MatHex = MatHex & Replace(Space(50), " ", "-") & vbCrLf
                    For i = 1 To Count
                        MatHex = MatHex & Me.Materials(i).ToString & vbCrLf
                    Next
                    MatHex = MatHex & vbCrLf
                    Exit Try
                Else
                    MatHex = MatHex & "No Material Defs Data" & vbCrLf & vbCrLf
                End If
            Catch ex As Exception
                Console.WriteLine("Error During DebugDump of WavefrontMAT")
            End Try
            Return MatHex
        End Function
    End Class
End Namespace
