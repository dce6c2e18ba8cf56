' Keeps the program's shared settings state and moves it between form controls, in-memory tables
' and the per-user Visual Basic settings store through GetSetting and SaveSetting. Optimization
' options live in a growable two-dimensional table. Main form fields are read and written key by
' key. Generator and tool definitions are held as "~"-terminated rows of "|"-separated fields,
' split into arrays and later joined back. GetSettings must run before SettingsStringsToArrays,
' and both before ReadObjGenReg or UpdateSettingsArraysFromVariables, which index those arrays.
' Option Compare Text makes every string comparison here ignore case.
Option Compare Text
Option Explicit On


Namespace WindowsApplication1
''' <summary>
''' Module members are shared, so every form reads and writes this one copy of the state without
''' qualifying the module name.
''' </summary>
Public Module ProgSettings

#Region "Global Variables"

    ''' <summary>
    ''' The seven generator strings each hold one "~"-terminated row per generator, in the same
    ''' order, so row n of every string describes the same object.
    ''' </summary>
    Public sObjGrid As String
    Public sObjInp As String
    Public sObjLabel As String
    Public sObjDefault As String
    Public sObjCustom As String
    Public sSysObjDefault As String
    Public sSysObjCustom As String
    ''' <summary>
    ''' The sT strings follow the same row layout for the conversion and reduction tools, with row n
    ''' describing the same tool in each string.
    ''' </summary>
    Public sTObjGrid As String
    Public sTObjInp As String
    Public sTObjLabel As String
    Public sTObjDefault As String
    Public sTObjCustom As String
    Public sTSysObjDefault As String
    Public sTSysObjCustom As String
    ''' <summary>
    ''' The count matches the fourteen rows GetSettings builds; loops running 0 To this value also
    ''' visit index 14, the empty element Split leaves after the final "~".
    ''' </summary>
    Public Const iSysNumObjsGen As Integer = 14
    ''' <summary>
    ''' The count matches the eight tool rows; the tool loops below use the literal 8 rather than
    ''' this constant.
    ''' </summary>
    Public Const iSysNumTools As Integer = 8
    Public Const PI As Double = 3.1415926
    ''' <summary>
    ''' Loaded from the "ioutexists" key of the MainTool section, defaulting to 0 when the key is
    ''' absent.
    ''' </summary>
    Public iOutExists As Integer
    ''' <summary>
    ''' Loaded from the "iprecision" key, defaulting to -1; the optimization table's "iprecision"
    ''' entry persists the same section and key.
    ''' </summary>
    Public iprecision As Integer
    ''' <summary>
    ''' Typed Object, so indexing is late bound; these stay Nothing until SettingsStringsToArrays
    ''' assigns them, and indexing them earlier fails.
    ''' </summary>
    Public aObjGrid As Object
    Public aObjInp As Object
    Public aObjLabel As Object
    Public aObjDefault As Object
    Public aObjCustom As Object
    Public aSysObjDefault As Object
    Public aSysObjCustom As Object
    Public aTObjGrid As Object
    Public aTObjInp As Object
    Public aTObjLabel As Object
    Public aTObjDefault As Object
    Public aTObjCustom As Object
    Public aTSysObjDefault As Object
    Public aTSysObjCustom As Object
    ''' <summary>
    ''' Evaluated once, when the module is first used, from the assembly's product version.
    ''' </summary>
    Public VersionNumber As String = Application.ProductVersion.Trim()
    Public UpdateCheckURL As String = "http://www.vectortool.example/osdm/VOBJTOOLW32VER.HTML"
    Public WebSiteURL As String = "http://www.vectortool.example/osdm/"
    Public ApplicationTitle As String = "OSDM VOBJ/OBJ Vector Object Tool"
    Public sSelTool As String = "OBJ2VOBJ"
    Public sSelObj As String = "sphere"
    ''' <summary>
    ''' The help file is expected in the same folder as the running executable.
    ''' </summary>
    Public sHelpPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath), "VOBJToolHelp.CHM")
    Public DebuggingEnabled As Boolean = False
    Public DebugPath As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath)

    ''' <summary>
    ''' Count of used columns in aProgSettings; column 0 is never filled, so entries occupy columns
    ''' 1 to NumProgSettings.
    ''' </summary>
    Public NumProgSettings As Integer = 0
    ''' <summary>
    ''' Rows per column: 0 store section, 1 key name, 2 title, 3 current value, 4 value last loaded
    ''' or saved, 5 type, 6 tooltip, 7 help topic.
    ''' </summary>
    Public aProgSettings(7, 0) As String

    ''' <summary>
    ''' Appends one column to the settings table without checking for an existing name, so adding a
    ''' name twice leaves two columns with that name.
    ''' </summary>
    Public Sub AddProgramSetting(ByVal sLoc As String, ByVal sName As String, ByVal sTitle As String, ByVal sValue As String, ByVal sType As String, Optional ByVal sToolTip As String = "", Optional ByVal sHelpTopic As String = "")

        NumProgSettings = NumProgSettings + 1
        ' ReDim Preserve can only resize the last dimension, which is why each setting is a column
        ' and the eight fields are the fixed first dimension.
        ReDim Preserve aProgSettings(7, NumProgSettings)
        aProgSettings(0, NumProgSettings) = sLoc
        aProgSettings(1, NumProgSettings) = sName
        aProgSettings(2, NumProgSettings) = sTitle
        ' The value goes into both row 3 and row 4, so a new entry starts with its current value
        ' equal to its loaded value.
        aProgSettings(3, NumProgSettings) = sValue
        aProgSettings(4, NumProgSettings) = sValue
        aProgSettings(5, NumProgSettings) = sType
        aProgSettings(6, NumProgSettings) = sToolTip
        aProgSettings(7, NumProgSettings) = sHelpTopic

    End Sub

    ''' <summary>
    ''' Sets row 3 of the matching entry; with zero entries or no match nothing changes, and with
    ''' duplicate names every matching column is updated.
    ''' </summary>
    Public Sub UpdateProgramSetting(ByVal sName As String, ByVal sValue As String)

        Dim ii As Integer = 0

        If (NumProgSettings > 0) Then
            For ii = 1 To NumProgSettings
                ' Option Compare Text makes this name match case-insensitive, so "OptDebug" and
                ' "optdebug" select the same entry.
                If (aProgSettings(1, ii) = sName) Then
                    aProgSettings(3, ii) = sValue
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Scans all entries and keeps the last match, so with duplicate names the later column wins.
    ''' </summary>
    Public Function GetProgramSetting(ByVal sName As String) As String

        Dim ii As Integer = 0
        Dim sValue As String

        If (NumProgSettings > 0) Then
            For ii = 1 To NumProgSettings
                If (aProgSettings(1, ii) = sName) Then
                    sValue = aProgSettings(3, ii)
                End If
            Next
        End If

        ' When nothing matches, sValue was never assigned and Nothing is returned.
        Return sValue

    End Function

    ''' <summary>
    ''' Walks the control tree under ctrl and appends "name~value|" for each visible TextBox,
    ''' CheckBox and checked RadioButton whose direct parent is a visible GroupBox.
    ''' </summary>
    Public Function SettingsStringFromControls(ByVal sOut As String, ByVal ctrl As Control) As String

        Dim oStack As New Stack(Of Control)
        Dim oCurrentCtrl As Control
        Dim oSubControl As Control
        Dim oControlls As Control.ControlCollection
        Dim oControlRadioButton As RadioButton
        Dim oControlCheckBox As CheckBox

        ' An explicit stack replaces recursion; nested containers are pushed and popped later, so
        ' output order follows pop order, not on-screen order.
        oStack.Push(ctrl)

        While oStack.Count > 0

            oCurrentCtrl = oStack.Pop()
            oControlls = oCurrentCtrl.Controls
            Try
                For Each oSubControl In oControlls
                    ' Any control with children is queued for its own pass, even when it is also
                    ' written out itself.
                    If oSubControl.Controls.Count > 0 Then
                        oStack.Push(oSubControl)                            'control has subcontrols - push on stack
                    End If
                    ' Visible reports false while any ancestor, including the form, is hidden, so
                    ' calling this before the form is shown yields no entries; And evaluates all
                    ' three operands.
                    If (oSubControl.Visible And oSubControl.Parent.GetType.ToString = "System.Windows.Forms.GroupBox" And oSubControl.Parent.Visible) Then
                        'subcontrol is the controlname
                        Select Case oSubControl.GetType.ToString
                            ' The match is on the exact type name, so a class derived from
                            ' TextBox, CheckBox or RadioButton produces no entry.
                            Case "System.Windows.Forms.TextBox"
                                sOut = sOut & oSubControl.Name & "~" & oSubControl.Text & "|"
                            Case "System.Windows.Forms.RadioButton"
                                oControlRadioButton = DirectCast(oSubControl, RadioButton)
                                ' Only the checked radio button of a group is written; ReadToolReg
                                ' sets the named one and leaves the others as they are.
                                If (oControlRadioButton.Checked = True) Then
                                    sOut = sOut & oSubControl.Name & "~" & BooleanToInt(oControlRadioButton.Checked) & "|"
                                End If
                            Case "System.Windows.Forms.CheckBox"
                                oControlCheckBox = DirectCast(oSubControl, CheckBox)
                                ' Check boxes are always written, checked or not, so restoring can
                                ' clear a box as well as set it.
                                sOut = sOut & oSubControl.Name & "~" & BooleanToInt(oControlCheckBox.Checked) & "|"

                            End Select
                    End If
                Next oSubControl
            Catch ex As Exception
            End Try
        End While

        ' Removes the separator left after the last entry; an input with no matches returns sOut
        ' unchanged.
        If (Right(sOut, 1) = "|") Then
            sOut = Left(sOut, Len(sOut) - 1)
        End If

        ' Example: a TextBox "Scale" holding "100" and a CheckBox "Opt" give "Scale~100|Opt~"
        ' followed by BooleanToInt's value for its check state.
        Return sOut

    End Function

    ''' <summary>
    ''' Appends fourteen entries, twelve in the Optimization section and two in MainTool; each call
    ''' adds another fourteen after any already present.
    ''' </summary>
    Public Sub CreateDefaultProgramSettings()

        ' Row 0 is the store section and row 1 the key, so this entry is persisted as key
        ' "optnorefpoly" under section "Optimization"; "yesno" entries hold "1" or "0".
        AddProgramSetting("Optimization", "optnorefpoly", "Remove Polygons with Invalid Data Point References:", "1", "yesno", "Polygons that refer to one or more data points that does not exist " & vbCrLf & _
                          "(e.g. a negative data point ID or one that is higher than the number " & vbCrLf & _
                          "of existing data points) will be removed from the object file prior output.", "Optimization\InvalidDefs.html")

        AddProgramSetting("Optimization", "optcolors", "Optimize Colors and Remove Duplicates & Unused:", "1", "yesno", "Sorting of Color Definitions - ordered by Color #" & vbCrLf & _
                          "Removal of Duplicate Colors (having the same RGB (Red, Green, Blue) values)" & vbCrLf & _
                          "Removal of Unused Colors (not Polygon referencing it)" & vbCrLf & _
                          "Renumbering of Color #, starting with 1 to xx (up to 99)" & vbCrLf & _
                          "Replace Excessive Color Definitions, with invalid color # beyond 99", "Optimization\ColorOptimization.html")

        AddProgramSetting("Optimization", "optremdata", "Remove Unused Data Points:", "1", "yesno", "Data Point definitions/coordinates (X/Y/Z) that are not being referenced " & _
                          " by any polygon or animation (AnimX, AnimY or AnimZ)" & vbCrLf & _
                          "definition are being removed and the references to all subsequent data point definitions are adjusted in all" & vbCrLf & _
                          "POLY, ANIMX, ANIMY and ANIMZ definitions.", "Optimization\InvalidDefs.html")

        AddProgramSetting("Optimization", "optremdup", "Remove Duplicate Data Points:", "1", "yesno", "If another data point is defined that has the same X, Y and Z values as an alread defined data point, the duplicate data point is being removed." & vbCrLf & _
                          "All Polygons and Animations referencing the duplicate data point will also be changed to the unique data point definition.", "Optimization\DupesRemoval.html")

        AddProgramSetting("Optimization", "optconvcplx", "Fix Self Intersecting Polygons:", "1", "yesno", "If the current data point definition for a polygon results in a complex polygon (causing the outer line of the polygon to criss-cross each other). " & vbCrLf & _
                                        "The tool will attemp to correct this by changing the order of the data points for the affected polygon." & vbCrLf & _
                                        "Note: 'Re-Order Triangle Polygon Points (P1=P4)' will be performed prior this optimization, regardless, if you enabled it or not!", "Optimization\Others.html")

        AddProgramSetting("Optimization", "opttripoly", "Re-Order Triangle Polygon Points (P1=P4):", "1", "yesno", "OSDM requires Quad-Polygons, meaning 4 data points for each poly. " & vbCrLf & _
                                        "However, you can work around this, if you have to create a triangular polygon " & vbCrLf & _
                                        "with only 3 data points, by simply repeating one data point in the polygon settings." & vbCrLf & _
                                        "This could be done for any data points of the polygon, as long as they are consecutive. " & vbCrLf & _
                                        "However, if you want to use my tool to merge triangular polygons to quads, it is necessary" & vbCrLf & _
                                        "that the duplicate data points are P1 and P4 and not any other.", "Optimization\Others.html")

        AddProgramSetting("Optimization", "optinvpoly", "Remove Invalid Polygon Definitions:", "1", "yesno", "Removes Polygons where either P1 = P3 and P2 <> P1 (or P3) OR P2 = P4 and P3 <> P2 (or P4)," & vbCrLf & _
                                        "because such polygons would most likely be self-intersecting or complex.", "Optimization\InvalidDefs.html")

        AddProgramSetting("Optimization", "optremduppoly", "Remove Duplicate Polygons:", "1", "yesno", "Removes duplicate Polygons regardless of the order of point ids or duplicate points, " & vbCrLf & _
                          "because it only counts unique point values for each polygon only once.", "Optimization\DupesRemoval.html")

        AddProgramSetting("Optimization", "optnoinvispoly", "No Invisible Polygons:", "1", "yesno", "If enabled, colors will be checked and black (R=0, G=0, B=0) " & vbCrLf & _
                          "will be replaced with Dark Gray (R=10,G=10,B=10), " & vbCrLf & _
                          "also Polygons with Transparency Setting = 0 will be changed to 10.", "Optimization\Others.html")

        AddProgramSetting("Optimization", "optanims", "Remove Anim Points without Data Point:", "1", "yesno", "AnimX, AnimY and AnimZ statements that refer to a non-existing Data Point will be removed." & vbCrLf & _
                          "This feature is pretty much straight forward, checking that the Data Point ID referenced " & vbCrLf & _
                          "in the Anim* Statement is not exceeding the number of Data Point definitions.", "Optimization\InvalidDefs.html")

        ' Stored in the Optimization section together with the optimization switches, and like
        ' them defaults to "1".
        AddProgramSetting("Optimization", "optcheckforupd", "Check for Program Updates at Application Launch:", "1", "yesno", "Check automatically for updated versions of the tool and receive a notification. " & vbCrLf & "(Requires an active Internet connection)", "Tools\AutoUpdate.html")

        ' The only "yesno" entry whose default is "0".
        AddProgramSetting("Optimization", "optdebug", "Debug Modus:", "0", "yesno", "Internal use for Development purposes." & vbCrLf & "I recommend to keep it DISABLED!", "Tools\AutoUpdate.html")

        ' Its section "MainTool" and key "iprecision" are the ones ReadMainToolSettings reads into
        ' iprecision, so saving this entry changes what the next launch loads.
        AddProgramSetting("MainTool", "iprecision", "Precision:", "-1", "prec", "Rounding of the X, Y, Z data point coordinates. " & vbCrLf & _
                          "Vector calculations result in floating point numbers with many digits after the digital point," & vbCrLf & _
                          "which you probably would like to round.", "Optimization\Precision.html")

        ' Likewise shares the MainTool "ioutexists" key that ReadMainToolSettings reads into
        ' iOutExists.
        AddProgramSetting("MainTool", "ioutexists", "Output Exists:", "0", "outexists", "What do you want the tool to do, if an output file already exists?" & vbCrLf & _
                          "overw = always overwrite existing file" & vbCrLf & _
                          "skip = always skip the file (no output will be generated)" & vbCrLf & _
                          "ask = always ask me what to do" & vbCrLf & _
                          "auto ren new = automatically rename new output file, adding (x) to the name, where x = 2, 3 ..xx etc." & vbCrLf & _
                          "auto ren exist = like auto ren new, but the existing file will be renamed instead", "")

    End Sub

    ''' <summary>
    ''' Fills frmMain's fields from the MainTool section; each GetSetting default applies only when
    ''' the key is absent, so a first run shows 0.00 offsets and 1.00 sizes.
    ''' </summary>
    Public Sub ReadMainToolSettings()

        '   Read Settings for program execution when frmmain loads
        frmMain.bPropScale = IntToBooleanRev(GetSetting("VOBJTool", "MainTool", "ipropscale", "0"))
        ' Both flags are set before PropScale and PropScaleClone are called, so those methods run
        ' with the loaded values.
        frmMain.bPropscaleClone = IntToBooleanRev(GetSetting("VOBJTool", "MainTool", "ipropscaleclone", "0"))

        frmMain.PropScale()
        frmMain.PropScaleClone()

        frmMain.PosX.Text = GetSetting("VOBJTool", "MainTool", "iAdjX", "0.00")
        frmMain.PosY.Text = GetSetting("VOBJTool", "MainTool", "iAdjY", "0.00")
        frmMain.PosZ.Text = GetSetting("VOBJTool", "MainTool", "iAdjZ", "0.00")
        frmMain.SizeX.Text = GetSetting("VOBJTool", "MainTool", "iresx", "1.00")
        frmMain.SizeY.Text = GetSetting("VOBJTool", "MainTool", "iresy", "1.00")
        frmMain.SizeZ.Text = GetSetting("VOBJTool", "MainTool", "iresz", "1.00")
        frmMain.DistX.Text = GetSetting("VOBJTool", "MainTool", "iDupDistx", "0.00")
        frmMain.DistY.Text = GetSetting("VOBJTool", "MainTool", "iDupDisty", "0.00")
        frmMain.DistZ.Text = GetSetting("VOBJTool", "MainTool", "iDupDistz", "0.00")

        frmMain.CloneSizeX.Text = GetSetting("VOBJTool", "MainTool", "iclosx", "1.00")
        frmMain.CloneSizeY.Text = GetSetting("VOBJTool", "MainTool", "iclosy", "1.00")
        frmMain.CloneSizeZ.Text = GetSetting("VOBJTool", "MainTool", "iclosz", "1.00")

        ' Each centre and flip key is read twice: once for the On button's Checked state and once
        ' more as the value handed to SetSwitch with the On and Off pair.
        frmMain.CenterXOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "icenterx", "0"))
        frmMain.CenterYOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "icentery", "0"))
        frmMain.CenterZOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "icenterz", "0"))
        frmMain.SetSwitch(frmMain.CenterXOn, frmMain.CenterXOff, GetSetting("VOBJTool", "MainTool", "icenterx", "0"))
        frmMain.SetSwitch(frmMain.CenterYOn, frmMain.CenterYOff, GetSetting("VOBJTool", "MainTool", "icentery", "0"))
        frmMain.SetSwitch(frmMain.CenterZOn, frmMain.CenterZOff, GetSetting("VOBJTool", "MainTool", "icenterz", "0"))

        frmMain.FlipXOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "iflipx", "0"))
        frmMain.FlipYOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "iflipy", "0"))
        frmMain.FlipZOn.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "iflipz", "0"))
        frmMain.SetSwitch(frmMain.FlipXOn, frmMain.FlipXOff, GetSetting("VOBJTool", "MainTool", "iflipx", "0"))
        frmMain.SetSwitch(frmMain.FlipYOn, frmMain.FlipYOff, GetSetting("VOBJTool", "MainTool", "iflipy", "0"))
        frmMain.SetSwitch(frmMain.FlipZOn, frmMain.FlipZOff, GetSetting("VOBJTool", "MainTool", "iflipz", "0"))

        ' CInt rounds the stored text before it is shown, using banker's rounding: "12.6" displays
        ' as 13 and "2.5" as 2; non-numeric text raises InvalidCastException.
        frmMain.RotateX.Text = CInt(GetSetting("VOBJTool", "MainTool", "irotx", "0"))
        frmMain.RotateY.Text = CInt(GetSetting("VOBJTool", "MainTool", "iroty", "0"))
        frmMain.RotateZ.Text = CInt(GetSetting("VOBJTool", "MainTool", "irotz", "0"))

        frmMain.OutUseInput.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "iOutEqIn", "0"))
        frmMain.InUseFolder.Checked = IntToBoolean(GetSetting("VOBJTool", "MainTool", "iInFold", "0"))

        ' Input and output paths default to empty strings when never saved.
        frmMain.In1.Text = GetSetting("VOBJTool", "MainTool", "sIn1", "")
        frmMain.In2.Text = GetSetting("VOBJTool", "MainTool", "sIn2", "")
        frmMain.Out.Text = GetSetting("VOBJTool", "MainTool", "sOut1", "")

        ' The returned string is converted implicitly to Integer, so stored text that is not a
        ' number throws here.
        iprecision = GetSetting("VOBJTool", "MainTool", "iprecision", "-1")
        iOutExists = GetSetting("VOBJTool", "MainTool", "ioutexists", "0")

        frmMain.Refresh()
        ' Validation runs last, after every field and both globals have been loaded.
        frmMain.ValidateForm()

    End Sub

    ''' <summary>
    ''' Writes back the same MainTool keys that ReadMainToolSettings reads; iprecision and
    ''' ioutexists are not written here but by SaveOptimizationSettings.
    ''' </summary>
    Public Sub SaveMainToolSettings()

        ' Booleans are stored as the string of BooleanToInt's result and turned back with
        ' IntToBoolean or IntToBooleanRev when read.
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

        ' Rotation text is stored as typed and only rounded when read back.
        SaveSetting("VOBJTool", "MainTool", "irotx", frmMain.RotateX.Text)
        SaveSetting("VOBJTool", "MainTool", "iroty", frmMain.RotateY.Text)
        SaveSetting("VOBJTool", "MainTool", "irotz", frmMain.RotateZ.Text)

        SaveSetting("VOBJTool", "MainTool", "sIn1", frmMain.In1.Text)
        SaveSetting("VOBJTool", "MainTool", "sIn2", frmMain.In2.Text)
        SaveSetting("VOBJTool", "MainTool", "sOut1", frmMain.Out.Text)

    End Sub

    ''' <summary>
    ''' Rebuilds the default table and then replaces each current value with the stored one, using
    ''' the default as GetSetting's fallback.
    ''' </summary>
    Public Sub ReadOptimizationSettings()

        Call CreateDefaultProgramSettings()

        Dim ii As Integer = 0

        If (NumProgSettings > 0) Then
            For ii = 1 To NumProgSettings
                ' Example: with no stored key, "1" falls back to "1", CInt gives 1, and it is
                ' stored back as "1"; a stored "abc" throws InvalidCastException.
                aProgSettings(3, ii) = CInt(GetSetting("VOBJTool", aProgSettings(0, ii), aProgSettings(1, ii), aProgSettings(3, ii)))
                ' Row 4 is brought into line with row 3, so it matches what the store holds after
                ' loading.
                aProgSettings(4, ii) = aProgSettings(3, ii)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Persists every entry's current value under its own section and key, then sets row 4 to
    ''' match, as loading does.
    ''' </summary>
    Public Sub SaveOptimizationSettings()

        Dim ii As Integer = 0

        If (NumProgSettings > 0) Then
            For ii = 1 To NumProgSettings
                SaveSetting("VOBJTool", aProgSettings(0, ii), aProgSettings(1, ii), aProgSettings(3, ii))
                aProgSettings(4, ii) = aProgSettings(3, ii)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the generator rows from the ObjGen section; the arrays must already exist, because
    ''' each current element is passed as the fallback default.
    ''' </summary>
    Public Sub ReadObjGenReg()

        Dim sVal
        Dim iNumObj As Integer

        sSelObj = GetSetting("VOBJTool", "ObjGen", "objectgen", sSelObj)
        ' The stored string is converted implicitly to Integer; with no stored key the count is
        ' 14.
        iNumObj = GetSetting("VOBJTool", "ObjGen", "NumObjects", CStr(iSysNumObjsGen))

        For ii = 0 To 13
            ' Only rows whose index is at or past the stored count take their definition fields
            ' from the store: with count 14 none do and GetSettings' rows stay, while count 12
            ' lets rows 12 and 13 load.
            If (CStr(sVal) = "1" Or ii > iNumObj - 1) Then
                aObjGrid(ii) = GetSetting("VOBJTool", "ObjGen", "Grid" & CStr(ii), aObjGrid(ii))
                aObjInp(ii) = GetSetting("VOBJTool", "ObjGen", "Inp" & CStr(ii), aObjInp(ii))
                aObjLabel(ii) = GetSetting("VOBJTool", "ObjGen", "Label" & CStr(ii), aObjLabel(ii))
                aObjDefault(ii) = GetSetting("VOBJTool", "ObjGen", "Default" & CStr(ii), aObjDefault(ii))
                aSysObjDefault(ii) = GetSetting("VOBJTool", "ObjGen", "SysDefault" & CStr(ii), aSysObjDefault(ii))
            End If
            ' The Custom and SysCustom rows are read for every index 0 to 13, whatever the stored
            ' count.
            aObjCustom(ii) = GetSetting("VOBJTool", "ObjGen", "Custom" & CStr(ii), aObjCustom(ii))
            aSysObjCustom(ii) = GetSetting("VOBJTool", "ObjGen", "SysCustom" & CStr(ii), aSysObjCustom(ii))
        Next

    End Sub

    ''' <summary>
    ''' Writes all fourteen rows; index 14, the empty element left by Split, is never stored.
    ''' </summary>
    Public Sub SaveObjGenReg()

        ' The constant is stored as the count, so the next ReadObjGenReg keeps the built-in
        ' definitions for all fourteen rows.
        SaveSetting("VOBJTool", "ObjGen", "NumObjects", CStr(iSysNumObjsGen))
        SaveSetting("VOBJTool", "ObjGen", "objectgen", sSelObj)

        For ii = 0 To 13
            SaveSetting("VOBJTool", "ObjGen", "Grid" & CStr(ii), aObjGrid(ii))
            SaveSetting("VOBJTool", "ObjGen", "Inp" & CStr(ii), aObjInp(ii))
            SaveSetting("VOBJTool", "ObjGen", "Label" & CStr(ii), aObjLabel(ii))
            SaveSetting("VOBJTool", "ObjGen", "Default" & CStr(ii), aObjDefault(ii))
            SaveSetting("VOBJTool", "ObjGen", "Custom" & CStr(ii), aObjCustom(ii))
            SaveSetting("VOBJTool", "ObjGen", "SysDefault" & CStr(ii), aSysObjDefault(ii))
            SaveSetting("VOBJTool", "ObjGen", "SysCustom" & CStr(ii), aSysObjCustom(ii))
        Next

    End Sub

    ''' <summary>
    ''' Collects the tool panel's control values and stores them as one string under the tool's own
    ''' key, recording the tool as the last one selected.
    ''' </summary>
    Public Sub SaveToolReg(ByVal sTool As String, ByVal oCtrl As System.Windows.Forms.Control)

        Dim sVal As String = ""

        sVal = SettingsStringFromControls(sVal, oCtrl)

        SaveSetting("VOBJTool", "Tools", "sSelTool", sTool)
        ' Each tool has its own key in the Tools section, so saving one tool leaves the others'
        ' strings untouched.
        SaveSetting("VOBJTool", "Tools", sTool, sVal)

    End Sub

    ''' <summary>
    ''' With nothing stored, the current value of sSelTool is kept.
    ''' </summary>
    Public Sub ReadDefaultTool()

        sSelTool = GetSetting("VOBJTool", "Tools", "sSelTool", sSelTool)

    End Sub

    ''' <summary>
    ''' Reverses SettingsStringFromControls: splits the stored string into "name~value" pairs and
    ''' applies each value to the control found by ControlByName under oCtrl.
    ''' </summary>
    Public Sub ReadToolReg(ByVal sTool As String, ByVal oCtrl As System.Windows.Forms.Control)

        Dim sVal As String = ""
        Dim asVal() As String
        Dim aVal() As String
        Dim oC1 As Control
        Dim iPos As Integer
        Dim i1 As Integer
        Dim oCheckBox As CheckBox
        Dim oRadioButton As RadioButton

        iPos = 0
        i1 = 0

        ' A tool never saved gives an empty string, which Split turns into a single empty element
        ' that the UBound test below skips.
        sVal = GetSetting("VOBJTool", "Tools", sTool, sVal)
        ' Example: "Scale~100|Opt~1" becomes "Scale~100" and "Opt~1", and then each splits into a
        ' name and a value.
        asVal = Split(sVal, "|")

        For iPos = 0 To UBound(asVal)
            aVal = Split(asVal(iPos), "~")

            ' Only pairs with exactly two parts are applied; text that itself contained "~" gives
            ' three or more parts and is skipped, and text containing "|" was already cut at the
            ' first split.
            If (UBound(aVal) = 1) Then
                If (Not aVal(0) = "") Then
                    oC1 = ControlByName(aVal(0), oCtrl, 0)
                    Select Case oC1.GetType.ToString
                        Case "System.Windows.Forms.TextBox"
                            oC1.Text = aVal(1)
                        Case "System.Windows.Forms.RadioButton"
                            oRadioButton = DirectCast(oC1, RadioButton)
                            ' The stored value goes through CInt first, so anything that is not a
                            ' number throws InvalidCastException.
                            If (IntToBoolean(CInt(aVal(1))) = True) Then
                                oRadioButton.Checked = True
                            Else
                                oRadioButton.Checked = False
                            End If
                        Case "System.Windows.Forms.CheckBox"
                            oCheckBox = DirectCast(oC1, CheckBox)
                            If (IntToBoolean(CInt(aVal(1))) = True) Then
                                oCheckBox.Checked = True
                            Else
                                oCheckBox.Checked = False
                            End If
                    End Select
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Exercises the settings API on the separate "MyApp" key: writes two values, lists them,
    ''' deletes the key, writes them again, prints one, and deletes the key again.
    ''' </summary>
    Public Sub ProcAppSettings()

        SaveSetting("MyApp", "Startup", "Top", "75")
        SaveSetting("MyApp", "Startup", "Left", "50")

        Dim settings As String(,)
        Dim i As Integer

        ' GetAllSettings returns a two-dimensional array whose column 0 is the key and column 1
        ' the value, one row per key in the section.
        settings = GetAllSettings("MyApp", "Startup")

        For i = LBound(settings, 1) To UBound(settings, 1)
            Debug.WriteLine(settings(i, 0))
            Debug.WriteLine(settings(i, 1))
        Next i

        ' DeleteSetting with only the application name removes every section stored under it.
        DeleteSetting("MyApp")

        SaveSetting("MyApp", "Startup", "Top", "75")
        SaveSetting("MyApp", "Startup", "Left", "50")

        ' "Left" was just saved as "50", so that is printed and the fallback "25" is not used.
        Console.WriteLine(GetSetting("MyApp", "Startup", "Left", "25"))

        DeleteSetting("MyApp")


    End Sub

    ''' <summary>
    ''' Splits each bulk string on "~"; the trailing "~" adds an empty last element, so fourteen
    ''' generator rows give indices 0 to 14 and eight tool rows give 0 to 8.
    ''' </summary>
    Public Sub SettingsStringsToArrays()

        aObjGrid = Split(sObjGrid, "~")
        aObjInp = Split(sObjInp, "~")
        aObjLabel = Split(sObjLabel, "~")
        aObjDefault = Split(sObjDefault, "~")
        aObjCustom = Split(sObjCustom, "~")
        aSysObjDefault = Split(sSysObjDefault, "~")
        aSysObjCustom = Split(sSysObjCustom, "~")

        aTObjGrid = Split(sTObjGrid, "~")
        aTObjInp = Split(sTObjInp, "~")
        aTObjLabel = Split(sTObjLabel, "~")
        aTObjDefault = Split(sTObjDefault, "~")
        aTObjCustom = Split(sTObjCustom, "~")
        aTSysObjDefault = Split(sTSysObjDefault, "~")
        aTSysObjCustom = Split(sTSysObjCustom, "~")

    End Sub

    ''' <summary>
    ''' Appends to the existing strings rather than assigning them, so a second call would duplicate
    ''' every row.
    ''' </summary>
    Public Sub GetSettings()

        'define the Object Generator objects
        sObjGrid = sObjGrid & "sphere|Sphere|1|ObjectGenerator\sphere.html|X||X~"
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

        'define the Input strings
        sObjInp = sObjInp & "||2|3|||4||~"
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

        'define the labels
        sObjLabel = sObjLabel & "||# X:Number of Segments (Half Sphere or 180 degrees) on X-Axis|# Y:Number of Segments (Full Sphere or 360 degrees) on Y-Axis|||R:Radius (Half Diameter/Size) ||~"
        sObjLabel = sObjLabel & "||A:Determine the segmentation of the Torus. Vertical 1|B:Determine the segmentation of the Torus. Horizontal 1|C:Determine the segmentation of the Torus. Vertical 2|D:Determine the segmentation of the Torus. Horizontal 2|T:Thickness (Size of Hole in Center). T > 1|TW:Twist - If <> 0 then a 'twist' is added to the object|SF:Scale Down Factor (The higher the Factor, the smaller the Torus)~"
        sObjLabel = sObjLabel & "||U:Number of Faces along Major Radius|V:Number of Faces along Minor Radius|||MX:Major Radius of the outer loop of the Torus|MN:Minor Radius of the inner loop of the Torus|~"
        sObjLabel = sObjLabel & "||U:Number of Faces along Major Radius|V:Number of Faces along Minor Radius|Lumps:Number of 'lumps' to be generated in the torus.||MX:Major Radius of the outer loop of the Torus|MN:Minor Radius of the inner loop of the Torus|Amp:Amplitude, the size of the lumps~"
        sObjLabel = sObjLabel & "||U:Number of Faces along Major Radius|V:Number of Faces along Minor Radius|Loops:Number of Spins/Twists in the torus||MX:Major Radius of the outer loop of the Torus|MN:Minor Radius of the inner loop of the Torus|Rad:Radius of those spins~"
        sObjLabel = sObjLabel & "Width:size of a cube segment (width/height/depth are always the same for a cube). ||Segm:Segmentation of the cube faces, 1 = no segmentation||||||~"
        sObjLabel = sObjLabel & "Width:width and depth of the ground base|Height:distance from the pryramid square base to the single point peak|||||||~"
        sObjLabel = sObjLabel & "|H:Height of the cylinder |# S:Number of slices/segments for the cylinder haul||||R:Radius of the cylinder ||~"
        sObjLabel = sObjLabel & "|H:distance from round cone base to single point peak|# S:number of segments for the cone haul||||R:Radius of the cone base||~"
        sObjLabel = sObjLabel & "Base:size (full length) of the base (center square) of the Gem |Length:total width of the Gem from tip to tip |||||||~"
        sObjLabel = sObjLabel & "Base:size (full length) of the base (center square) of the Star|SL:Spike Length - Size/Length of an individual star spike |||||||~"
        sObjLabel = sObjLabel & "Base:size (full length/width) of each segment of the grid||# H:number of segments on the X-Axis |# V:number of segments on the Y-Axis|||||~"
        sObjLabel = sObjLabel & "TH:Thickness of Cog||# T:Number of 'teeth'|Taper:Taper of teeth,0-15, 0 = flat, 15 = full triangle|||MX:Outer Radius, 0.1 to XX (depending on SF)|MN:Inner Radius, 0.1 to XX (depending on SF)|SF:Scale Up Factor for Radius to enlarge object~"
        sObjLabel = sObjLabel & "Base:Base Size||Obj:1 = Hexagonal Prism, 2 = Truncated Octahedron, 3 = Rhombic Dodecahedron, 4 = Elongated Rhombic Dodecahedron||||||~"

        'define the default values
        sObjDefault = sObjDefault & "||10|20|||200||~"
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

        ' Custom values start equal to the defaults and later hold what
        ' UpdateSettingsArraysFromVariables saves.
        sObjCustom = sObjDefault

        'define the System Objects Settings strings
        sSysObjDefault = sSysObjDefault & "sphere|255|10|0|0|0|96|96|128|192|192|225|-|-|-|1|sphere.vobj~"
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

        ' System custom values likewise start as a copy of the system defaults.
        sSysObjCustom = sSysObjDefault

        'define the Tool Settings strings
        sTObjGrid = sTObjGrid & "tri2quad|Triangles to Quads Converter|helptri2quads||~"
        sTObjGrid = sTObjGrid & "polyreduct|Polygon Reduction Tool|helpreducepoly||~"
        sTObjGrid = sTObjGrid & "rwx2vobj|Renderware (.RWX) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "wrl2vobj|VRML 1.0 (.WRL) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "plg2vobj|Render386 (.PLG) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "obj2vobj|Wavefront (.OBJ) to VOBJ Converter|helpconverters|X|X~"
        sTObjGrid = sTObjGrid & "vobj2obj|VOBJ to Wavefront (.OBJ & .MTL) Converter|helpconverters||~"
        sTObjGrid = sTObjGrid & "vobj2rwx|VOBJ to Renderware (.RWX) Converter|helpconverters||~"


        'define the input field layout
        sTObjInp = sTObjInp & "||||||~"
        sTObjInp = sTObjInp & "|2|||||~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3||5|6|7~"
        sTObjInp = sTObjInp & "1|2|3|4|5|6|7~"
        sTObjInp = sTObjInp & "||||||~"
        sTObjInp = sTObjInp & "||||||~"

        'define the labels
        sTObjLabel = sTObjLabel & "||||||~"

        ' As with the generators, each label field is "caption:description" in the matching input
        ' position.
        sTObjLabel = sTObjLabel & "|Percent:Maximum percent of polygons to eliminate from source object|||||~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque||R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "Scale Factor:dimensions/scale/size of object in source file might be too small or to large. Use SF to enlarge (SF > 1) or to reduce (SF < 1) the dimensions of the output VOBJ mesh|Shadow:default shadow value for generated polygons. affects lighting of faces if fast vectorshading is enabled. Value 0-100. Recommended < 20|Alpha:default Alpha transparency of generated polygons. range from 0 = 100% transparent to 255 = opaque|Offset:of data point ID numering start in source mesh to numbering in VOBJ. The numbering in VOBJ starts with 0 but in other formats may be with 1 (=offset)|R:Default Value for red component of RGB color. Range from 0 = none to 255 = maximum.|G:Default Value for Green component of RGB color. Range from 0 = none to 255 = maximum.|B:Default Value for Blue component of RGB color. Range from 0 = none to 255 = maximum.~"
        sTObjLabel = sTObjLabel & "||||||~"
        sTObjLabel = sTObjLabel & "||||||~"

        'define the Default Values
        sTObjDefault = sTObjDefault & "||||||~"
        sTObjDefault = sTObjDefault & "|10|||||~"
        sTObjDefault = sTObjDefault & "100|10|255|0|200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255||200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255|0|200|200|250~"
        sTObjDefault = sTObjDefault & "100|10|255|1|200|200|250~"
        sTObjDefault = sTObjDefault & "||||||~"
        sTObjDefault = sTObjDefault & "||||||~"

        sTObjCustom = sTObjDefault

        ' Tool system rows have six fields, matching aRedOffset 5 in
        ' UpdateSettingsArraysFromVariables.
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "||0|1|1|1~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"
        sTSysObjDefault = sTSysObjDefault & "|||||~"

        sTSysObjCustom = sTSysObjDefault

    End Sub

    ''' <summary>
    ''' Finds the row whose key equals sKey, builds new custom and system strings from the form
    ''' values KeyValue returns, and writes both to the arrays and the store; sWhich "o" selects
    ''' generators, "t" tools.
    ''' </summary>
    Public Sub UpdateSettingsArraysFromVariables(ByVal sKey, ByVal sWhich)

        Dim sNumCol
        Dim InpOffset
        Dim aInFields
        Dim aLabelFields
        Dim aCustObjFields
        Dim aSysObjFields
        Dim asSysVal
        Dim aRedOffset
        Dim ii
        Dim jj
        Dim sCol
        Dim sColTo
        Dim uObj
        Dim aInFieldReversed
        Dim aGridFields
        Dim sInput

        Select Case sWhich
            Case "o"

                ' Index 14 is the empty element after the last "~", which the "|" test skips, so
                ' only real rows are compared.
                For ii = 0 To iSysNumObjsGen
                    If (InStr(1, aObjGrid(ii), "|", vbTextCompare) > 0) Then
                        aGridFields = Split(aObjGrid(ii), "|")
                        aInFieldReversed = aGridFields
                        ' Both sides are trimmed and lower-cased, so " Sphere" matches "sphere".
                        If (Trim(LCase(aGridFields(0))) = Trim(LCase(sKey))) Then
                            uObj = ii
                            Exit For
                        End If
                    End If
                Next
                aInFields = Split(aObjInp(uObj), "|")
                aLabelFields = Split(aObjLabel(uObj), "|")
                aCustObjFields = Split(aObjCustom(uObj), "|")
                aSysObjFields = Split(aSysObjDefault(uObj), "|")
                asSysVal = Split(aSysObjCustom(uObj), "|")
                sCol = "c"
                sColTo = "s"
                ' Field counts minus one: nine input and seventeen system fields for generators,
                ' seven and six for tools, matching the row layouts in GetSettings.
                InpOffset = 8
                aRedOffset = 16
            Case "t"
                For ii = 0 To 8
                    If (InStr(1, aTObjGrid(ii), "|", vbTextCompare) > 0) Then
                        aGridFields = Split(aTObjGrid(ii), "|")
                        aInFieldReversed = aGridFields
                        If (Trim(LCase(aGridFields(0))) = Trim(LCase(sKey))) Then
                            uObj = ii
                            Exit For
                        End If
                    End If
                Next
                aInFields = Split(aTObjInp(uObj), "|")
                aLabelFields = Split(aTObjLabel(uObj), "|")
                aCustObjFields = Split(aTObjCustom(uObj), "|")
                aSysObjFields = Split(aTSysObjDefault(uObj), "|")
                asSysVal = Split(aTSysObjCustom(uObj), "|")
                sCol = "tc"
                sColTo = "ts"
                InpOffset = 6
                aRedOffset = 5
        End Select

        '## save input values
        sNumCol = ""
        ' Example: input boxes holding "", "", "10", "20", "", "", "200", "", "" join to
        ' "||10|20|||200||", the same shape as the sphere default row.
        For jj = 0 To InpOffset
            sNumCol = sNumCol & CStr(KeyValue(sCol, jj))
            ' A separator follows every field except the last, so the string has exactly InpOffset
            ' separators and no trailing one.
            sNumCol = If(jj < InpOffset, sNumCol & "|", sNumCol)
        Next

        sInput = ""
        For jj = 0 To aRedOffset
            sInput = sInput & CStr(KeyValue(sColTo, jj))
            sInput = If(jj < aRedOffset, sInput & "|", sInput)
        Next

        Select Case sWhich
            Case "o"
                ' The array and the store are updated together; "Custom" plus the row index in the
                ' ObjGen section is the key ReadObjGenReg reads back.
                aObjCustom(uObj) = sNumCol
                SaveSetting("VOBJTool", "ObjGen", "Custom" & CStr(uObj), CStr(sNumCol))
                aSysObjCustom(uObj) = sInput
                SaveSetting("VOBJTool", "ObjGen", "SysCustom" & CStr(uObj), CStr(sInput))

            Case "t"
                aTObjCustom(uObj) = sNumCol
                ' Tool rows are stored under the Tools section, beside the per-tool strings
                ' written by SaveToolReg.
                SaveSetting("VOBJTool", "Tools", "Custom" & CStr(uObj), CStr(sNumCol))
                aTSysObjCustom(uObj) = sInput
                SaveSetting("VOBJTool", "Tools", "SysCustom" & CStr(uObj), CStr(sInput))

        End Select


    End Sub

    ''' <summary>
    ''' Rebuilds every bulk string from its arrays, the reverse of SettingsStringsToArrays.
    ''' </summary>
    Public Sub UpdateSettingsBulkStringsFromArrays()

        Dim ii

        sObjGrid = ""
        sObjInp = ""
        sObjLabel = ""
        sObjDefault = ""
        sObjCustom = ""
        sSysObjDefault = ""
        sSysObjCustom = ""

        For ii = 0 To iSysNumObjsGen
            ' Rows with a blank key are skipped, so the empty last element is dropped and each
            ' string again ends in a single "~", ready to be split the same way.
            If (Trim(aObjGrid(ii)) <> "") Then
                sObjGrid = sObjGrid & aObjGrid(ii) & "~"
                sObjInp = sObjInp & aObjInp(ii) & "~"
                sObjLabel = sObjLabel & aObjLabel(ii) & "~"
                sObjDefault = sObjDefault & aObjDefault(ii) & "~"
                sObjCustom = sObjCustom & aObjCustom(ii) & "~"
                sSysObjDefault = sSysObjDefault & aSysObjDefault(ii) & "~"
                sSysObjCustom = sSysObjCustom & aSysObjCustom(ii) & "~"
            End If
        Next

        sTObjGrid = ""
        sTObjInp = ""
        sTObjLabel = ""
        sTObjDefault = ""
        sTObjCustom = ""
        sTSysObjDefault = ""
        sTSysObjCustom = ""

        For ii = 0 To 8
            If (Trim(aTObjGrid(ii)) <> "") Then
                sTObjGrid = sTObjGrid & aTObjGrid(ii) & "~"
                sTObjInp = sTObjInp & aTObjInp(ii) & "~"
                sTObjLabel = sTObjLabel & aTObjLabel(ii) & "~"
                sTObjDefault = sTObjDefault & aTObjDefault(ii) & "~"
                sTObjCustom = sTObjCustom & aTObjCustom(ii) & "~"
                sTSysObjDefault = sTSysObjDefault & aTSysObjDefault(ii) & "~"
                sTSysObjCustom = sTSysObjCustom & aTSysObjCustom(ii) & "~"
            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps a section code and field index to a value: "c" reads the nine generator input boxes,
    ''' "s" the seventeen generator system fields, "tc" and "ts" the tool fields.
    ''' </summary>
    Private Function KeyValue(ByVal sAr, ByVal iFld)

        'sAr = string array containing field values
        'iFld = field to look at

        Dim sVal As Object = ""
        Dim A, B, C, D, E, F, G
        Dim N, T, TA, TB, TC, TD

        ' The section code is trimmed and lower-cased, so "C" and " c " select the same branch.
        Select Case Trim(LCase(sAr))
            Case Is = "c"
                ' Int truncates toward negative infinity, so 2.9 reads field 2.
                Select Case Int(iFld)
                    Case Is = 0
                        sVal = frmObjGen.Inp1.Text
                    Case Is = 1
                        sVal = frmObjGen.Inp2.Text
                    Case Is = 2
                        sVal = frmObjGen.Inp3.Text
                    Case Is = 3
                        sVal = frmObjGen.Inp4.Text
                    Case Is = 4
                        sVal = frmObjGen.Inp5.Text
                    Case Is = 5
                        sVal = frmObjGen.Inp6.Text
                    Case Is = 6
                        sVal = frmObjGen.Inp7.Text
                    Case Is = 7
                        sVal = frmObjGen.Inp8.Text
                    Case Is = 8
                        sVal = frmObjGen.Inp9.Text
                    ' Indices outside each branch's range give an empty string rather than an
                    ' error.
                    Case Else
                        sVal = ""
                End Select
            Case Is = "s"
                Select Case Int(iFld)
                    Case Is = 0
                        sVal = frmObjGen.ObjName.Text
                    Case Is = 1
                        sVal = frmObjGen.Alpha.Text
                    Case Is = 2
                        sVal = frmObjGen.Shadow.Text
                    Case Is = 3
                        sVal = frmObjGen.OffX.Text
                    Case Is = 4
                        sVal = frmObjGen.OffY.Text
                    Case Is = 5
                        sVal = frmObjGen.OffZ.Text
                    Case Is = 6
                        sVal = frmObjGen.ColMinR.Text
                    Case Is = 7
                        sVal = frmObjGen.ColMinG.Text
                    Case Is = 8
                        sVal = frmObjGen.ColMinB.Text
                    Case Is = 9
                        sVal = frmObjGen.ColMaxR.Text
                    Case Is = 10
                        sVal = frmObjGen.ColMaxG.Text
                    Case Is = 11
                        sVal = frmObjGen.ColMaxB.Text
                    Case Is = 12
                        sVal = frmObjGen.ColBaseR.Text
                    Case Is = 13
                        sVal = frmObjGen.ColBaseG.Text
                    Case Is = 14
                        sVal = frmObjGen.ColBaseB.Text
                    Case Is = 15
                        ' Unlike its neighbours this field is a form member, not a text box, so it
                        ' is returned as whatever type iColorSchema holds.
                        sVal = frmObjGen.iColorSchema
                    Case Is = 16
                        sVal = frmObjGen.Out.Text
                    Case Else
                        sVal = ""
                End Select
            Case Is = "tc"
                Select Case Int(iFld)
                    Case Is = 0
                        sVal = D
                    Case Is = 1
                        sVal = B
                    Case Is = 2
                        sVal = A
                    Case Is = 3
                        sVal = C
                    Case Is = 4
                        sVal = G
                    Case Is = 5
                        sVal = F
                    Case Is = 6
                        sVal = E
                    Case Else
                        sVal = ""
                End Select
            Case Is = "ts"
                Select Case Int(iFld)
                    Case Is = 0
                        sVal = N
                    Case Is = 1
                        sVal = T
                    Case Is = 2
                        sVal = TA
                    Case Is = 3
                        sVal = TB
                    Case Is = 4
                        sVal = TC
                    Case Is = 5
                        sVal = TD
                    Case Else
                        sVal = ""
                End Select
        End Select

        ' The result is an Object; callers pass it through CStr before joining it into the saved
        ' string.
        Return sVal

    End Function

#End Region

End Module
End Namespace
