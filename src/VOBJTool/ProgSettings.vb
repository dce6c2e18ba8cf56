' Keeps the program's shared settings and moves them between the Windows Forms controls,
' module-level strings and arrays, and the per-user store behind Visual Basic's GetSetting and
' SaveSetting under the application name VOBJTool. Option-style settings are rows in
' aProgSettings: CreateDefaultProgramSettings creates them, ReadOptimizationSettings overlays
' registry values, and SaveOptimizationSettings writes them back. Object-generator and tool
' definitions start as tilde-separated strings built by GetSettings. SettingsStringsToArrays
' splits them into arrays, and UpdateSettingsBulkStringsFromArrays joins them back. GetSettings
' must therefore run before the split, and the split must run before any registry read or write
' that indexes the arrays. Option Compare Text makes every plain = string comparison in the module
' case-insensitive, including setting names and type-name tests.
Option Compare Text

Namespace VOBJTool

''' <summary>
''' All members are shared module state. frmMain and frmObjGen are read and written directly by
''' name, so these routines assume those forms and their controls exist when called.
''' </summary>
Public Module ProgSettings
    ''' <summary>
    ''' Bulk definition strings hold one row per object, each row ending in "~" and its fields
    ''' separated by "|". The same row index in every s*Obj* string describes the same object, so
    ''' all of them must list objects in one order.
    ''' </summary>
    Public sObjGrid As String
    Public sObjInp As String
    Public sObjLabel As String
    Public sObjDefault As String
    Public sObjCustom As String
    Public sSysObjDefault As String
    Public sSysObjCustom As String
    ''' <summary>
    ''' Tool counterparts of the object strings above, with one row per tool in the order
    ''' GetSettings appends them.
    ''' </summary>
    Public sTObjGrid As String
    Public sTObjInp As String
    Public sTObjLabel As String
    Public sTObjDefault As String
    Public sTObjCustom As String
    Public sTSysObjDefault As String
    Public sTSysObjCustom As String
    ''' <summary>
    ''' Loops use both 0 To iSysNumObjsGen - 1 (the 14 real rows) and 0 To iSysNumObjsGen, which
    ''' also reaches the empty element left by the final "~". The value is also the case label for
    ''' field 14 in KeyValue.
    ''' </summary>
    Public Const iSysNumObjsGen = 14
    ''' <summary>
    ''' Tool loops run 0 To iSysNumTools, nine indices in all: the eight tool rows plus the empty
    ''' element after the last "~".
    ''' </summary>
    Public Const iSysNumTools = 8 'the number of Tools to process
    Public Const PI = Math.PI
    '===
    Public iOutExists As Integer 'what do you want the program to do, if an output file already exists?
    ''' <summary>
    ''' -1 matches both the default of the iprecision settings row and the fallback used by
    ''' ReadMainToolSettings.
    ''' </summary>
    Public iprecision As Integer = -1
    '====
    Public aObjGrid As Object
    Public aObjInp As Object
    Public aObjLabel As Object
    Public aObjDefault As Object
    Public aObjCustom As Object
    Public aSysObjDefault As Object
    Public aSysObjCustom As Object
    ''' <summary>
    ''' Tool arrays, filled from the sT* strings in the same SettingsStringsToArrays call.
    ''' </summary>
    Public aTObjGrid As Object
    Public aTObjInp As Object
    Public aTObjLabel As Object
    Public aTObjDefault As Object
    Public aTObjCustom As Object
    Public aTSysObjDefault As Object
    Public aTSysObjCustom As Object
    '====
    Public VersionNumber As String = System.Windows.Forms.Application.ProductVersion.Trim 'application version number
    Public UpdateCheckURL As String = "http://www.vectortool.example/osdm/VOBJTOOLW32VER.HTML"
    Public WebSiteURL As String = "http://www.vectortool.example/osdm/"
    Public ApplicationTitle As String = "OSDM VOBJ/OBJ Vector Object Tool"
    ''' <summary>
    ''' Fallback that ReadDefaultTool returns when the Tools section has no sSelTool key yet.
    ''' </summary>
    Public sSelTool As String = "OBJ2VOBJ" 'currently selected tool
    ''' <summary>
    ''' Fallback for the objectgen key in ReadObjGenReg, and the value SaveObjGenReg writes back.
    ''' </summary>
    Public sSelObj As String = "sphere"
    ''' <summary>
    ''' Built from the folder of the running executable, so the help file is looked for beside the
    ''' program rather than in the working directory.
    ''' </summary>
    Public sHelpPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "VOBJToolHelp.CHM")
    '====
    Public DebuggingEnabled As Boolean = False
    Public DebugPath As String = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
    '====
    Public NumProgSettings As Integer = 0
    'Arrays for program optimization settings
    Public aProgSettings(7, 0) As String '0 = Location, 1 = Variable Name, 2 = Title, 3 = value, 4 = original, 5 = type, 6 = Description
    ''' <summary>
    ''' Appends one row. ReDim Preserve can resize only the last dimension, so rows are indexed by
    ''' the second subscript and the eight fields (0 to 7) by the first. The fields are location,
    ''' name, title, current value, original value, type, tooltip and help topic. The value goes
    ''' into both column 3 and column 4, so a new row starts unchanged. Duplicate names are not
    ''' checked; a second row with the same name is simply added.
    ''' </summary>
    Public Sub AddProgramSetting(ByVal sLoc As String, ByVal sName As String, ByVal sTitle As String, ByVal sValue As String, ByVal sType As String, Optional ByVal sToolTip As String = "", Optional ByVal sHelpTopic As String = "")
        ' Incrementing before ReDim keeps index 0 empty. After the first call the array is (7, 1)
        ' and the row sits in column 1.
        NumProgSettings += 1
        ReDim Preserve aProgSettings(7, NumProgSettings)
        aProgSettings(0, NumProgSettings) = sLoc
        aProgSettings(1, NumProgSettings) = sName
        aProgSettings(2, NumProgSettings) = sTitle
        aProgSettings(3, NumProgSettings) = sValue
        aProgSettings(4, NumProgSettings) = sValue
        aProgSettings(5, NumProgSettings) = sType
        aProgSettings(6, NumProgSettings) = sToolTip
        aProgSettings(7, NumProgSettings) = sHelpTopic
    End Sub
    ''' <summary>
    ''' Sets the current value (column 3) of every row whose name matches, compared
    ''' case-insensitively; an unknown name changes nothing. Column 4 is left alone, so the row
    ''' differs from its saved value until SaveOptimizationSettings copies it over.
    ''' </summary>
    Public Sub UpdateProgramSetting(ByVal sName As String, ByVal sValue As String)
        Dim f As Integer
        If NumProgSettings > 0 Then
            For f = 1 To NumProgSettings
                If aProgSettings(1, f) = sName Then
                    aProgSettings(3, f) = sValue
                End If
            Next
            ' optdebug also drives DebuggingEnabled. Only the exact text "1" enables it; any other
            ' value, such as "true" or "", disables it. This runs whenever at least one row
            ' exists, even if no row named optdebug was found.
            If sName = "optdebug" Then
                If sValue = "1" Then
                    DebuggingEnabled = True
                Else
                    DebuggingEnabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans every row and keeps the last match, so with duplicated names the row added latest
    ''' wins. When nothing matches or no rows exist, the return variable is never assigned and the
    ''' result is Nothing rather than an empty string.
    ''' </summary>
    Public Function GetProgramSetting(ByVal sName As String) As String
        Dim f As Integer
        If NumProgSettings > 0 Then
            For f = 1 To NumProgSettings
                If aProgSettings(1, f) = sName Then
                    GetProgramSetting = aProgSettings(3, f)
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' Serialises the state of input controls beneath ctrl as name~value pairs joined by "|" and
    ''' appends them to sOut. The walk uses a stack instead of recursion: each child that has
    ''' children of its own is pushed and visited later, so nesting depth does not matter. Output
    ''' order follows stack order rather than screen order. Only visible controls whose direct
    ''' parent is a visible GroupBox or Panel are written; controls placed straight on a form or in
    ''' other container types are skipped.
    ''' </summary>
    Public Function SettingsStringFromControls(ByVal sOut As String, ByVal ctrl As System.Windows.Forms.Control) As String
        Dim oChkBox As CheckBox
        Dim oRadio As RadioButton
        Dim ctrl2 As Control
        Dim st As New Stack(Of Control)
        st.Push(ctrl)
        Do While st.Count > 0
            Dim ctrl1 As Control = st.Pop()
            Dim children As Control.ControlCollection = ctrl1.Controls
            Try
                For Each ctrl2 In children
                    ' Children with their own children are pushed before the parent-type test
                    ' below. A hidden GroupBox is therefore still descended into, and its children
                    ' then fail the visibility test.
                    If ctrl2.Controls.Count > 0 Then
                        st.Push(ctrl2)
                    End If
                    ' Types are compared by full runtime type name, so a class derived from
                    ' GroupBox, Panel, TextBox, RadioButton or CheckBox does not match.
                    ' Control.Visible reads false when any parent is hidden.
                    If ctrl2.Visible And (ctrl2.Parent.GetType.ToString = "System.Windows.Forms.GroupBox" Or ctrl2.Parent.GetType.ToString = "System.Windows.Forms.Panel") And ctrl2.Parent.Visible = True Then
                        Select Case ctrl2.GetType.ToString
                            Case "System.Windows.Forms.TextBox"
                                ' A text box is written as Name~Text; for example, a box named
                                ' Scale holding 100 gives "Scale~100|". The text is not escaped,
                                ' so a typed "~" or "|" changes how ReadToolReg splits the string.
                                sOut = sOut & ctrl2.Name & "~" & ctrl2.Text & "|"
                            Case "System.Windows.Forms.RadioButton"
                                oRadio = CType(ctrl2, RadioButton)
                                ' Only the checked radio button is written; unchecked ones produce
                                ' no pair, so ReadToolReg restores just the one that was selected.
                                If oRadio.Checked Then
                                    sOut = sOut & ctrl2.Name & "~" & CStr(BooleanToInt(oRadio.Checked)) & "|"
                                End If
                            ' Check boxes are written whether checked or not, so both states
                            ' survive a round trip.
                            Case "System.Windows.Forms.CheckBox"
                                oChkBox = CType(ctrl2, CheckBox)
                                sOut = sOut & ctrl2.Name & "~" & CStr(BooleanToInt(oChkBox.Checked)) & "|"
                        End Select
                    End If
                Next
            Catch ex As Exception
            End Try
        Loop
        ' Drops the final separator, so "Scale~100|Name~cube|" becomes "Scale~100|Name~cube". An
        ' empty sOut is returned unchanged, and a passed-in sOut that already ends in "|" is
        ' trimmed as well.
        If Right(sOut, 1) = "|" Then
            sOut = Left(sOut, Len(sOut) - 1)
        End If
        Return sOut
    End Function


    ''' <summary>
    ''' Appends the fourteen known settings rows with their defaults: twelve in the Optimization
    ''' location and two, iprecision and ioutexists, in MainTool. The location doubles as the
    ''' registry section and the name as the key. Earlier rows are not cleared, so each call appends
    ''' another full set, and GetProgramSetting resolves the duplicates to the later row.
    ''' </summary>
    Public Sub CreateDefaultProgramSettings()
        AddProgramSetting("Optimization", "optnorefpoly", "Remove Polygons with Invalid Data Point References:", "1", "yesno", "Polygons that refer to one or more data points that does not exist " & vbCrLf & "(e.g. a negative data point ID or one that is higher than the number " & vbCrLf & "of existing data points) will be removed from the object file prior output.", "Optimization\InvalidDefs.html")
        AddProgramSetting("Optimization", "optcolors", "Optimize Colors and Remove Duplicates & Unused:", "1", "yesno", "Sorting of Color Definitions - ordered by Color #" & vbCrLf & "Removal of Duplicate Colors (having the same RGB (Red, Green, Blue) values)" & vbCrLf & "Removal of Unused Colors (not Polygon referencing it)" & vbCrLf & "Renumbering of Color #, starting with 1 to xx (up to 99)" & vbCrLf & "Replace Excessive Color Definitions, with invalid color # beyond 99", "Optimization\ColorOptimization.html")
        AddProgramSetting("Optimization", "optremdata", "Remove Unused Data Points:", "1", "yesno", "Data Point definitions/coordinates (X/Y/Z) that are not being referenced  by any polygon or animation (AnimX, AnimY or AnimZ)" & vbCrLf & "definition are being removed and the references to all subsequent data point definitions are adjusted in all" & vbCrLf & "POLY, ANIMX, ANIMY and ANIMZ definitions.", "Optimization\InvalidDefs.html")
        AddProgramSetting("Optimization", "optremdup", "Remove Duplicate Data Points:", "1", "yesno", "If another data point is defined that has the same X, Y and Z values as an alread defined data point, the duplicate data point is being removed." & vbCrLf & "All Polygons and Animations referencing the duplicate data point will also be changed to the unique data point definition.", "Optimization\DupesRemoval.html")
        AddProgramSetting("Optimization", "optconvcplx", "Fix Self Intersecting Polygons:", "1", "yesno", "If the current data point definition for a polygon results in a complex polygon (causing the outer line of the polygon to criss-cross each other). " & vbCrLf & "The tool will attemp to correct this by changing the order of the data points for the affected polygon." & vbCrLf & "Note: 'Re-Order Triangle Polygon Points (P1=P4)' will be performed prior this optimization, regardless, if you enabled it or not!", "Optimization\Others.html")
        AddProgramSetting("Optimization", "opttripoly", "Re-Order Triangle Polygon Points (P1=P4):", "1", "yesno", "OSDM requires Quad-Polygons, meaning 4 data points for each poly. " & vbCrLf & "However, you can work around this, if you have to create a triangular polygon " & vbCrLf & "with only 3 data points, by simply repeating one data point in the polygon settings." & vbCrLf & "This could be done for any data points of the polygon, as long as they are consecutive. " & vbCrLf & "However, if you want to use my tool to merge triangular polygons to quads, it is necessary" & vbCrLf & "that the duplicate data points are P1 and P4 and not any other.", "Optimization\Others.html")
        AddProgramSetting("Optimization", "optinvpoly", "Remove Invalid Polygon Definitions:", "1", "yesno", "Removes Polygons where either P1 = P3 and P2 <> P1 (or P3) OR P2 = P4 and P3 <> P2 (or P4)," & vbCrLf & "because such polygons would most likely be self-intersecting or complex.", "Optimization\InvalidDefs.html")
        AddProgramSetting("Optimization", "optremduppoly", "Remove Duplicate Polygons:", "1", "yesno", "Removes duplicate Polygons regardless of the order of point ids or duplicate points, " & vbCrLf & "because it only counts unique point values for each polygon only once.", "Optimization\DupesRemoval.html")
        AddProgramSetting("Optimization", "optnoinvispoly", "No Invisible Polygons:", "1", "yesno", "If enabled, colors will be checked and black (R=0, G=0, B=0) " & vbCrLf & "will be replaced with Dark Gray (R=10,G=10,B=10), " & vbCrLf & "also Polygons with Transparency Setting = 0 will be changed to 10.", "Optimization\Others.html")
        AddProgramSetting("Optimization", "optanims", "Remove Anim Points without Data Point:", "1", "yesno", "AnimX, AnimY and AnimZ statements that refer to a non-existing Data Point will be removed." & vbCrLf & "This feature is pretty much straight forward, checking that the Data Point ID referenced " & vbCrLf & "in the Anim* Statement is not exceeding the number of Data Point definitions.", "Optimization\InvalidDefs.html")
        AddProgramSetting("Optimization", "optcheckforupd", "Check for Program Updates at Application Launch:", "1", "yesno", "Check automatically for updated versions of the tool and receive a notification. " & vbCrLf & "(Requires an active Internet connection)", "Tools\AutoUpdate.html")
        AddProgramSetting("Optimization", "optdebug", "Debug Modus:", "0", "yesno", "Internal use for Development purposes." & vbCrLf & "I recommend to keep it DISABLED!", "Tools\AutoUpdate.html")

        ' These two rows use the MainTool section and the same key names that ReadMainToolSettings
        ' loads into iprecision and iOutExists, so saving the settings rows is what persists those
        ' two values.
        AddProgramSetting("MainTool", "iprecision", "Precision:", "-1", "prec", "Rounding of the X, Y, Z data point coordinates. " & vbCrLf & "Vector calculations result in floating point numbers with many digits after the digital point," & vbCrLf & "which you probably would like to round.", "Optimization\Precision.html")
        AddProgramSetting("MainTool", "ioutexists", "Output Exists:", "0", "outexists", "What do you want the tool to do, if an output file already exists?" & vbCrLf & "overw = always overwrite existing file" & vbCrLf & "skip = always skip the file (no output will be generated)" & vbCrLf & "ask = always ask me what to do" & vbCrLf & "auto ren new = automatically rename new output file, adding (x) to the name, where x = 2, 3 ..xx etc." & vbCrLf & "auto ren exist = like auto ren new, but the existing file will be renamed instead", "")
    End Sub
    ''' <summary>
    ''' Copies MainTool registry values into frmMain controls and two module variables, each read
    ''' supplying its own default when the key is missing. Numeric text is parsed and reformatted,
    ''' so a stored "1.00" is shown as "1". A value that fails CInt or CDbl ends all remaining reads
    ''' in the Try block. The form is still refreshed and validated afterwards, and later controls
    ''' keep whatever they held before.
    ''' </summary>
    Public Sub ReadMainToolSettings()
        Try
            ' The two proportional-scaling flags are assigned before PropScale and PropScaleClone
            ' are called, so those calls see the loaded values.
            frmMain.bPropScale = Interfaces.IntToBooleanRev(CInt(GetSetting("VOBJTool", "MainTool", "ipropscale", "0")))
            frmMain.bPropscaleClone = Interfaces.IntToBooleanRev(CInt(GetSetting("VOBJTool", "MainTool", "ipropscaleclone", "0")))
            frmMain.PropScale()
            frmMain.PropScaleClone()
            frmMain.PosX.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iAdjX", "0.00")))
            frmMain.PosY.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iAdjY", "0.00")))
            frmMain.PosZ.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iAdjZ", "0.00")))
            frmMain.SizeX.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iresx", "1.00")))
            frmMain.SizeY.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iresy", "1.00")))
            frmMain.SizeZ.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iresz", "1.00")))
            frmMain.DistX.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iDupDistx", "0.00")))
            frmMain.DistY.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iDupDisty", "0.00")))
            frmMain.DistZ.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iDupDistz", "0.00")))
            frmMain.CloneSizeX.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iclosx", "1.00")))
            frmMain.CloneSizeY.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iclosy", "1.00")))
            frmMain.CloneSizeZ.Text = CStr(CDbl(GetSetting("VOBJTool", "MainTool", "iclosz", "1.00")))
            frmMain.CenterXOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "icenterx", "0")))
            frmMain.CenterYOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "icentery", "0")))
            frmMain.CenterZOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "icenterz", "0")))
            ' Each axis key is read twice: once to set the On check box, and again as the integer
            ' passed to SetSwitch together with the On/Off pair.
            frmMain.SetSwitch(frmMain.CenterXOn, frmMain.CenterXOff, CInt(GetSetting("VOBJTool", "MainTool", "icenterx", "0")))
            frmMain.SetSwitch(frmMain.CenterYOn, frmMain.CenterYOff, CInt(GetSetting("VOBJTool", "MainTool", "icentery", "0")))
            frmMain.SetSwitch(frmMain.CenterZOn, frmMain.CenterZOff, CInt(GetSetting("VOBJTool", "MainTool", "icenterz", "0")))
            frmMain.FlipXOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "iflipx", "0")))
            frmMain.FlipYOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "iflipy", "0")))
            frmMain.FlipZOn.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "iflipz", "0")))
            frmMain.SetSwitch(frmMain.FlipXOn, frmMain.FlipXOff, CInt(GetSetting("VOBJTool", "MainTool", "iflipx", "0")))
            frmMain.SetSwitch(frmMain.FlipYOn, frmMain.FlipYOff, CInt(GetSetting("VOBJTool", "MainTool", "iflipy", "0")))
            frmMain.SetSwitch(frmMain.FlipZOn, frmMain.FlipZOff, CInt(GetSetting("VOBJTool", "MainTool", "iflipz", "0")))
            ' Rotation is parsed with CInt, so a stored "45.6" comes back as "46"; fractional
            ' rotations do not survive a round trip.
            frmMain.RotateX.Text = CStr(CInt(GetSetting("VOBJTool", "MainTool", "irotx", "0")))
            frmMain.RotateY.Text = CStr(CInt(GetSetting("VOBJTool", "MainTool", "iroty", "0")))
            frmMain.RotateZ.Text = CStr(CInt(GetSetting("VOBJTool", "MainTool", "irotz", "0")))
            frmMain.OutUseInput.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "iOutEqIn", "0")))
            frmMain.InUseFolder.Checked = IntToBoolean(CInt(GetSetting("VOBJTool", "MainTool", "iInFold", "0")))
            frmMain.In1.Text = CStr(GetSetting("VOBJTool", "MainTool", "sIn1", ""))
            frmMain.In2.Text = CStr(GetSetting("VOBJTool", "MainTool", "sIn2", ""))
            frmMain.Out.Text = CStr(GetSetting("VOBJTool", "MainTool", "sOut1", ""))
            ' These go into module variables, not controls. Their keys are written by
            ' SaveOptimizationSettings through the settings rows.
            iprecision = CInt(GetSetting("VOBJTool", "MainTool", "iprecision", "-1"))
            iOutExists = CInt(GetSetting("VOBJTool", "MainTool", "ioutexists", "0"))
        Catch ex As Exception
            Console.WriteLine("Unable to Load Main Tool Settings")
        End Try
        ' Runs even after a failed read, because it sits outside the Try block.
        frmMain.Refresh()
        frmMain.ValidateForm()
    End Sub
    ''' <summary>
    ''' Writes frmMain controls back to the MainTool section under the key names
    ''' ReadMainToolSettings reads. Flags and check boxes go through BooleanToInt, while text boxes
    ''' are stored exactly as typed with no numeric check. Invalid text saved here therefore stops
    ''' the next ReadMainToolSettings at that key. Any exception ends the remaining writes and is
    ''' only reported to the console.
    ''' </summary>
    Public Sub SaveMainToolSettings()
        Try
            SaveSetting("VOBJTool", "MainTool", "iOutEqIn", CStr(BooleanToInt(frmMain.OutUseInput.Checked)))
            SaveSetting("VOBJTool", "MainTool", "iInFold", CStr(BooleanToInt(frmMain.InUseFolder.Checked)))
            SaveSetting("VOBJTool", "MainTool", "ipropscale", CStr(BooleanToInt(frmMain.bPropScale)))
            SaveSetting("VOBJTool", "MainTool", "ipropscaleclone", CStr(BooleanToInt(frmMain.bPropscaleClone)))
            SaveSetting("VOBJTool", "MainTool", "iAdjX", frmMain.PosX.Text)
            SaveSetting("VOBJTool", "MainTool", "iAdjY", frmMain.PosY.Text)
            SaveSetting("VOBJTool", "MainTool", "iAdjZ", frmMain.PosZ.Text)
            SaveSetting("VOBJTool", "MainTool", "iresx", frmMain.SizeX.Text)
            SaveSetting("VOBJTool", "MainTool", "iresy", frmMain.SizeY.Text)
            SaveSetting("VOBJTool", "MainTool", "iresz", frmMain.SizeZ.Text)
            SaveSetting("VOBJTool", "MainTool", "iDupDistx", frmMain.DistX.Text)
            SaveSetting("VOBJTool", "MainTool", "iDupDisty", frmMain.DistY.Text)
            SaveSetting("VOBJTool", "MainTool", "iDupDistz", frmMain.DistZ.Text)
            SaveSetting("VOBJTool", "MainTool", "iclosx", frmMain.CloneSizeX.Text)
            SaveSetting("VOBJTool", "MainTool", "iclosy", frmMain.CloneSizeY.Text)
            SaveSetting("VOBJTool", "MainTool", "iclosz", frmMain.CloneSizeZ.Text)
            SaveSetting("VOBJTool", "MainTool", "icenterx", CStr(BooleanToInt(frmMain.CenterXOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "icentery", CStr(BooleanToInt(frmMain.CenterYOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "icenterz", CStr(BooleanToInt(frmMain.CenterZOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "iflipx", CStr(BooleanToInt(frmMain.FlipXOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "iflipy", CStr(BooleanToInt(frmMain.FlipYOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "iflipz", CStr(BooleanToInt(frmMain.FlipZOn.Checked)))
            SaveSetting("VOBJTool", "MainTool", "irotx", frmMain.RotateX.Text)
            SaveSetting("VOBJTool", "MainTool", "iroty", frmMain.RotateY.Text)
            SaveSetting("VOBJTool", "MainTool", "irotz", frmMain.RotateZ.Text)
            SaveSetting("VOBJTool", "MainTool", "sIn1", frmMain.In1.Text)
            SaveSetting("VOBJTool", "MainTool", "sIn2", frmMain.In2.Text)
            SaveSetting("VOBJTool", "MainTool", "sOut1", frmMain.Out.Text)
        Catch ex As Exception
            Console.WriteLine("Error Saving Main Program Settings")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the default rows, then replaces each current value with the registry value stored
    ''' under the row's location and name, using the default as fallback. Column 4 is set to match,
    ''' so the loaded state counts as unchanged. Because CreateDefaultProgramSettings appends, each
    ''' extra call adds a full duplicate set.
    ''' </summary>
    Public Sub ReadOptimizationSettings()
        CreateDefaultProgramSettings()
        Dim f As Integer
        If NumProgSettings > 0 Then
            For f = 1 To NumProgSettings
                ' CInt normalises the text, so a stored " 01" becomes "1". Every row, including
                ' the prec and outexists types, must hold an integer; otherwise CInt throws and
                ' nothing here catches it.
                aProgSettings(3, f) = CStr(CInt(GetSetting("VOBJTool", aProgSettings(0, f), aProgSettings(1, f), aProgSettings(3, f))))
                aProgSettings(4, f) = aProgSettings(3, f)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Writes every row's current value to its location and name key, then marks it as the
    ''' original. Columns 3 and 4 then agree until the next UpdateProgramSetting. No Try block
    ''' surrounds the writes.
    ''' </summary>
    Public Sub SaveOptimizationSettings()
        Dim f As Integer
        If NumProgSettings > 0 Then
            For f = 1 To NumProgSettings
                SaveSetting("VOBJTool", aProgSettings(0, f), aProgSettings(1, f), aProgSettings(3, f))
                aProgSettings(4, f) = aProgSettings(3, f)
            Next
        End If
    End Sub

    'generic storing of object creator parameters in registry
    Public Sub ReadObjGenReg()
        Dim sSelGenObj As Object
        Dim i As Integer
        Dim iNumObject As Integer
        ' Restores object-generator rows from the ObjGen section into the arrays. Every fallback
        ' is the array's current element, so SettingsStringsToArrays must already have filled
        ' them. Keys carry the row index as a suffix (Grid0, Custom0 ... SysCustom13), matching
        ' SaveObjGenReg. Any exception, such as indexing arrays that are still Nothing, is caught
        ' and reported to the console, and rows read before it stay in place.
        Try
            sSelObj = GetSetting("VOBJTool", "ObjGen", "objectgen", sSelObj)
            ' The stored row count falls back to the current constant, 14, when no NumObjects key
            ' exists.
            iNumObject = CInt(GetSetting("VOBJTool", "ObjGen", "NumObjects", CStr(iSysNumObjsGen)))
            i = 0
            Do
                ' Grid, input, label, default and system-default fields are read for row indices
                ' at or beyond the stored NumObjects count. After SaveObjGenReg has written 14, no
                ' index qualifies and those fields keep their GetSettings values. With a stored
                ' count of 12, rows 12 and 13 would load from the registry, keeping the in-memory
                ' value wherever a key is absent.
                If CStr(sSelGenObj) = "1" Or i > iNumObject - 1 Then 'only read object params from registry if an object is set to user defaults: force saving custom default if default parameter ranges changed
                    aObjGrid(i) = GetSetting("VOBJTool", "ObjGen", "Grid" & i, CStr(aObjGrid(i)))
                    aObjInp(i) = GetSetting("VOBJTool", "ObjGen", "Inp" & i, CStr(aObjInp(i)))
                    aObjLabel(i) = GetSetting("VOBJTool", "ObjGen", "Label" & i, CStr(aObjLabel(i)))
                    aObjDefault(i) = GetSetting("VOBJTool", "ObjGen", "Default" & i, CStr(aObjDefault(i)))
                    aSysObjDefault(i) = GetSetting("VOBJTool", "ObjGen", "SysDefault" & i, CStr(aSysObjDefault(i)))
                End If
                aObjCustom(i) = GetSetting("VOBJTool", "ObjGen", "Custom" & i, CStr(aObjCustom(i))) 'always read custom so it will at least give something back
                aSysObjCustom(i) = GetSetting("VOBJTool", "ObjGen", "SysCustom" & i, CStr(aSysObjCustom(i))) 'always read custom so it will at least give something back
                i = i + 1
            Loop Until i > iSysNumObjsGen - 1
        Catch ex As Exception
            Console.WriteLine("Error Reading Object Generator Settings")
        End Try
    End Sub
    ''' <summary>
    ''' Writes NumObjects, objectgen and all seven fields of rows 0 to 13 to the ObjGen section.
    ''' NumObjects is always written as the current constant, which lets the next ReadObjGenReg skip
    ''' the non-custom fields. The empty element after the last "~" is never saved. An exception
    ''' ends the remaining writes and is reported to the console.
    ''' </summary>
    Public Sub SaveObjGenReg()
        Dim i As Integer
        Try
            SaveSetting("VOBJTool", "ObjGen", "NumObjects", CStr(iSysNumObjsGen))
            SaveSetting("VOBJTool", "ObjGen", "objectgen", sSelObj)
            i = 0
            Do
                SaveSetting("VOBJTool", "ObjGen", "Grid" & i, CStr(aObjGrid(i)))
                SaveSetting("VOBJTool", "ObjGen", "Inp" & i, CStr(aObjInp(i)))
                SaveSetting("VOBJTool", "ObjGen", "Label" & i, CStr(aObjLabel(i)))
                SaveSetting("VOBJTool", "ObjGen", "Default" & i, CStr(aObjDefault(i)))
                SaveSetting("VOBJTool", "ObjGen", "Custom" & i, CStr(aObjCustom(i)))
                SaveSetting("VOBJTool", "ObjGen", "SysDefault" & i, CStr(aSysObjDefault(i)))
                SaveSetting("VOBJTool", "ObjGen", "SysCustom" & i, CStr(aSysObjCustom(i)))
                i = i + 1
            Loop Until i > iSysNumObjsGen - 1
        Catch ex As Exception
            Console.WriteLine("Error Saving Object Generator Settings")
        End Try
    End Sub

    'tool reg storing
    Public Sub SaveToolReg(ByVal sTool As String, ByVal oCtrl As System.Windows.Forms.Control)
        ' Serialises the controls under oCtrl and stores the string under a key named after the
        ' tool, after recording that tool as the selected one; both writes go to the Tools
        ' section. Because the key is the tool name itself, each tool keeps its own saved control
        ' state.
        Dim sVal As String = ""
        sVal = SettingsStringFromControls(sVal, oCtrl)

        SaveSetting("VOBJTool", "Tools", "sSelTool", sTool)
        SaveSetting("VOBJTool", "Tools", sTool, sVal)
    End Sub
    ''' <summary>
    ''' Keeps the current sSelTool when no tool has been saved yet.
    ''' </summary>
    Public Sub ReadDefaultTool()
        sSelTool = GetSetting("VOBJTool", "Tools", "sSelTool", sSelTool)
    End Sub
    ''' <summary>
    ''' Reverses SettingsStringFromControls: the stored string for sTool is split on "|" into pairs,
    ''' and each pair on "~" into name and value. A missing key yields an empty string, which Split
    ''' turns into one empty element that the check below ignores.
    ''' </summary>
    Public Sub ReadToolReg(ByVal sTool As String, ByVal oCtrl As System.Windows.Forms.Control)
        Dim sRead As String = ""
        Dim iVal As Integer = 0
        Dim aControl() As String, aValues() As String
        Dim i As Integer = 0
        Dim oCtrl2 As Control
        Dim oChkBox As CheckBox
        Dim oRadio As RadioButton

        sRead = GetSetting("VOBJTool", "Tools", sTool, sRead)
        aControl = Split(sRead, "|")
        For iVal = 0 To UBound(aControl)
            aValues = Split(aControl(iVal), "~")
            ' Only well-formed pairs are applied: exactly two parts and a non-empty name. A value
            ' that itself contains "~" splits into three parts and is skipped.
            If UBound(aValues) = 1 AndAlso aValues(0) <> "" Then
                oCtrl2 = ControlByName(aValues(0), oCtrl, 0)
                ' The control's exact runtime type decides how the value is applied; controls of
                ' any other type are left untouched.
                Select Case oCtrl2.GetType.ToString
                    Case "System.Windows.Forms.TextBox"
                        oCtrl2.Text = aValues(1)
                    Case "System.Windows.Forms.RadioButton"
                        oRadio = CType(oCtrl2, RadioButton)
                        ' The value is parsed with CInt, so non-numeric text for a radio button or
                        ' check box raises an exception, which this routine does not catch.
                        If IntToBoolean(CInt(aValues(1))) Then
                            oRadio.Checked = True
                        Else
                            oRadio.Checked = False
                        End If
                    Case "System.Windows.Forms.CheckBox"
                        oChkBox = CType(oCtrl2, CheckBox)
                        If IntToBoolean(CInt(aValues(1))) Then
                            oChkBox.Checked = True
                        Else
                            oChkBox.Checked = False
                        End If
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes Top and Left to a MyApp/Startup section, reads them back with GetAllSettings into a
    ''' two-column array, then deletes the whole MyApp key. It then writes the values again and
    ''' prints Left, which gives 50 because that value was just stored, so the fallback 25 is not
    ''' used. Finally it deletes MyApp again, leaving nothing behind and touching no VOBJTool
    ''' setting.
    ''' </summary>
    Public Sub ProcAppSettings()
        Dim iProg As Integer
        Dim app_settings(,) As String

        SaveSetting("MyApp", "Startup", "Top", "75")
        SaveSetting("MyApp", "Startup", "Left", "50")
        app_settings = GetAllSettings("MyApp", "Startup")
        For iProg = LBound(app_settings, 1) To UBound(app_settings, 1)
        Next

        DeleteSetting("MyApp")

        'Now try to modify the app's settings.
        SaveSetting("MyApp", "Startup", "Top", "75")
        SaveSetting("MyApp", "Startup", "Left", "50")
        'retrieve a value from the registry
        Console.WriteLine(GetSetting("MyApp", "Startup", "Left", "25"))
        'remove all registry settings for the app
        DeleteSetting("MyApp")
    End Sub
    ''' <summary>
    ''' Splits every bulk string on "~" into its own array. Each row ends with "~", so every result
    ''' has one extra empty element: the 14 object rows give indices 0 to 14 and the 8 tool rows
    ''' give 0 to 8. Split returns new arrays, so this must run again whenever the strings change.
    ''' </summary>
    Public Sub SettingsStringsToArrays()
        aObjGrid = Split(sObjGrid, "~") 'vector object grid
        aObjInp = Split(sObjInp, "~") 'vector object inputs names
        aObjLabel = Split(sObjLabel, "~") 'vector object labels
        aObjDefault = Split(sObjDefault, "~") 'vector object generic default values
        aObjCustom = Split(sObjCustom, "~") 'vector object custom values
        aSysObjDefault = Split(sSysObjDefault, "~") 'vector system object generic default values
        aSysObjCustom = Split(sSysObjCustom, "~") 'vector system object custom values
        aTObjGrid = Split(sTObjGrid, "~") 'vector object grid
        aTObjInp = Split(sTObjInp, "~") 'vector object inputs names
        aTObjLabel = Split(sTObjLabel, "~") 'vector object labels
        aTObjDefault = Split(sTObjDefault, "~") 'vector object generic default values
        aTObjCustom = Split(sTObjCustom, "~") 'vector object custom values
        aTSysObjDefault = Split(sTSysObjDefault, "~") 'vector system object generic default values
        aTSysObjCustom = Split(sTSysObjCustom, "~") 'vector system object custom values
    End Sub
    ''' <summary>
    ''' Builds the built-in definitions by appending to the bulk strings in one fixed order, which
    ''' every string must share because rows are matched only by position. Since it appends rather
    ''' than assigns, the strings must start empty; a second call doubles every row. Each Custom
    ''' string is then set to a copy of its defaults.
    ''' </summary>
    Public Sub GetSettings()
        '--- VOBJ OBJGEN ---
        'the following settings are needed to define the object to be generated. each line has to be added in order:
        sObjGrid = sObjGrid & "sphere|Sphere|1|ObjectGenerator\sphere.html|X||X~"
        ' Grid row fields: field 0 is the key that UpdateSettingsArraysFromVariables matches (for
        ' example "torus"), field 1 the display title and field 3 the help page path. The
        ' remaining fields are stored and passed through as they are.
        sObjGrid = sObjGrid & "torus|Torus/Twisted Torus|1|ObjectGenerator\torus.html|X|X|~"
        sObjGrid = sObjGrid & "torus2N|Torus 2|1|ObjectGenerator\torus.html|X||X~"
        sObjGrid = sObjGrid & "torus2L|Lumped Torus|1|ObjectGenerator\torus.html|X||X~"
        sObjGrid = sObjGrid & "torus2S|Spiral Torus|1|ObjectGenerator\torus.html|X||X~"
        sObjGrid = sObjGrid & "cube|Cube/Checker Cube|1|ObjectGenerator\cube.html|||X~"
        sObjGrid = sObjGrid & "pyramid|Pyramid|1|ObjectGenerator\pyramid.html|||X~"
        sObjGrid = sObjGrid & "cylinder|Cylinder|1|ObjectGenerator\cylinder.html|X||X~"
        sObjGrid = sObjGrid & "cone|Cone|1|ObjectGenerator\cone.html|||X~"
        sObjGrid = sObjGrid & "gem|Gem/Octahedron|1|ObjectGenerator\gem.html|||X~"
        sObjGrid = sObjGrid & "star|Star|1|ObjectGenerator\star.html|||X~"
        sObjGrid = sObjGrid & "grid|Grid|1|ObjectGenerator\grid.html|||X~"
        sObjGrid = sObjGrid & "cog|Cog (Made out of boxes)|1|ObjectGenerator\cog.html|||X~"
        sObjGrid = sObjGrid & "para|Parallelohedron|1|ObjectGenerator\parallelohedron.html|||X~"
        'the following settings will be applied to the input fields:
        sObjInp = sObjInp & "||2|3|||4||~"
        ' Each input row has nine "|"-separated fields, the same count as the custom row KeyValue
        ' builds from Inp1 to Inp9. For example, "||2|3|||4||" leaves fields 0, 1, 4, 5, 7 and 8
        ' empty.
        sObjInp = sObjInp & "||1|2|3|4|5|6|7~"
        sObjInp = sObjInp & "||3|4|||1|2|~"
        sObjInp = sObjInp & "||3|4|5||1|2|6~"
        sObjInp = sObjInp & "||3|4|5||1|2|6~"
        sObjInp = sObjInp & "2||3||||||~"
        sObjInp = sObjInp & "2|3|||||||~"
        sObjInp = sObjInp & "|2|3||||4||~"
        sObjInp = sObjInp & "|2|3||||4||~"
        sObjInp = sObjInp & "2|3|||||||~"
        sObjInp = sObjInp & "2|3|||||||~"
        sObjInp = sObjInp & "2||5|6|||||~"
        sObjInp = sObjInp & "7||5|6|||2|3|4~"
        sObjInp = sObjInp & "2||3||||||~"
        'the following settings will be applied to the labels next to the input fields:
        sObjLabel = sObjLabel & "||" _
        & "# X:Number of Segments (Half Sphere or 180 degrees) on X-Axis" _
        & "|# Y:Number of Segments (Full Sphere or 360 degrees) on Y-Axis" _
        & "|||R:Radius (Half Diameter/Size) ||" _
        & "~"
        ' Label fields continue across the line continuations, so positions are set by the "|"
        ' separators, not by source lines, and every label row must still come to nine fields.
        sObjLabel = sObjLabel & "||" _
        & "A:Determine the segmentation of the Torus. Vertical 1" _
        & "|B:Determine the segmentation of the Torus. Horizontal 1" _
        & "|C:Determine the segmentation of the Torus. Vertical 2" _
        & "|D:Determine the segmentation of the Torus. Horizontal 2" _
        & "|T:Thickness (Size of Hole in Center). T > 1" _
        & "|TW:Twist - If <> 0 then a 'twist' is added to the object" _
        & "|SF:Scale Down Factor (The higher the Factor, the smaller the Torus)" _
        & "~"
        sObjLabel = sObjLabel & "||" _
        & "U:Number of Faces along Major Radius" _
        & "|V:Number of Faces along Minor Radius" _
        & "|||MX:Major Radius of the outer loop of the Torus" _
        & "|MN:Minor Radius of the inner loop of the Torus|" _
        & "~"
        sObjLabel = sObjLabel & "||" _
        & "U:Number of Faces along Major Radius" _
        & "|V:Number of Faces along Minor Radius" _
        & "|Lumps:Number of 'lumps' to be generated in the torus.||" _
        & "MX:Major Radius of the outer loop of the Torus" _
        & "|MN:Minor Radius of the inner loop of the Torus" _
        & "|Amp:Amplitude, the size of the lumps" _
        & "~"
        sObjLabel = sObjLabel & "||" _
        & "U:Number of Faces along Major Radius" _
        & "|V:Number of Faces along Minor Radius" _
        & "|Loops:Number of Spins/Twists in the torus||" _
        & "MX:Major Radius of the outer loop of the Torus" _
        & "|MN:Minor Radius of the inner loop of the Torus" _
        & "|Rad:Radius of those spins" _
        & "~"
        sObjLabel = sObjLabel & "Width:size of a cube segment (width/height/depth are always the same for a cube). ||" _
        & "Segm:Segmentation of the cube faces, 1 = no segmentation||||||~"
        sObjLabel = sObjLabel & "Width:width and depth of the ground base|Height:distance from the pryramid square base to the single point peak|||||||~"
        sObjLabel = sObjLabel & "|H:Height of the cylinder " _
        & "|# S:Number of slices/segments for the cylinder haul||||" _
        & "R:Radius of the cylinder ||~"
        sObjLabel = sObjLabel & "|H:distance from round cone base to single point peak|# S:number of segments for the cone haul||||R:Radius of the cone base||~"
        sObjLabel = sObjLabel & "Base:size (full length) of the base (center square) of the Gem |Length:total width of the Gem from tip to tip |||||||~"
        sObjLabel = sObjLabel & "Base:size (full length) of the base (center square) of the Star|SL:Spike Length - Size/Length of an individual star spike |||||||~"
        sObjLabel = sObjLabel & "Base:size (full length/width) of each segment of the grid||# H:number of segments on the X-Axis |# V:number of segments on the Y-Axis|||||~"
        sObjLabel = sObjLabel & "TH:Thickness of Cog||# T:Number of 'teeth'|Taper:Taper of teeth,0-15, 0 = flat, 15 = full triangle|||" _
        & "MX:Outer Radius, 0.1 to XX (depending on SF)" _
        & "|MN:Inner Radius, 0.1 to XX (depending on SF)" _
        & "|SF:Scale Up Factor for Radius to enlarge object" _
        & "~"
        sObjLabel = sObjLabel & "Base:Base Size||Obj:1 = Hexagonal Prism, 2 = Truncated Octahedron, 3 = Rhombic Dodecahedron, 4 = Elongated Rhombic Dodecahedron||||||~"
        'the following settings will be applied as default values:
        sObjDefault = sObjDefault & "||10|20|||200||~"
        ' Default rows use the same nine-field layout as the input rows; the torus row
        ' "||8|8|2|2|2|0|2" fills fields 2 to 8.
        sObjDefault = sObjDefault & "||8|8|2|2|2|0|2~"
        sObjDefault = sObjDefault & "||40|12|||1|0.4|~"
        sObjDefault = sObjDefault & "||40|12|8||1|0.4|0.5~"
        sObjDefault = sObjDefault & "||40|12|8||1|0.4|0.2~"
        sObjDefault = sObjDefault & "100||1||||||~"
        sObjDefault = sObjDefault & "100|200|||||||~"
        sObjDefault = sObjDefault & "|400|20||||200||~"
        sObjDefault = sObjDefault & "|200|16||||200||~"
        sObjDefault = sObjDefault & "200|200|||||||~"
        sObjDefault = sObjDefault & "100|200|||||||~"
        sObjDefault = sObjDefault & "100||10|5|||||~"
        sObjDefault = sObjDefault & "100||12|10|||1.2|0.7|400~"
        sObjDefault = sObjDefault & "600||1||||||~"
        ' Custom starts as a copy of the defaults. ReadObjGenReg and
        ' UpdateSettingsArraysFromVariables later replace individual rows.
        sObjCustom = sObjDefault
        '--- standard object generator parameters ---
        '0 = Name, 1 = transp, 2 = shadow, 3 = offX, 4 = offY, 5 = offZ, 6 = colorMINR, 7 = colorMING, 8 = colorMINB, 9 = colorMAXR, 10 = colorMAXG, 11 = colorMAXB, 12 = icostcol, 13 = icostcol, 14 = icostcol, 15 = iusecostcol, 16 = FileName(.vobj)
        sSysObjDefault = sSysObjDefault & "sphere|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|sphere.vobj~"
        ' System rows have 17 fields (0 to 16), the same count that KeyValue yields for selector
        ' "s" and that UpdateSettingsArraysFromVariables joins with i16 = 16. Rows put "-" in
        ' either fields 6–11 or fields 12–14; torus fills 12 to 14 and leaves 6 to 11 as "-".
        sSysObjDefault = sSysObjDefault & "torus|255|10|0|0|0|-|-|-|-|-|-|128|128|192|1|torus.vobj~"
        sSysObjDefault = sSysObjDefault & "torus2N|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|torus2N.vobj~"
        sSysObjDefault = sSysObjDefault & "torus2L|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|torus2L.vobj~"
        sSysObjDefault = sSysObjDefault & "torus2S|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|torus2S.vobj~"
        sSysObjDefault = sSysObjDefault & "cube|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|cube.vobj~"
        sSysObjDefault = sSysObjDefault & "pyramid|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|pyramid.vobj~"
        sSysObjDefault = sSysObjDefault & "cylinder|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|cylinder.vobj~"
        sSysObjDefault = sSysObjDefault & "cone|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|cone.vobj~"
        sSysObjDefault = sSysObjDefault & "gem|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|gem.vobj~"
        sSysObjDefault = sSysObjDefault & "star|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|star.vobj~"
        sSysObjDefault = sSysObjDefault & "grid|255|10|0|0|0|96|96|128|192|192|225|-|-|-|-|grid.vobj~"
        sSysObjDefault = sSysObjDefault & "cog|250|10|0|0|0|100|10|10|200|20|20|-|-|-|-|cog.vobj~"
        sSysObjDefault = sSysObjDefault & "para|255|10|0|0|0|100|10|10|200|20|20|||||para.vobj~"
        ' Copy of the system defaults, overwritten row by row when custom values are saved.
        sSysObjCustom = sSysObjDefault

        '--- TOOLS OF VOBJTOOL ---
        'this String saves the available Tools
        sTObjGrid = sTObjGrid & "tri2quad|Triangles to Quads Converter|helptri2quads||~"
        ' Tool grid rows have five fields: field 0 is the key matched by
        ' UpdateSettingsArraysFromVariables, and field 1 is the title.
        sTObjGrid = sTObjGrid & "polyreduct|Polygon Reduction Tool|helpreducepoly||~"
        sTObjGrid = sTObjGrid & "rwx2vobj|Renderware (.RWX) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "wrl2vobj|VRML 1.0 (.WRL) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "plg2vobj|Render386 (.PLG) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "obj2vobj|Wavefront (.OBJ) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "vobj2obj|VOBJ to Wavefront (.OBJ & .MTL) Converter|helpconverters||~"
        sTObjGrid = sTObjGrid & "vobj2rwx|VOBJ to Renderware (.RWX) Converter|helpconverters||~"

        'the following settings will be applied to the input fields:
        sTObjInp = sTObjInp & "||||||~"
        ' Tool input, label and default rows carry seven fields, the count joined with i8 = 6 for
        ' sWhich "t".
        sTObjInp = sTObjInp & "|2|||||~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3|4|5|6|7~"
        sTObjInp = sTObjInp & "||||||~"
        sTObjInp = sTObjInp & "||||||~"

        'the following settings will be applied to the labels next to the input fields:
        sTObjLabel = sTObjLabel & "||||||~"
        sTObjLabel = sTObjLabel & "|Percent:Maximum percent of polygons to eliminate from source object|||||~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|" & _
        "Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|" & _
        "Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|" & _
        "Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|" & _
        "R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|" & _
        "Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|" & _
        "Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque||" & _
        "R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|" & _
        "Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|" & _
        "Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|" & _
        "Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|" & _
        "R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|" & _
        "Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|" & _
        "Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|" & _
        "Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|" & _
        "R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|" & _
        "B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum."
        sTObjLabel = sTObjLabel & "||||||~"
        sTObjLabel = sTObjLabel & "||||||~"

        'the following settings will be applied as default values:
        sTObjDefault = sTObjDefault & "||||||~"
        sTObjDefault = sTObjDefault & "|10|||||~"
        ' Converter defaults give seven values in the same positions as their label row; for
        ' example, "100|10|255|0|200|200|250".
        sTObjDefault = sTObjDefault & "100|10|255|0|200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255||200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255|0|200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255|1|200|200|250~"
        sTObjDefault = sTObjDefault & "||||||~"
        sTObjDefault = sTObjDefault & "||||||~"
        ' Tool custom values start as a copy of the tool defaults.
        sTObjCustom = sTObjDefault

        'the following will be loaded into the defaults/user defaults
        '0 = maxpoly, 1 = scale factor, 2 = shadow, 3 = alpha, 4 = offset, 5 = R, 6 = G, 7 = B
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        ' System rows for tools hold six fields, matching the 0 To 5 range used for them (i16 =
        ' 5).
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjCustom = sTSysObjDefault
    End Sub
    ''' <summary>
    ''' Collects current form values into the custom and system-custom rows of one object (sWhich
    ''' "o") or tool (sWhich "t"), then saves both to the registry. sKey is matched against field 0
    ''' of each grid row after trimming and lowercasing, so "Cube " finds "cube" at index 5.
    ''' Elements without a "|", such as the empty last element, are skipped. The matched row is
    ''' rebuilt as a new "|" string and written to Custom{index} and SysCustom{index}, the keys
    ''' ReadObjGenReg loads.
    ''' </summary>
    Public Sub UpdateSettingsArraysFromVariables(ByVal sKey, ByVal sWhich)
        Dim c As Object, scTObj As Object, siTObj As Object, slTObj As Object, sdTObj As Object, scuTObj As Object, suTObj As Object, iToolWhich As Object
        Dim i As Object, i2, i8, i16, iField, sVal As Object

        Dim sVobjVal, sToolVal As Object

        Select Case sWhich
            Case "o"
                For i2 = 0 To iSysNumObjsGen
                    If InStr(1, aObjGrid(i2), "|", CompareMethod.Text) > 0 Then
                        c = Split(aObjGrid(i2), "|")
                        scTObj = c
                        If Trim(LCase(c(0))) = Trim(LCase(sKey)) Then
                            i = i2
                            Exit For
                        End If
                    End If
                Next
                siTObj = Split(aObjInp(i), "|")
                slTObj = Split(aObjLabel(i), "|")
                scuTObj = Split(aObjCustom(i), "|")
                sdTObj = Split(aSysObjDefault(i), "|")
                suTObj = Split(aSysObjCustom(i), "|")
                ' Objects are written as 9 custom fields (0 to 8) from selector "c" and 17 system
                ' fields (0 to 16) from selector "s".
                i8 = 8 : i16 = 16
                iToolWhich = "c" : sVal = "s"
            Case "t"
                For i2 = 0 To iSysNumTools
                    If InStr(1, aTObjGrid(i2), "|", CompareMethod.Text) > 0 Then
                        c = Split(aTObjGrid(i2), "|")
                        scTObj = c
                        If Trim(LCase(c(0))) = Trim(LCase(sKey)) Then
                            i = i2
                            Exit For
                        End If
                    End If
                Next
                siTObj = Split(aTObjInp(i), "|") 'vector object inputs names
                slTObj = Split(aTObjLabel(i), "|") 'vector object labels
                scuTObj = Split(aTObjCustom(i), "|") 'vector object custom values
                sdTObj = Split(aTSysObjDefault(i), "|") 'vector system object default values
                suTObj = Split(aTSysObjCustom(i), "|") 'vector system object custom values
                ' Tools use 7 custom fields and 6 system fields, read through selectors "tc" and
                ' "ts".
                i8 = 6 : i16 = 5
                iToolWhich = "tc" : sVal = "ts"
        End Select
        sVobjVal = ""
        ' Joins fields with "|" after every field except the last, so nine values a to i give
        ' "a|b|c|d|e|f|g|h|i".
        For iField = 0 To i8
            sVobjVal = sVobjVal & CStr(KeyValue(iToolWhich, iField))
            If iField < i8 Then
                sVobjVal = sVobjVal & "|"
            Else
                sVobjVal = sVobjVal
            End If
        Next
        sToolVal = ""
        For iField = 0 To i16
            sToolVal = sToolVal & CStr(KeyValue(sVal, iField))
            If iField < i16 Then
                sToolVal = sToolVal & "|"
            Else
                sToolVal = sToolVal
            End If
        Next
        ' Updates the in-memory array first, then the registry. Objects go to the ObjGen section;
        ' tools go to the Tools section, which they share with SaveToolReg's per-tool keys. The
        ' bulk strings are left unchanged until UpdateSettingsBulkStringsFromArrays rebuilds them.
        Select Case sWhich
            Case "o"
                aObjCustom(i) = sVobjVal
                SaveSetting("VOBJTool", "ObjGen", "Custom" & i, CStr(sVobjVal))
                aSysObjCustom(i) = sToolVal
                SaveSetting("VOBJTool", "ObjGen", "SysCustom" & i, CStr(sToolVal))
            Case "t"
                aTObjCustom(i) = sVobjVal
                SaveSetting("VOBJTool", "Tools", "Custom" & i, CStr(sVobjVal))
                aTSysObjCustom(i) = sToolVal
                SaveSetting("VOBJTool", "Tools", "SysCustom" & i, CStr(sToolVal))
        End Select
    End Sub
    'UPDATES ALL BULK STRINGS FROM INDIVIDUAL CUSTOMIZED SETTINGS
    Public Sub UpdateSettingsBulkStringsFromArrays()
        Dim iTool As Object

        ' Rebuilds every bulk string from its array, the reverse of SettingsStringsToArrays. A row
        ' whose grid entry is blank or whitespace is dropped from all seven strings together,
        ' which keeps them aligned. This also drops the empty element left by the trailing "~": 15
        ' elements rejoin as 14 rows, and a later split again gives 15.
        sObjGrid = "" 'vector object grid
        sObjInp = "" 'vector object inputs names
        sObjLabel = "" 'vector object labels
        sObjDefault = "" 'vector object generic default values
        sObjCustom = "" 'vector object custom values
        sSysObjDefault = "" 'vector system object generic default values
        sSysObjCustom = "" 'vector system object custom values
        ' The loop runs to iSysNumObjsGen inclusive so it reaches index 14; every object array
        ' must therefore have at least 15 elements.
        For iTool = 0 To iSysNumObjsGen
            If Trim(aObjGrid(iTool)) <> "" Then
                sObjGrid = sObjGrid & aObjGrid(iTool) & "~"
                sObjInp = sObjInp & aObjInp(iTool) & "~"
                sObjLabel = sObjLabel & aObjLabel(iTool) & "~"
                sObjDefault = sObjDefault & aObjDefault(iTool) & "~"
                sObjCustom = sObjCustom & aObjCustom(iTool) & "~"
                sSysObjDefault = sSysObjDefault & aSysObjDefault(iTool) & "~"
                sSysObjCustom = sSysObjCustom & aSysObjCustom(iTool) & "~"
            End If
        Next

        sTObjGrid = "" 'vector object grid
        sTObjInp = "" 'vector object inputs names
        sTObjLabel = "" 'vector object labels
        sTObjDefault = "" 'vector object generic default values
        sTObjCustom = "" ' vector object custom values
        sTSysObjDefault = "" ' vector system object generic default values
        sTSysObjCustom = "" 'vector system object custom values
        ' Same pass for tools over indices 0 to 8, so every tool array needs at least nine
        ' elements.
        For iTool = 0 To iSysNumTools
            If Trim(aTObjGrid(iTool)) <> "" Then
                sTObjGrid = sTObjGrid & aTObjGrid(iTool) & "~"
                sTObjInp = sTObjInp & aTObjInp(iTool) & "~"
                sTObjLabel = sTObjLabel & aTObjLabel(iTool) & "~"
                sTObjDefault = sTObjDefault & aTObjDefault(iTool) & "~"
                sTObjCustom = sTObjCustom & aTObjCustom(iTool) & "~"
                sTSysObjDefault = sTSysObjDefault & aTSysObjDefault(iTool) & "~"
                sTSysObjCustom = sTSysObjCustom & aTSysObjCustom(iTool) & "~"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the text for one field of a row being rebuilt, chosen by the selector sAr and the
    ''' field number iFld. The selector is trimmed and lowercased, so " C" works. Int rounds the
    ''' field number down, so 2.7 selects field 2. A selector or field outside the listed cases
    ''' gives an empty string.
    ''' </summary>
    Private Function KeyValue(ByVal sAr As Object, ByVal iFld As Object) As Object
        Dim iTempInp1, iTempInp2, iTempInp3, iTempInp4, iTempInp5, iTempInp6, iTempInp7 As Object
        Dim iTSysObjMaxpoly, iTSysObjSF, iTSysObjShadow, iTSysObjAlpha, iTSysObjOffset, iTSysObjR As Object
        Dim s As Object = ""
        Dim i2 As Object

        Select Case Trim(LCase(sAr))
            Case "c" 'key field value from control
                Select Case Int(iFld)
                    Case 0
                        ' Fields 0 to 8 map in order to Inp1 through Inp9 on frmObjGen.
                        s = frmObjGen.Inp1.Text
                    Case 1
                        s = frmObjGen.Inp2.Text
                    Case 2
                        s = frmObjGen.Inp3.Text
                    Case 3
                        s = frmObjGen.Inp4.Text
                    Case 4
                        s = frmObjGen.Inp5.Text
                    Case 5
                        s = frmObjGen.Inp6.Text
                    Case 6
                        s = frmObjGen.Inp7.Text
                    Case 7
                        s = frmObjGen.Inp8.Text
                    Case 8
                        s = frmObjGen.Inp9.Text
                    Case Else
                        s = "" 'nothing
                End Select
            Case "s" 'key field value from control
                Select Case Int(iFld)
                    Case 0
                        ' Fields follow the system row layout: 0 name, 1 alpha in the transparency
                        ' position, 2 shadow, 3 to 5 offsets, 6 to 11 minimum and maximum colour,
                        ' 12 to 14 base colour, 15 colour schema and 16 output file.
                        s = frmObjGen.ObjName.Text
                    Case 1
                        s = frmObjGen.Alpha.Text
                    Case 2
                        s = frmObjGen.Shadow.Text
                    Case 3
                        s = frmObjGen.OffX.Text
                    Case 4
                        s = frmObjGen.OffY.Text
                    Case 5
                        s = frmObjGen.OffZ.Text
                    Case 6
                        s = frmObjGen.ColMinR.Text
                    Case 7
                        s = frmObjGen.ColMinG.Text
                    Case 8
                        s = frmObjGen.ColMinB.Text
                    Case 9
                        s = frmObjGen.ColMaxR.Text
                    Case 10
                        s = frmObjGen.ColMaxG.Text
                    Case 11
                        s = frmObjGen.ColMaxB.Text
                    Case 12
                        s = frmObjGen.ColBaseR.Text
                    Case 13
                        s = frmObjGen.ColBaseG.Text
                    ' iSysNumObjsGen is 14, so this case is field 14, between 13 and 15, and
                    ' returns the blue base colour.
                    Case iSysNumObjsGen
                        s = frmObjGen.ColBaseB.Text
                    Case 15
                        ' iColorSchema is read directly rather than through a Text property, and
                        ' is returned as whatever type it holds.
                        s = frmObjGen.iColorSchema
                    Case 16
                        s = frmObjGen.Out.Text
                    Case Else
                        s = "" 'nothing
                End Select
            Case "tc" 'key field value in control
                Select Case Int(iFld)
                    Case 0
                        s = iTempInp6
                    Case 1
                        s = iTempInp2
                    Case 2
                        s = iTempInp1
                    Case 3
                        s = iTempInp3
                    Case 4
                        s = iTempInp5
                    Case 5
                        s = iTempInp4
                    Case 6
                        s = iTempInp7
                    Case Else
                        s = ""
                End Select
            Case "ts" 'key field value in text field
                Select Case Int(iFld)
                    Case 0
                        s = iTSysObjSF
                    Case 1
                        s = iTSysObjMaxpoly
                    Case 2
                        s = iTSysObjAlpha
                    Case 3
                        s = iTSysObjShadow
                    Case 4
                        s = iTSysObjOffset
                    Case 5
                        s = iTSysObjR
                    Case Else
                        s = ""
                End Select
        End Select
        ' The result is returned as Object; callers convert it with CStr before joining.
        i2 = s
        Return i2
    End Function
End Module
End Namespace
