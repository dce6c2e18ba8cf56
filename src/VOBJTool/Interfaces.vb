Option Compare Text

Imports System.IO
Imports System.IO.Path
Imports System.Net
Imports System.Reflection

Namespace VOBJTool
    Public Module Interfaces
        'This module contains variables and methods/functions for use
        'which have no programming parameter reference. In essence, a 
        'static class. 

        Public sTask As String
        Public oObjGenCls As ClsObjGen

#Region "Class Interactive Functions"
        Public MainFormTopPosition As Integer
        Public MainFormLeftPosition As Integer

#End Region

        Public sHelpTopic As String = ""

        Public Function UnsignedToInteger(ByVal Value As Integer) As Object
            Dim MaxSignedInt As Integer
            Dim MaxUnsignedInt As Integer = 65536
            MaxSignedInt = 32767

            If Value < 0 Or Value >= MaxUnsignedInt Then
                Error 6
            End If

            If (Value <= MaxSignedInt) Then
                Return Value
            Else
                Return Value - MaxUnsignedInt
            End If
        End Function

        Public Function HexToDec(ByVal strHex As String) As Integer
            Dim i, intValue, intDigitValue As Integer

            ' Convert the string into all upper case characters.
            ' And then iterate through the characters

            intValue = 0

            For i = Len(strHex) To 1 Step -1
                ' Get the value of the digit. Note that the valid
                ' characters are: 0 through 9 and A through F
                intDigitValue = InStr("0123456789ABCDEF", UCase(Mid(strHex, i, 1))) - 1

                If intDigitValue >= 0 Then
                    Dim tmpVar As Integer
                    tmpVar = CInt(intDigitValue * System.Math.Pow(16, (Len(strHex) - i)))
                    intValue = intValue + tmpVar
                Else
                    ' An invalid character was found
                    intValue = 0
                    i = 0
                End If
            Next

            HexToDec = intValue
        End Function

        Public Function Bin2Int(ByVal BinaryNumber As String) As Integer
            Dim iLen As Integer = Len(BinaryNumber)
            Dim j As Integer
            For i As Integer = 1 To iLen
                j = CInt(j + CInt(Mid(BinaryNumber, iLen - i + 1, 1)) * System.Math.Pow(2, i - 1))
            Next
            Bin2Int = j
        End Function

        Public Function Int2Bin(ByVal IntegerNumber As Integer) As String
            Dim BinVal As Integer
            Dim BinStr As String
            Do
                BinVal = IntegerNumber Mod 2
                BinStr = CStr(BinVal) & BinStr
                IntegerNumber = IntegerNumber \ 2
            Loop While IntegerNumber <> 0
            Int2Bin = BinStr
        End Function

        Public Function ControlByName(ByVal strName As String, ByVal ctrl As Control, Optional ByVal child As Integer = 0) As Control
            'Searches the control and all of its children for a control with the given name
            Dim bFound As Boolean
            Dim ctrlFound As Control
            Dim oCollection As Control.ControlCollection = ctrl.Controls

            bFound = False

            If child = 0 Then
                ctrlFound = Nothing
            End If

            If ctrlFound IsNot Nothing Then
                Return ctrlFound
            End If

            For Each oCtrl As Control In oCollection
                If oCtrl.Name = strName Then
                    bFound = True
                    ctrlFound = oCtrl
                    Return ctrlFound
                End If

                If oCtrl.Controls.Count > 0 Then
                    ctrlFound = ControlByName(strName, oCtrl, 1)
                    If ctrlFound IsNot Nothing Then
                        Return ctrlFound
                    End If
                End If
            Next

        End Function

        Public Function dhCountIn(ByVal strText As String, ByVal strFind As String, ByVal fCaseSensitive As Integer) As Integer
            'Counts the occurrences of strFind within strText
            Dim lngCount As Integer

            If Len(strFind) > 0 Then
                Dim intMode As Integer
                If fCaseSensitive <> 0 Then
                    intMode = 0
                Else
                    intMode = 1
                End If

                Dim lngPos As Integer = 1
                Do
                    lngPos = InStr(lngPos, strText, strFind, intMode)
                    If lngPos > 0 Then
                        lngCount = lngCount + 1
                        lngPos = lngPos + Len(strFind)
                    End If
                Loop While lngPos > 0
            Else
                lngCount = 0
            End If

            Return lngCount
        End Function

        Public Function GeneralCleanUp(ByVal sStr As Object) As Object
            'Normalizes line breaks and removes superfluous white space
            sStr = Replace(sStr, vbCrLf, vbLf)
            sStr = Replace(sStr, vbCr, vbLf)
            sStr = Replace(sStr, vbLf, vbCrLf)

            Do While InStr(sStr, vbCrLf & vbCrLf) > 0
                sStr = Replace(sStr, vbCrLf & vbCrLf, vbCrLf)
            Loop
            sStr = Replace(sStr, vbCrLf & vbCrLf, vbCrLf)

            sStr = Replace(sStr, vbTab, " ")

            Do While InStr(sStr, "  ") > 0
                sStr = Replace(sStr, "  ", " ")
            Loop
            sStr = Replace(sStr, "  ", " ")

            sStr = Replace(sStr, " " & vbCrLf, vbCrLf)
            sStr = Replace(sStr, vbCrLf & " ", vbCrLf)
            sStr = Replace(sStr, " =", "=")
            sStr = Replace(sStr, "= ", "=")
            sStr = Replace(sStr, "( ", "(")
            sStr = Replace(sStr, " )", ")")
            sStr = Replace(sStr, ", ", ",")
            sStr = Replace(sStr, " ,", ",")
            sStr = Trim(sStr)

            Return sStr
        End Function

        Public Function FileNameTest(ByVal sFileName As String) As Boolean
            'Tests for a valid file name
            Dim oRegEx As System.Text.RegularExpressions.Regex
            Dim sPattern As String = "(^[^ \\/:*?""<>|]+([ ]+[^ \\/:*?""<>|]+)*$)"

            oRegEx = New System.Text.RegularExpressions.Regex(sPattern)
            FileNameTest = oRegEx.IsMatch(sFileName)

            Return FileNameTest
        End Function

        'Uses the text, the RegEx Expression, if bMulti, if bGlbl, and if bignc
        Public Function RegExMatch(ByVal sStr As String, ByVal sPattern As String _
                        , ByVal isMulti As Integer, ByVal isGlobal As Integer, ByVal ignoreCase As Integer) As System.Text.RegularExpressions.MatchCollection

            Dim oRegEx As System.Text.RegularExpressions.Regex
            Dim iValue As Integer
            Dim oRegExMode As System.Text.RegularExpressions.RegexOptions
            oRegExMode = New System.Text.RegularExpressions.RegexOptions
            If isMulti = 1 Then
                iValue = iValue + 2
            End If
            If ignoreCase = 1 Then
                iValue = iValue + 1
            End If

            oRegEx = New System.Text.RegularExpressions.Regex(sPattern, CType(iValue, System.Text.RegularExpressions.RegexOptions))

            RegExMatch = oRegEx.Matches(sStr)

            Return RegExMatch

        End Function

        Public Function RegExTest(ByVal sStr As String, ByVal sPattern As String _
                       , ByVal isMulti As Integer, ByVal isGlobal As Integer, ByVal ignoreCase As Integer) As Boolean

            Dim oRegEx As System.Text.RegularExpressions.Regex
            Dim iValue As Integer
            Dim oRegExMode As New System.Text.RegularExpressions.RegexOptions

            If isMulti = 1 Then
                iValue = iValue + 2
            End If
            If ignoreCase = 1 Then
                iValue = iValue + 1
            End If

            oRegEx = New System.Text.RegularExpressions.Regex(sPattern, CType(iValue, System.Text.RegularExpressions.RegexOptions))

            RegExTest = oRegEx.IsMatch(sStr)

            Return RegExTest

        End Function

        Public Function RegExReplace(ByVal sStr As String, ByVal sRet As String, ByVal sPattern As String _
                   , ByVal isMulti As Integer, ByVal isGlobal As Integer, ByVal ignoreCase As Integer) As String

            Dim oRegEx As System.Text.RegularExpressions.Regex
            Dim iValue As Integer
            Dim oRegExMode As New System.Text.RegularExpressions.RegexOptions

            If isMulti = 1 Then
                iValue = iValue + 2
            End If
            If ignoreCase = 1 Then
                iValue = iValue + 1
            End If

            oRegEx = New System.Text.RegularExpressions.Regex(sPattern, CType(iValue, System.Text.RegularExpressions.RegexOptions))

            If isGlobal = 1 Then
                RegExReplace = oRegEx.Replace(sStr, sRet)
            Else
                RegExReplace = oRegEx.Replace(sStr, sRet, 1)
            End If

            Return RegExReplace

        End Function

        Public Function ValueCheck(ByVal sText As String, ByVal sTag As String, ByVal sAcc As String _
            , ByVal sName As String, ByRef oFormCntrl As Object) As Boolean

            'This function is to test such values as the string, File Name, and Parent Directory Exists.
            'The tag holds a RegEx that the text has to match.
            'In a separate tag you can mark for access requirements to the file.
            'Access requirements include R (read), RO (in a directory that exists),
            'D (exists directory), NZ (not zero), EOK (empty OK), empty (No testing needed)

            ValueCheck = False
            Dim bTest As Boolean

            Dim rgxReg As System.Text.RegularExpressions.Regex

            If Trim(sTag) <> "" Then

                rgxReg = New System.Text.RegularExpressions.Regex(sTag)
                bTest = rgxReg.IsMatch(sText)

                If Not bTest Then

                    'Test if empty
                    'This is almost like an exception for the test to limit the instance of errors.

                    Select Case UCase(sAcc)
                        Case "EOK" 'Empty OK'
                            If sText = "" Then
                                ValueCheck = True
                            Else
                                ValueCheck = False
                            End If
                        Case Else
                            ValueCheck = False
                    End Select

                Else

                    'See if the path requirements are followed

                    Select Case UCase(sAcc)
                        Case "R" 'File Exists
                            If Not My.Computer.FileSystem.FileExists(sText) Or Trim(sText) = "" Then
                                ValueCheck = False
                            Else
                                ValueCheck = True
                            End If

                        Case "RO" 'Contained Within an Existing Directory
                            If Not My.Computer.FileSystem.DirectoryExists(System.IO.Path.GetDirectoryName(sText)) Then
                                ValueCheck = False
                            Else
                                ValueCheck = True
                            End If
                        Case "D" 'Directory Exists
                            If Not My.Computer.FileSystem.DirectoryExists(sText) Then
                                ValueCheck = False
                            Else
                                ValueCheck = True
                            End If
                        Case "NZ"
                            If Trim(sText) = "0" Then
                                ValueCheck = False
                            Else
                                ValueCheck = True
                            End If
                        Case Else
                            ValueCheck = True

                    End Select

                End If

                If Not ValueCheck Then
                    If oFormCntrl.Enabled = True Then
                        oFormCntrl.BackColor = Color.IndianRed
                        oFormCntrl.ForeColor = Color.White
                    End If
                Else
                    If oFormCntrl.Enabled = True Then
                        oFormCntrl.ForeColor = Color.Black
                        oFormCntrl.BackColor = Color.White
                    End If
                End If

            Else
                'No tag is set on the text box
                If oFormCntrl.Enabled = True Then
                    oFormCntrl.BackColor = Color.OrangeRed
                    oFormCntrl.ForeColor = Color.Yellow
                End If

            End If

        End Function

        Public Function ColorStringToRGB(ByVal Col As String) As Structures.RGB
            'Reads the R, G and B parts out of a color string such as "Color [A=255, R=10, G=20, B=40]"

            Dim tmpCol As Structures.RGB
            Dim s As Object
            Dim sR As String
            Dim sG As String
            Dim sB As String
            Dim sSplit As Object

            s = Split(Col, ",")
            sSplit = Split(s(1), "=")
            sR = sSplit(1)
            sSplit = Split(s(2), "=")
            sG = sSplit(1)
            sSplit = Split(s(3), "=")
            sB = Left(sSplit(1), Len(sSplit(1)) - 1)

            tmpCol.R = CInt(sR)
            tmpCol.G = CInt(sG)
            tmpCol.B = CInt(sB)

            Return tmpCol

        End Function

        Public Function ColorRGBtoColor(ByVal RGBCol As Structures.RGB) As System.Drawing.Color

            Dim tmpColor As System.Drawing.Color

            tmpColor = Color.FromArgb(255, RGBCol.R, RGBCol.G, RGBCol.B)

            Return tmpColor
        End Function

        Public Function InputRGB(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer) As Structures.RGB
            Dim TmpRGB As Structures.RGB
            TmpRGB.R = R
            TmpRGB.G = G
            TmpRGB.B = B

            Return TmpRGB
        End Function

        Public Function CalcRGBValue(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer) As Long

            'Take the input R, G, B values and return the integer form
            'R=10,G=20,B=40 -> 10 + 20*256 + 40*65536 = 2626570

            Dim lReturn As Long

            lReturn = Red + (Green * 256) + (Blue * 65536)

            Return lReturn

        End Function

        Public Sub LaunchHelp(ByVal sTopic As String)
            'The help file is stored as an embedded resource

            'Check for existence of hlp file
            If Not File.Exists(ProgSettings.sHelpPath) Then

                'Create random name file for help file
                ProgSettings.sHelpPath = Combine(System.IO.Path.GetTempPath, System.IO.Path.GetRandomFileName & ".chm")

                'Read text file enclosed as a resource
                Dim sResource As String
                sResource = "VOBJTool.VOBJToolHelp.txt"

                ' Create a new assembly object reference for getting our embedded resource.
                Dim oEntryAssembly As Assembly = Assembly.GetExecutingAssembly()
                Dim oStream As Stream = oEntryAssembly.GetManifestResourceStream(sResource)
                ' Create new instance of StreamReader to fetch our
                ' Base64 encoded string embedded within our resource.
                Dim oStreamReader As StreamReader = New StreamReader(oStream)
                ' Read the entire stream into a string.
                Dim sBase64String As String = oStreamReader.ReadToEnd()
                ' Close our stream reader.
                oStreamReader.Close()

                ' Convert our Base64 string into a Byte Array.
                Dim aByteArray() As Byte = Convert.FromBase64String(sBase64String)

                ' Write the Byte Array to file.
                Dim oFileStream As FileStream = New FileStream(ProgSettings.sHelpPath, FileMode.Create)
                oFileStream.Write(aByteArray, 0, aByteArray.Length)
                oFileStream.Close()

            End If

            Dim hll As ProcessStartInfo

            hll = New ProcessStartInfo
            hll.FileName = "hh"

            hll.Arguments = Chr(34) & "mk:@MSITStore:" & ProgSettings.sHelpPath & "::/" & sTopic & Chr(34)

            Dim p As New Process
            p.StartInfo = hll
            p.Start()

        End Sub

        Public Sub LaunchVOBJViewer(ByVal sMeshFile As String)

            'Writes the viewer stored as a resource to a temp file,
            'runs it with the mesh file and deletes it again

            Dim sTempPath As String = Combine(Path.GetTempPath, Path.GetRandomFileName & ".exe")

            Dim sResource As String
            sResource = "VOBJTool.vobjvwr.txt"

            Dim oEntryAssembly As Assembly
            Dim oStream As Stream
            Dim oStreamReader As StreamReader
            Dim sBase64String As String
            Dim aByteArray() As Byte
            Dim oFileStream As FileStream

            Dim iTotalDelay As Integer
            Dim iTmpDly As Integer

            ' Create a new assembly object reference for getting our embedded resource.
            oEntryAssembly = Assembly.GetExecutingAssembly()
            oStream = oEntryAssembly.GetManifestResourceStream(sResource)

            ' Create new instance of StreamReader to fetch our
            ' Base64 encoded string embedded within our resource.
            oStreamReader = New StreamReader(oStream)

            ' Read the entire stream into a string.
            sBase64String = oStreamReader.ReadToEnd()

            ' Close our stream reader.
            oStreamReader.Close()

            ' Convert our Base64 string into a Byte Array.
            aByteArray = Convert.FromBase64String(sBase64String)

            'Purge existing file
            If File.Exists(sTempPath) Then File.Delete(sTempPath)

            Try
                oFileStream = New FileStream(sTempPath, FileMode.Create)
                oFileStream.Write(aByteArray, 0, aByteArray.Length)
                oFileStream.Close()
            Catch ex As Exception
                MsgBox("Unable to create temp file " & sTempPath)
            End Try

            Dim air As ProcessStartInfo

            air = New ProcessStartInfo
            air.FileName = sTempPath

            air.Arguments = Chr(34) & sMeshFile & Chr(34) & " " & Chr(34) & "f" & Chr(34)

            Dim p As New Process
            p.StartInfo = air
            p.Start()

            iTotalDelay = 200
            iTmpDly = 0

            While p.HasExited = False And iTmpDly < iTotalDelay
                System.Threading.Thread.Sleep(2)
                iTmpDly = iTmpDly + 2
            End While

            If p.HasExited = True And iTmpDly < iTotalDelay Then
                If File.Exists(sTempPath) Then File.Delete(sTempPath)
            Else
                p.EnableRaisingEvents = True
                AddHandler p.Exited, Sub(sender As Object, e As EventArgs)
                                         Try
                                             If File.Exists(sTempPath) Then File.Delete(sTempPath)
                                         Catch
                                         End Try
                                     End Sub
            End If

        End Sub

        'Returned array: (0) result code, (1) file written, (2) message
        '            0 Output file did not exist
        '            1 Force Overwrite enabled. Existing Output file overwritten
        '            2 Program Setting 'Overwrite Existing Output Files'. Existing Output file overwritten
        '            3 Program Setting 'Skip Existing Output Files'. Output Skipped
        '            4 Manual Decision 'Overwrite Existing Output File'. Existing Output file overwritten
        '            5 Manual Decision 'Skip Existing Output File'. Output Skipped
        '            6 Program Setting 'Auto-Rename New Output Files'
        '            7 Program Setting 'Auto-Rename Existing Output Files'

        Public Function WriteFile(ByVal OutFileName As String, ByVal sStr As String, Optional ByVal bForceOverwrite As Boolean = False) As Object
            Dim bWrite As Boolean
            Dim sPart(2) As String

            Dim strFile1 As String = ""
            Dim strExt1 As String = ""
            Dim sTmpFileName As String = ""

            Dim tmppathname As String = ""

            Dim inc As Integer
            Dim tmpFileName As String

            bWrite = True
            sTmpFileName = ""
            inc = 1
            tmpFileName = ""

            Dim strDir As String
            strDir = System.IO.Path.GetDirectoryName(OutFileName)
            If Not Directory.Exists(strDir) And strDir <> "" Then
                Directory.CreateDirectory(strDir)
            End If

            If File.Exists(OutFileName) Then

                If bForceOverwrite Then

                    File.Delete(OutFileName)

                    bWrite = True

                    sPart(0) = "1"
                    sPart(1) = OutFileName
                    sPart(2) = "Force Overwrite enabled. Existing Output file overwritten."

                Else

                    Select Case ProgSettings.iOutExists

                        Case 0
                            'Force Overwrite
                            File.Delete(OutFileName)
                            bWrite = True
                            sPart(0) = "2"
                            sPart(1) = OutFileName
                            sPart(2) = "Program Setting 'Overwrite Existing Output Files'. Existing Output file overwritten."

                        Case 1
                            bWrite = False
                            sPart(0) = "3"
                            sPart(1) = ""
                            sPart(2) = "Program Setting 'Skip Existing Output Files'. Output '" + OutFileName + "' Skipped."
                        Case 2
                            If MsgBox("Output File: " + OutFileName + " already exists. Do you want to overwrite it?", MsgBoxStyle.YesNo, "File Exists") = MsgBoxResult.Yes Then
                                File.Delete(OutFileName)
                                bWrite = True
                                sPart(0) = "4"
                                sPart(1) = OutFileName
                                sPart(2) = "Manual Decision 'Overwrite Existing Output File'. Existing Output file overwritten."
                            Else
                                bWrite = False
                                sPart(0) = "5"
                                sPart(1) = ""
                                sPart(2) = "Manual Decision 'Skip Existing Output File'. Output '" + OutFileName + "' Skipped."
                            End If

                        Case Else
                            strFile1 = System.IO.Path.GetFileNameWithoutExtension(OutFileName) + System.IO.Path.GetExtension(OutFileName)
                            tmppathname = Left(OutFileName, Math.Max(0, Len(OutFileName) - Len(strFile1) - 1))
                            strExt1 = System.IO.Path.GetExtension(OutFileName)
                            strFile1 = Left(strFile1, Len(strFile1) - Len(strExt1))
                            inc = 1
                            tmpFileName = OutFileName

                            Do While File.Exists(tmpFileName)
                                inc = inc + 1
                                tmpFileName = System.IO.Path.Combine(tmppathname, strFile1 + "[" + CStr(inc) + "]" + strExt1)
                            Loop

                            If ProgSettings.iOutExists = 3 Then
                                sPart(0) = "6"
                                sPart(1) = tmpFileName
                                sPart(2) = "Program Setting 'Auto-Rename New Output Files'. Original Output file name: '" + OutFileName + "'."
                                'rename the output file to include the iterative number
                                OutFileName = tmpFileName
                            End If

                            If ProgSettings.iOutExists = 4 Then
                                sPart(0) = "7"
                                sPart(1) = OutFileName
                                sPart(2) = "Program Setting 'Auto-Rename Existing Output Files'. Exisiting File Renamed to: '" + tmpFileName + "'."
                                File.Move(OutFileName, tmpFileName)
                            End If

                            bWrite = True

                    End Select

                End If

            Else
                bWrite = True

                sPart(0) = "0"
                sPart(1) = OutFileName
                sPart(2) = ""

            End If

            If bWrite = True Then
                'Output the string to the output file
                Using tsw As New StreamWriter(OutFileName)
                    tsw.Write(sStr)
                End Using
            End If

            Return sPart

        End Function

        Public Function BooleanToInt(ByVal Bool As Boolean) As Integer

            If Bool = True Then
                Return 1
            Else
                Return 0
            End If

        End Function

        Public Function IntToBoolean(ByVal Inte As Integer) As Boolean

            If Inte = 0 Then
                Return False
            Else
                Return True
            End If

        End Function

        Public Function IntToBooleanRev(ByVal Inte As Integer) As Boolean

            If Inte = 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Function GetNumFrom2Bytes(ByVal A2B() As Byte) As Integer
            Dim iTmp As Integer
            On Error Resume Next
            If UBound(A2B) <> 1 Then
                GetNumFrom2Bytes = 0
                Exit Function
            End If

            iTmp = CInt(A2B(0)) + CInt(A2B(1)) * 256

            GetNumFrom2Bytes = iTmp

        End Function

        Public Function ReadFile(ByVal sFile As String) As String

            Dim TotalText As String
            ' Read all lines until end of stream encountered.
            TotalText = ""

            Try
                Using sr As New StreamReader(sFile)
                    TotalText = sr.ReadToEnd()
                End Using
            Catch e As Exception
                Console.WriteLine("The file could not be read:")
                Console.WriteLine(e.Message)
            End Try

            Return TotalText

        End Function

        Public Function getControlFromName(ByRef containerObj As Object, ByVal name As String) As Control
            'This will loop through all the controls of the container and return the one with the given name.
            'containerObj the object to search within (can be forms or other container objects like Panel1)
            'name the name of the control to look for.

            Try
                For Each oControl As Control In containerObj.Controls
                    If oControl.Name.ToUpper.Trim = name.ToUpper.Trim Then
                        Return oControl
                    End If
                Next
            Catch ex As Exception

            End Try

            ' If nothing is found, return Nothing.
            Return Nothing
        End Function

#Region "New ToColor to String Conversion Algorithm"
        Public Sub ToArgbToStringExample1(ByVal e As PaintEventArgs)
            ' Be sure to pass the PaintEventArgs object e to this 
            ' method. In Visual Basic, this object is automatically 
            ' created and passed to an override of the Paint method. 

            ' Get the graphics object.
            Dim g As Graphics = e.Graphics

            ' Create an array of KnownColor objects that represent the 
            ' user-selectable colors in Windows.
            Dim PossibleColors(167) As KnownColor

            ' Declare a Color object.
            Dim MyColor As Color = Color.FromArgb(0)

            ' Loop through the available KnownColors and put the non-system colors in the array.
            Dim i As Integer = 0
            Dim j As Integer
            Dim ThisKnownColor As KnownColor

            For ThisKnownColor = 0 To 167
                MyColor = Color.FromKnownColor(ThisKnownColor)
                If MyColor.G <> 0 And MyColor.R = 0 And MyColor.IsSystemColor = False Then
                    PossibleColors(i) = ThisKnownColor
                    i += 1
                End If
            Next ThisKnownColor

            ' Create objects to fill a color rectangle. 
            Dim b As SolidBrush
            b = New SolidBrush(MyColor)
            Dim MyFont As Font
            MyFont = New System.Drawing.Font("Arial", 9)

            ' Set initial x and y locations for the filled rectangle.
            Dim x As Integer = 40
            Dim y As Integer = 40

            ' Draw rectangles filled with  available color and 
            ' the name of each color.
            For j = 0 To i - 1
                MyColor = Color.FromKnownColor(PossibleColors(j))
                b.Color = MyColor
                g.FillRectangle(b, x, y, 50, 30)

                ' Display the name of the color.
                g.DrawString(MyColor.ToString, MyFont, Brushes.Black, x + 55, y)
                MyColor = Color.FromArgb(MyColor.ToArgb())

                ' Display the name of the color.
                g.DrawString(MyColor.ToString, MyFont, Brushes.Black, x + 55, y + 15)

                ' Move to the next row for each iteration of the loop.
                y += 40
            Next j

            b.Dispose()
            MyFont.Dispose()
        End Sub
#End Region

#Region "Windows Registry Editor feature Not needed for right now."

        'test routine to see how viable this would be
        Public Sub RegisterVOBJViewer()

            'Set up an application start point
            Dim sTmp As String
            sTmp = Replace(Application.ExecutablePath, "\", "\\")

            Dim raReturn() As String

            Dim sTempName As String
            sTempName = Combine(Path.GetTempPath, Path.GetRandomFileName & ".reg")

            Dim sStr As String
            sStr = "Windows Registry Editor Version 5.00" & vbCrLf & _
            "[HKEY_CLASSES_ROOT\.vobj]" & vbCrLf & _
            "@=" & Chr(34) & "vobj_auto_file" & Chr(34) & vbCrLf & _
            "[HKCU\Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.vobj]" & vbCrLf & _
            "[HKCU\Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.vobj\OpenWithProgids]" & vbCrLf & _
            Chr(34) & "vobj_auto_file" & Chr(34) & "=hex(0):" & vbCrLf & _
            "[HKCU\Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.vobj\UserChoice]" & vbCrLf & _
            Chr(34) & "Progid" & Chr(34) & "=" & Chr(34) & "Applications\\VOBJTOOL.exe" & Chr(34) & vbCrLf & _
            "[HKCU\Software\Classes\Applications\VOBJTOOL.exe]" & vbCrLf & _
            "[HKCU\Software\Classes\Applications\VOBJTOOL.exe\shell]" & vbCrLf & _
            "[HKCU\Software\Classes\Applications\VOBJTOOL.exe\shell\open]" & vbCrLf & _
            "[HKCU\Software\Classes\Applications\VOBJTOOL.exe\shell\open\command]" & vbCrLf & _
            "@=" & Chr(34) & "\" & Chr(34) & "<PATH>" & "\" & Chr(34) & " /v:" & "\" & Chr(34) & "%1" & "\" & Chr(34) & Chr(34) & vbCrLf & _
            "[HKEY_CLASSES_ROOT\vobj_auto_file]" & vbCrLf & _
            "[HKEY_CLASSES_ROOT\vobj_auto_file\shell]" & vbCrLf & _
            "[HKEY_CLASSES_ROOT\vobj_auto_file\shell\open]" & vbCrLf & _
            "[HKEY_CLASSES_ROOT\vobj_auto_file\shell\open\command]" & vbCrLf & _
            "@=" & Chr(34) & "\" & Chr(34) & "<PATH>" & "\" & Chr(34) & " /v:" & "\" & Chr(34) & "%1" & "\" & Chr(34) & Chr(34) & vbCrLf

            sStr = Replace(sStr, "<PATH>", sTmp, 1, -1, CompareMethod.Binary)

            raReturn = WriteFile(sTempName, sStr, True)

            If Not raReturn(1) = "" Then
                Shell("regedit /s " & Chr(34) & raReturn(1) & Chr(34), AppWinStyle.Hide, True, 10000)
                If File.Exists(raReturn(1)) Then File.Delete(raReturn(1))
            End If

        End Sub
#End Region

#Region "Unknown Reg Edit Function"
        Public Function ExecRegEdit(ByVal sFilePath As String) As Object
            Dim oProcess As Process
            oProcess = New Process
            oProcess.StartInfo.FileName = "cmd.exe"
            oProcess.StartInfo.UseShellExecute = False
            oProcess.StartInfo.RedirectStandardInput = True
            oProcess.StartInfo.RedirectStandardOutput = True

            ' Make our process and set our start information.
            oProcess.Start()

            ' Get the input of our standard input and output so we can 
            ' read and write lines to them.
            Dim input As StreamWriter = oProcess.StandardInput
            Dim output As StreamReader = oProcess.StandardOutput

            ' Do our work, a simple write to the standard input and
            ' we then read back the standard output.
            input.WriteLine("regedit /s " & Chr(34) & sFilePath & Chr(34))

            input.Close()

            Dim sOutput As String = output.ReadToEnd()

            oProcess.WaitForExit()

            oProcess.Close()

            If File.Exists(sFilePath) Then
                File.Delete(sFilePath)
            End If

        End Function
#End Region

        Public Function GetAppPath() As String

            Dim ipos As Integer
            Dim lastpos As Integer
            Dim sAppPath As String

            ipos = 0

            sAppPath = Assembly.GetExecutingAssembly().Location

            Do
                ipos = InStr(ipos + 1, sAppPath, "\", CompareMethod.Text)
                If ipos = 0 Then
                    Exit Do
                End If
                lastpos = ipos
            Loop

            If Not Right(Mid(sAppPath, 1, lastpos), 1) = "\" Then
                GetAppPath = Mid(sAppPath, 1, lastpos) & "\"
            Else
                GetAppPath = Mid(sAppPath, 1, lastpos)
            End If

        End Function

        Public Function getStartUpName() As String
            'Helps to pull up the program name (and file name for reading purposes)
            Dim nPos As Integer
            Dim exeStartName1 As String
            nPos = Application.ExecutablePath.LastIndexOf("\")
            exeStartName1 = Application.ExecutablePath.Substring(nPos)
            Dim srTmp() As String
            srTmp = exeStartName1.Split("\")
            Return srTmp(1)
        End Function

#Region "String Cleanup"
        Public Function stripnumber(ByVal sStr As String) As String
            'This function limits the string to only numbers, periods, and negatives

            'First is to break down the string statement, cycling through and extracting
            'integers, periods, and negative numbers

            Dim i As Integer, strTest As String
            Dim strLocal As String

            If Len(sStr) > 0 Then

                For i = 1 To Len(sStr)

                    strTest = Mid(sStr, i, 1)

                    'Starting from left to right, everytime
                    'a number is detected, add it to a string
                    If (Asc(strTest) = 45 Or Asc(strTest) = 46) _
                    Or (Asc(strTest) >= 48 And Asc(strTest) <= 57) Then
                        'Add to a temp string for the next process
                        strLocal = strLocal + strTest
                    End If

                Next

            Else
                strLocal = CStr(0)

            End If

            If Not IsNumeric(strLocal) Then
                strLocal = CStr(0)
            End If

            strLocal = CStr(CDbl(strLocal))

            Return strLocal

        End Function

        Public Function NumbersOnly(ByVal sStr As String) As String

            'Extract all the numbers out of the string
            Dim i As Integer
            Dim strLocal As String

            strLocal = ""

            Dim strTest As String

            If sStr = "" Then
                Return "-1"
            End If

            For i = 1 To Len(sStr)

                strTest = Mid(sStr, i, 1)

                If Asc(strTest) >= 48 And Asc(strTest) <= 57 Then
                    'Add to a temp string for the next process
                    strLocal = strLocal + strTest
                End If

            Next

            If strLocal = "" Then strLocal = "-1"

            Return strLocal

        End Function
#End Region

        Private Function IsNewerVersion(ByVal sCurrent As String, ByVal sRemote As String) As Boolean
            Dim aCur() As String = Split(sCurrent, ".")
            Dim aRem() As String = Split(sRemote, ".")
            For i As Integer = 0 To Math.Max(UBound(aCur), UBound(aRem))
                Dim lCur As Long = 0
                Dim lRem As Long = 0
                If i <= UBound(aCur) Then lCur = CLng(NumbersOnly(aCur(i)))
                If i <= UBound(aRem) Then lRem = CLng(NumbersOnly(aRem(i)))
                If lCur <> lRem Then Return lCur < lRem
            Next
            Return False
        End Function

        Public Function CheckForProgramUpdates() As Integer
            'Check for updates

            'Strategy
            '1) Check current running version
            '2) Check latest version elsewhere

            'read the txt file
            'extract data from:
            '1) Version Number
            '2) Message
            '3) Update Link to file

            Dim s() As String

            Try

                Dim sFile As String
                Dim sMsg As String
                Dim sVRSN As String
                Dim sStr As String
                Dim myWebClient As New WebClient()

                sStr = myWebClient.DownloadString(ProgSettings.UpdateCheckURL)

                If Not sStr = "" And InStr(sStr, vbCrLf, CompareMethod.Text) > 0 Then
                    'Parse the string
                    s = Split(sStr, vbCrLf, , CompareMethod.Text)

                    'the Version (1)
                    sVRSN = Trim(s(0))

                    'the message (2)
                    If UBound(s) > 0 Then
                        sMsg = Trim(s(1))

                        'The file download link (3)
                        If UBound(s) > 1 Then
                            sFile = Trim(s(2))
                        End If

                        'Check the version to reference
                        If Not sVRSN = "" And IsNewerVersion(ProgSettings.VersionNumber, sVRSN) Then
                            Return 1
                        End If

                        Return 0

                    End If

                    Return -1

                End If

                Return -1

            Catch ex As Exception
                Return -1
            End Try

        End Function

        Public Function DownloadUpdate() As Integer

            Dim s() As String

            Try

                Dim oFile As String
                Dim sFile As String
                Dim sTmp As String
                Dim sVRSN As String
                Dim sStr As String
                Dim myWebClient As New WebClient()
                Dim strBat As String
                Dim batfile As String
                Dim sTempFolder

                sStr = myWebClient.DownloadString(ProgSettings.UpdateCheckURL)

                If Not sStr = "" And InStr(sStr, vbCrLf, CompareMethod.Text) > 0 Then
                    'Parse the string
                    s = Split(sStr, vbCrLf, , CompareMethod.Text)

                    'the Version (1)
                    sVRSN = Trim(s(0))

                    'the message (2)
                    If UBound(s) > 0 Then
                        sTmp = Trim(s(1))

                        'The file download link (3)
                        If UBound(s) > 1 Then
                            sFile = Trim(s(2))

                            oFile = Combine(Path.GetTempPath, Path.GetRandomFileName & ".exe")
                            If File.Exists(oFile) Then
                                File.Delete(oFile)
                            End If

                            ' Download the update and save it into the temp folder.
                            My.Computer.Network.DownloadFile(sFile, oFile)

                            If File.Exists(oFile) = True Then
                                'extract the files
                                'move the files to the program folder
                                'delete the download
                                'restart the program

                                batfile = Combine(Path.GetTempPath, Path.GetRandomFileName & ".bat")

                                'set up the string
                                strBat = ""
                                sTempFolder = Path.Combine(Path.GetDirectoryName(oFile), "VOBJUpdate")

                                strBat &= "@ECHO OFF" & vbCrLf
                                strBat = strBat & "Call " & Chr(34) & oFile & Chr(34) & " -e -y -ao -o" & Chr(34) & sTempFolder & Chr(34) & ">NUL 2>&1" & vbCrLf
                                strBat &= "FOR /l %%a in (5,-1,1) do (ping -n 2 -w 1 127.0.0.1>NUL 2>&1)" & vbCrLf
                                strBat = strBat & "DEL /Q " & Chr(34) & oFile & Chr(34) & ">NUL 2>&1" & vbCrLf
                                strBat = strBat & "CD /d " & Chr(34) & Path.GetDirectoryName(oFile) & Chr(34) & ">NUL 2>&1" & vbCrLf
                                strBat = strBat & "MOVE  " & Chr(34) & Path.Combine(sTempFolder, "*.*") & Chr(34) & " " & Chr(34) & Path.GetDirectoryName(Application.ExecutablePath) & Chr(34) & ">NUL 2>&1" & vbCrLf
                                strBat = strBat & "Echo " & Now() & ">Done.txt" & vbCrLf
                                strBat = strBat & "CD /d " & Chr(34) & Path.GetDirectoryName(Application.ExecutablePath) & Chr(34) & ">NUL 2>&1" & vbCrLf
                                strBat = strBat & "START /d" & Chr(34) & Path.GetDirectoryName(Application.ExecutablePath) & Chr(34) & " " & Chr(34) & "VOBJ Tool" & Chr(34) & " " & Chr(34) & Application.ExecutablePath & Chr(34) & " /upd:" & RegExReplace(sVRSN, "", "[^0-9A-Za-z\.\-]", 0, 1, 0) & vbCrLf

                                WriteFile(batfile, strBat, True)

                                If File.Exists(batfile) Then

                                    Shell("cmd.exe /c " & Chr(34) & batfile & Chr(34), AppWinStyle.Hide, False, -1)
                                    End
                                    Return 0

                                End If

                                Return -1

                            End If

                            Return -1

                        End If

                        Return -1

                    End If

                    Return -1

                End If

                Return -1

            Catch ex As Exception
                Return -1
            End Try

        End Function

        Public Function httptest() As Object
            '
            ' Check system connection to server
            '
            If My.Computer.Network.Ping("www.google.com", 1000) Then
                MsgBox("Server pinged successfully.")
            Else
                MsgBox("Ping request timed out.")
            End If
            '
            ' Download a file from the web and save it to local computer.
            '
            My.Computer.Network.DownloadFile("http://www.google.com/downloads/SomeFile.txt", "C:\Documents\SomeFile.txt")

            '
            ' Upload a file from the local computer to a file on the server.
            '
            My.Computer.Network.UploadFile("C:\Documents\SomeFile.txt", _
               "http://www.google.com/uploads/")
        End Function

        Public Sub pospanel(ByVal pan1 As Panel, ByVal pan2 As Panel)
            pan1.Width = pan2.Width
            pan1.Height = pan2.Height
            pan1.Top = pan2.Top
            pan1.Left = pan2.Left
            pan1.BringToFront()
            pan1.Visible = True

            pan2.SendToBack()
            pan2.Visible = False
        End Sub

        Private Function DynamicallyLoadedObject(ByVal objectName As String, Optional ByVal args As Object() = Nothing) As Form
            Dim ret As Object = Nothing

            Dim t As Type = [Assembly].GetExecutingAssembly().GetType("[YOUR PROJECT NAME]." & objectName)
            If t IsNot Nothing Then
                ret = Activator.CreateInstance(t, args)
            End If

            Return CType(ret, Form)
        End Function

    End Module
End Namespace
