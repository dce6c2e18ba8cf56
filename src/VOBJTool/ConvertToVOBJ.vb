' Gathers the objects built during one conversion and writes them out as VOBJ text: a header, a
' color section, a point section and a surface section. The caller sets the public option fields,
' calls Init, calls NewObject once per object, and may call SetObjectTranslation or
' SetObjectRotation by index; FinalizeOutput then processes every filled object. For each object,
' FinalizeOutput translates, rotates, centers and scales the points, renumbers polygon point
' references, builds quad surfaces, and writes either one file per object or one combined file.
' Colors go either to one shared master list or to each object's own list, and oColors always
' points at whichever list is current. With Option Compare Text, string comparisons such as the
' SrcFormat test ignore case.
Option Compare Text
Imports System.IO
Imports SourceGrid2
Imports System.Math
Imports VOBJTool.CustomLib.CustMath

Namespace VOBJTool
Public Class ConvertToVOBJ

    ''' <summary>
    ''' In3 is read only to derive object and file names from its base name; Out3 is the output
    ''' path, and with per-object files it is the stem that each object's name is inserted into.
    ''' </summary>
    Public In3 As String
    Public Out3 As String
    ''' <summary>
    ''' Copied into each object's VectorList when NewObject names that object, so changes made after
    ''' an object is created do not reach it.
    ''' </summary>
    Public OffX As Long = 0
    Public OffY As Long = 0
    Public OffZ As Long = 0
    ''' <summary>
    ''' Default RGB for new color entries; when NewColPerObj is 1, ObjectColorSet overwrites these
    ''' with a derived value for every object.
    ''' </summary>
    Public DefColR As Integer = 200
    Public DefColG As Integer = 200
    Public DefColB As Integer = 200
    Public Alpha As Integer = 255
    Public Shadow As Integer = 10
    ''' <summary>
    ''' Handed unchanged to every object's VectorList in NewObject.
    ''' </summary>
    Public Precision As Integer = -1
    Public ScaleFactor As Double = 1
    ''' <summary>
    ''' Flag fields here are tested against 1 or 0; NewFilePerObj = 1 selects one output file and
    ''' one color list per object instead of a single combined file and the master color list.
    ''' </summary>
    Public NewFilePerObj As Integer = 0
    Public PreserveCmts As Integer = 1
    Public NewColPerObj As Integer = 1
    Public AutoScale As Integer = 0
    Public CenterObject As Integer = 0
    ''' <summary>
    ''' Number of filled objects; Objects(Count) is always an allocated, still-empty ConvObject that
    ''' the next NewObject fills.
    ''' </summary>
    Public Count As Integer = 0
    Public ObjName As String = ""
    ''' <summary>
    ''' When 1, each object's polygon references are rebased on that object's own lowest point; when
    ''' 0, they use the offset computed from all objects together (see FinalizeOutput).
    ''' </summary>
    Public MultiObjReqAdjPolyVal As Integer = 1
    ''' <summary>
    ''' Starts with one empty slot from New and grows one slot per NewObject, so UBound(Objects)
    ''' stays equal to Count.
    ''' </summary>
    Public Objects As ConvObject()
    ''' <summary>
    ''' Running total of point counts of objects already finalized; FinalizeOutput adds to it and
    ''' never resets it.
    ''' </summary>
    Public Pointoffset As Integer = 0
    Public NumObjects As Integer = 0
    ''' <summary>
    ''' Cleared by NewObject for every source format except plg, so plg input keeps the counts
    ''' across objects.
    ''' </summary>
    Public ExpectVectCount As Integer = 0
    Public ExpectPolyCount As Integer = 0
    Public sInD As String = ""
    Public oMaterials As New WavefrontMAT

    Public ObjEndDet As String = "key"
    Public sDataO As String = ""
    Public sPolyO As String = ""
    Public iPYCnt As Integer = 0
    Public iDPCnt As Integer = 0
    Public iA As Integer = 250
    Public iH As Integer = 10

    Public sInpStr As String
    Public sOutpstr As String
    Public aData() As String
    Public sRec As String
    Public iCnt As Integer
    ''' <summary>
    ''' oMasterCols is the shared color list for single-file output; oColors is the list currently
    ''' receiving colors, switched by NewObject, ObjectColorSet and FinalizeOutput.
    ''' </summary>
    Public oMasterCols As New VOBJColors
    Public oColors As New VOBJColors
    Public iSubCOl As Integer = 0
    Public iCol As Integer
    ''' <summary>
    ''' Overall bounds across objects, seeded from the first object in FinalizeOutput and widened by
    ''' CheckMinMax.
    ''' </summary>
    Public MaxX As Double = 0
    Public MinX As Double = 0
    Public MaxY As Double = 0
    Public MinY As Double = 0
    Public MaxZ As Double = 0
    Public MinZ As Double = 0
    Public SizeX As Double = 0
    Public SizeY As Double = 0
    Public SizeZ As Double = 0
    Public MinSize As Double = 0
    Public MaxSize As Double = 0
    ''' <summary>
    ''' Negated midpoint of the overall bounds per axis, computed by CalcGeneralProperties.
    ''' </summary>
    Public CenterOffX As Double = 0
    Public CenterOffY As Double = 0
    Public CenterOffZ As Double = 0
    ''' <summary>
    ''' Compared case-insensitively because of Option Compare Text, so "PLG" also counts as plg.
    ''' </summary>
    Public SrcFormat As String = "obj"
    Public bSkip As Boolean = False
    Public iNewCol As Integer
    Public bIgnore As Boolean = False
    Public bObjDef As Boolean = False
    Public bDataCoords As Boolean = False
    Public bPolyPoints As Boolean = False
    Public bColorVal As Boolean = False
    Public bColorPoints As Boolean = False
    Public oMath As VectorMath
    Public oVCol As WRLVertexColors
    Public oCL As ColorList
    Public xR As Double
    Public yR As Double
    Public zR As Double
    Public Ang As Double
    Public aAr() As String
    Public aVal() As String
    Public a As Integer
    Public X As Integer
    Public sLine As String
    Public sLCLine As String
    Public bFirst As Boolean = False
    Public sComment As String = ""
    Public sPoints As String = ""
    Public sMat As String = ""
    Public sName As String = ""
    Public oCol As Structures.OColor
    Public oMat As Structures.Material
    Public iAlpha As Integer = 255
    Public iShadow As Integer = 10
    Public bIsPoly As Boolean = False
    Public iStart As Integer = 0
    Public iExpectCount As Integer = 0
    Public sVal As String = ""
    Public bHadPoly As Boolean = False
    Public bCreatedObject As Boolean = False
    Public iObjCnt As Integer = 0
    Public iColCnt As Integer = 0
    Public iPntCnt As Integer = 0
    Public iFaceCnt As Integer = 0
    Public iSubPoly As Integer = 0

    ''' <summary>
    ''' Allocates slot 0 so that NewObject can write into Objects(Count) immediately.
    ''' </summary>
    Public Sub New()
        ReDim Objects(0)
        Objects(0) = New ConvObject
    End Sub

    ''' <summary>
    ''' Drops the material and object references; no other member here guards against Nothing
    ''' afterwards.
    ''' </summary>
    Public Sub Terminate()
        oMaterials = Nothing
        Objects = Nothing
    End Sub
    ' Main interface Methods
    ' All Formats
    Public Sub Init()
        ' Only single-file mode needs a fresh master list; this replaces any earlier one, so
        ' calling it after objects have been added would discard their colors.
        If Me.NewFilePerObj = 0 Then
            oMasterCols = New VOBJColors
            oMasterCols.PreserveCmts = Me.PreserveCmts
        End If
    End Sub
    ' Wavefront Format
    Public Sub NewObject(ByVal Name)
        ' Starts a new object: picks its color entry, names it, copies the shared vector settings
        ' into it, then advances Count and makes sure a spare slot exists.
        If SrcFormat <> "plg" Then
            ExpectVectCount = 0
            ExpectPolyCount = 0
        End If
        ' While iSubCOl is nonzero, no color is chosen or added here, and the object keeps using
        ' the current color list and iCol.
        If iSubCOl = 0 Then
            ObjectColorSet()
        End If

        ' An empty name falls back to the input file's base name; in per-object mode a 1-based,
        ' 4-digit counter is appended, e.g. Count 4 with input "model.obj" gives "model_0005".
        If Name = "" Then
            Objects(Count).ObjName = Path.GetFileNameWithoutExtension(In3)
            If NewFilePerObj = 1 Then
                ' Right keeps only the last four digits, so from the ten-thousandth object on the
                ' counter wraps, e.g. 12345 becomes "2345".
                Objects(Count).ObjName += "_" & Right("000" & CStr(Count + 1), 4)
            End If
        Else
            Objects(Count).ObjName = Name
        End If
        Objects(Count).Vectors.Precision = Me.Precision
        Objects(Count).Vectors.OffX = Me.OffX
        Objects(Count).Vectors.OffY = Me.OffY
        Objects(Count).Vectors.OffZ = Me.OffZ
        Objects(Count).Vectors.PreserveCmts = Me.PreserveCmts
        Objects(Count).Vectors.Centerobject = Me.CenterObject
        Objects(Count).Vectors.AutoScale = Me.AutoScale
        Objects(Count).Colors.PreserveCmts = Me.PreserveCmts
        Objects(Count).Quads.PreserveCmts = Me.PreserveCmts
        ' After the increment, Count equals the number of filled objects, and the object just
        ' filled is Objects(Count - 1).
        Count += 1
        ' Example: after New, UBound is 0 and Count is 0; the first call fills slot 0, Count
        ' becomes 1, the array is resized to 0..1 and slot 1 is allocated.
        If Count > UBound(Objects) Then
            ReDim Preserve Objects(0 To Count)
            Objects(Count) = New ConvObject
        End If
        ' The color list is switched to the object just filled (per-object mode) or to the master
        ' list, so colors added by the caller after this call land in the right place.
        If Me.NewFilePerObj = 1 Then
            oColors = Me.Objects(Me.Count - 1).Colors
        Else
            oColors = Me.oMasterCols
        End If
    End Sub

    ''' <summary>
    ''' With NewColPerObj = 1, every call derives a new default color and adds it to the current
    ''' list; with 0, a single default entry is added only for the first object. iCol receives the
    ''' index returned by Add.
    ''' </summary>
    Public Sub ObjectColorSet()
        ' Before the first object, and for every object with per-object files, the color target
        ' has to be chosen here, because NewObject sets oColors only after this call returns.
        If Me.Count = 0 Or Me.NewFilePerObj = 1 Then
            If Me.NewFilePerObj = 1 Then
                Me.oColors = Me.Objects(Me.Count).Colors
            Else
                Me.oColors = Me.oMasterCols
            End If
        End If
        ' Create New Color Object Default color
        If Me.NewColPerObj = 1 Then
            ' The result is written back into DefColR/G/B, so each object's color derives from the
            ' previous object's, not from the configured starting color.
            Me.oCol = Me.oColors.ColorSubtract(Me.oColors.ColorInput(Me.DefColR, Me.DefColG, Me.DefColB), Me.oColors.ColorInput(1, 1, 1))
            Me.DefColR = Me.oCol.R
            Me.DefColG = Me.oCol.G
            Me.DefColB = Me.oCol.B
            Me.iCol = Me.oColors.Add(0, Me.DefColR, Me.DefColG, Me.DefColB, "")
        End If
        ' With shared colors, only the first object gets a default entry, and later objects reuse
        ' the iCol set here.
        If Me.Count = 0 And Me.NewColPerObj = 0 Then
            Me.iCol = Me.oColors.Add(0, Me.DefColR, Me.DefColG, Me.DefColB, "")
        End If
    End Sub

    ' Direct X Format
    Public Sub SetObjectTranslation(ByVal ID, ByVal Xoff, ByVal Yoff, ByVal Zoff)
        ' Values are only stored; FinalizeOutput applies them to the object's vectors before
        ' rotation. ID is used as an array index with no range check.
        objects(ID).TranslateX = Xoff
        objects(ID).TranslateY = Yoff
        objects(ID).TranslateZ = Zoff
    End Sub
    ''' <summary>
    ''' Negative angles are turned into positive degrees before storing, then rounded to whole
    ''' degrees; nothing is done to the point data until FinalizeOutput.
    ''' </summary>
    Public Sub SetObjectRotation(ByVal ID, ByVal Xrot, ByVal Yrot, ByVal Zrot)
        ' Only one turn is added, so -45.6 becomes 314 but -400 stays negative at -40; Math.Round
        ' with 0 digits rounds halves to even, so 90.5 becomes 90.
        If Xrot < 0 Then
            Xrot = Round(360 + Xrot, 0)
        Else
            Xrot = Round(Xrot, 0)
        End If
        If Yrot < 0 Then
            Yrot = Round(360 + Yrot, 0)
        Else
            Yrot = Round(Yrot, 0)
        End If
        If Zrot < 0 Then
            Zrot = Round(360 + Zrot, 0)
        Else
            Zrot = Round(Zrot, 0)
        End If

        objects(ID).RotateX = Xrot
        objects(ID).RotateY = Yrot
        objects(ID).RotateZ = Zrot
    End Sub
    ' All
    Public Sub FinalizeOutput()
        ' Processes every filled object in order, so it must run after the last NewObject. It
        ' either writes each object at once or gathers all sections into one combined file written
        ' after the loop. When Count is 0, nothing is written.
        Dim aRes(2) As String
        Dim iPointMin As Integer
        Dim i As Integer
        Dim iCurrLow As Integer
        Dim iPointOffSetLocal As Integer
        Dim iAddToPolyAdjust As Integer
        Dim oAddToPolyAdjust
        Dim sParData As String = ""
        Dim sOutData As String = ""
        Dim iParCount As Integer = 0
        Dim iPCnt As Integer = 0
        Dim sColorData As String = ""
        Dim sNewOutFileData As String
        Dim sFileContent As String
        Dim sVOBJName As String
        Dim sPTDelim As String
        Dim sColorDef As String
        Dim sVectDef As String
        Dim sQuadDef As String
        Dim sTempStr As String = ""

        ' Dumps the settings and all objects before anything is transformed.
        If ProgSettings.DebuggingEnabled = True Then
            Me.DebugDump(-1)
        End If

        If Me.Count > 0 Then
            ' Finds the lowest polygon point reference across all objects; its negation (e.g.
            ' lowest 1 gives -1) is the shared rebasing offset used when MultiObjReqAdjPolyVal is
            ' 0.
            For i = 0 To Me.Count - 1
                If i = 0 Then
                    iCurrLow = Me.Objects(i).Polygons.MinPoint
                Else
                    If Me.Objects(i).Polygons.MinPoint < iCurrLow Then
                        iCurrLow = Me.Objects(i).Polygons.MinPoint
                    End If
                End If
            Next
            ' Points do not start at 0 so set objects accordingly
            ' Get offset for lowest Point entry
            iPointOffSetLocal = 0 - iCurrLow
            ' Centering and auto-scaling in single-file mode use the bounds of all objects
            ' together, so every object is shifted and scaled by the same amounts and they keep
            ' their relative positions; in per-object mode these fields are not touched.
            If (Me.CenterObject = 1 Or Me.AutoScale = 1) And Me.NewFilePerObj = 0 Then
                For i = 0 To Me.Count - 1
                    If i = 0 Then
                        Me.MaxX = Me.Objects(i).Vectors.MaxX
                        Me.MinX = Me.Objects(i).Vectors.MinX
                        Me.MaxY = Me.Objects(i).Vectors.MaxY
                        Me.MinY = Me.Objects(i).Vectors.MinY
                        Me.MaxZ = Me.Objects(i).Vectors.MaxZ
                        Me.MinZ = Me.Objects(i).Vectors.MinZ
                    End If
                    ' Called for object 0 too, right after seeding, so the derived sizes and
                    ' center offsets are always recomputed.
                    Me.CheckMinMax(Me.Objects(i).Vectors.MaxX, Me.Objects(i).Vectors.MinX, _
                                   Me.Objects(i).Vectors.MaxY, Me.Objects(i).Vectors.MinY, _
                                   Me.Objects(i).Vectors.MaxZ, Me.Objects(i).Vectors.MinZ)
                Next
            End If
            ' Order per object matters: translate, rotate, center, scale, rebase polygon indexes,
            ' attach coordinates, build quads, then emit text. Centering works on already rotated
            ' points.
            For i = 0 To Me.Count - 1
                FrmProcessing.IEMessage("Object <b>" & i + 1 & ": " & Me.Objects(i).ObjName & "</b>", False, "1", False, 1)
                If Me.NewFilePerObj = 1 Then
                    Me.oColors = Me.Objects(i).Colors
                Else
                    Me.oColors = Me.oMasterCols
                End If
                ' An empty color list still gets one default entry, so the Colors count in a
                ' header is never zero.
                If Me.oColors.Count = 0 Then
                    Me.iCol = Me.oColors.Add(0, Me.DefColR, Me.DefColG, Me.DefColB, "")
                End If

                If Me.NewFilePerObj = 1 Then
                    ' Inserts the cleaned object name before the extension, e.g. Out3
                    ' "out\model.vobj" and object "Cube" give "out\model-Cube.vobj".
                    sVOBJName = Path.Combine(Path.GetDirectoryName(Me.Out3), Path.GetFileNameWithoutExtension(Me.Out3) & "-" & LocFnReplaceInvFNChars(Me.Objects(i).ObjName) & Path.GetExtension(Me.Out3))
                Else
                    sVOBJName = Me.Out3
                End If
                If Me.Objects(i).TranslateX <> 0 Or Me.Objects(i).TranslateY <> 0 Or Me.Objects(i).TranslateZ <> 0 Then
                    Me.Objects(i).Vectors.Translate(Me.Objects(i).TranslateX, Me.Objects(i).TranslateY, Me.Objects(i).TranslateZ)
                    FrmProcessing.IEMessage("Object Translation X: " & Me.Objects(i).TranslateX & _
                                            ", Y: " & Me.Objects(i).TranslateY & ", Z: " & Me.Objects(i).TranslateZ, False, "1", False, 1)
                End If
                If Me.Objects(i).RotateX <> 0 Or Me.Objects(i).RotateY <> 0 Or Me.Objects(i).RotateZ <> 0 Then
                    Me.Objects(i).Vectors.Rotate(Me.Objects(i).RotateX, Me.Objects(i).RotateY, Me.Objects(i).RotateZ)
                    FrmProcessing.IEMessage("Object Rotation X: " & Me.Objects(i).RotateX & _
                                            ", Y: " & Me.Objects(i).RotateY & ", Z: " & Me.Objects(i).RotateZ, False, "1", False, 1)
                End If

                ' In single-file mode the shared offset from the combined bounds overrides the
                ' object's own; in per-object mode CenterTheObject works with whatever offset the
                ' VectorList already holds.
                If Me.CenterObject = 1 Then
                    If Me.NewFilePerObj = 0 Then
                        Me.Objects(i).Vectors.CenterOffX = Me.CenterOffX
                        Me.Objects(i).Vectors.CenterOffY = Me.CenterOffY
                        Me.Objects(i).Vectors.CenterOffZ = Me.CenterOffZ
                    End If
                    Me.Objects(i).Vectors.CenterTheObject()
                End If
                ' As with centering, single-file mode pushes the combined smallest and largest
                ' extents into the object before AutoScaleObject runs.
                If Me.AutoScale = 1 Then
                    If Me.NewFilePerObj = 0 Then
                        Me.Objects(i).Vectors.MinSize = Me.MinSize
                        Me.Objects(i).Vectors.MaxSize = Me.MaxSize
                    End If

                    Me.Objects(i).Vectors.AutoScaleObject()
                End If
                ' A fixed ScaleFactor applies only when auto-scaling is off, so the two never
                ' combine.
                If Me.AutoScale = 0 And Me.ScaleFactor <> 1 Then
                    Me.Objects(i).Vectors.Scale(Me.ScaleFactor, Me.ScaleFactor, Me.ScaleFactor)
                    Console.WriteLine("Scale Object")
                    FrmProcessing.IEMessage("- Object Scale by Factor: " & CStr(Me.ScaleFactor), False, "1", False, 1)
                End If
                ' Chooses how much to add to this object's polygon point references, and
                ' AdjustOffset runs only when the amount is nonzero.
                iAddToPolyAdjust = 0
                If Me.NewFilePerObj = 1 Then
                    If Me.MultiObjReqAdjPolyVal = 1 Then
                        iAddToPolyAdjust = 0 - Me.Objects(i).Polygons.MinPoint
                        FrmProcessing.IEMessage("Adjust to Offset: 0", False, "1", False, 1)
                    Else
                        ' Subtracts the points already emitted, e.g. lowest reference 1 overall
                        ' and a first object of 8 points give -1 - 8 = -9 for the second object.
                        iAddToPolyAdjust = (iPointOffSetLocal + (Me.Pointoffset * -1))
                    End If
                Else
                    If Me.MultiObjReqAdjPolyVal = 1 Then
                        iPointMin = 0 - Me.Objects(i).Polygons.MinPoint
                        iAddToPolyAdjust = iPointMin
                    Else
                        iAddToPolyAdjust = iPointOffSetLocal
                    End If
                End If
                If iAddToPolyAdjust <> 0 Then
                    FrmProcessing.IEMessage("Point Adjustment for Object: " & iAddToPolyAdjust, False, "1", False, 1)
                    Me.Objects(i).Polygons.AdjustOffset(iAddToPolyAdjust)
                End If

                ' Coordinates are copied into the polygons only after the point references have
                ' been rebased, so the references must already index this object's vector list.
                If Me.Objects(i).Vectors.Count > 0 Then
                    Me.Objects(i).Polygons.AddCoordsFromVectorList(Me.Objects(i).Vectors)
                    Me.Objects(i).Polygons.AdjustPolyOrientation()
                End If

                ' The quad list replaces any quad list set on the object in NewObject, so the
                ' comment setting is applied again.
                Me.Objects(i).Quads = Me.Objects(i).Polygons.CreateQuadPolyList()
                Me.Objects(i).Quads.PreserveCmts = Me.PreserveCmts
                ' In one combined file each object's quads are shifted past the points of the
                ' objects before it, e.g. with 10 earlier points, a quad on point 0 refers to
                ' point 10.
                If Me.NewFilePerObj = 0 Then
                    If Me.MultiObjReqAdjPolyVal = 1 Then
                        If Me.Pointoffset <> 0 Then
                            oAddToPolyAdjust = oAddToPolyAdjust & "Point Adjustment for Object: " & Me.Pointoffset & vbCrLf
                            Me.Objects(i).Polygons.AdjustOffsetQuads(Me.Pointoffset, Me.Objects(i).Quads)
                        End If
                    End If
                End If
                ' Updated after the shift above, so the next object is offset by the points of all
                ' objects up to and including this one.
                Me.Pointoffset += Me.Objects(i).Vectors.Count

                ' Generate Colors
                sColorDef = Me.oColors.ColorDef()
                sVectDef = Me.Objects(i).Vectors.DataDef()
                sQuadDef = Me.Objects(i).Quads.PolyDef()

                ' Per-object header: counts come from this object's own color list, vector list
                ' and quad list.
                If Me.NewFilePerObj = 1 Then
                    sNewOutFileData = "FX=Vector" & vbCrLf
                    sNewOutFileData += "Name=" & Me.Objects(i).ObjName & vbCrLf & vbCrLf
                    sNewOutFileData += "Colors=" & CStr(Me.oColors.Count) & vbCrLf
                    sNewOutFileData += "Points=" & CStr(Me.Objects(i).Vectors.Count) & vbCrLf
                    sNewOutFileData += "Surfaces=" & CStr(Me.Objects(i).Quads.Count) & vbCrLf & vbCrLf
                    sFileContent = sNewOutFileData & sColorDef & vbCrLf & sVectDef & vbCrLf & sQuadDef
                    aRes = Interfaces.WriteFile(sVOBJName, sFileContent, False)

                    ' aRes(1) holds the written file name and aRes(2) a message; a message is
                    ' shown whenever aRes(0) is not "0".
                    If aRes(1) <> "" Then
                        sTempStr = Replace(sNewOutFileData, vbCrLf & vbCrLf, vbCrLf)
                        sTempStr = Replace(sTempStr, vbCrLf, "<br>&nbsp;&nbsp;&nbsp;")
                        sTempStr = "<font color=""#666666"">" & sTempStr & "</font>"
                        FrmProcessing.IEMessage("File Written: " & aRes(1) & "<br>" & sTempStr, False, "1", False, 1)
                    End If
                    If aRes(0) <> "0" Then
                        FrmProcessing.IEMessage(aRes(2), False, "1", False, 1)
                    End If
                Else

                    ' With comments preserved, each object's point and surface sections in the
                    ' combined file start with a "; name" line.
                    Select Case Me.PreserveCmts
                        Case 1
                            sPTDelim = "; " & Me.Objects(i).ObjName & vbCrLf
                        Case Else
                            sPTDelim = ""
                    End Select
                    sParData += sPTDelim & sVectDef
                    sOutData += sPTDelim & sQuadDef
                    iParCount += Me.Objects(i).Vectors.Count
                    iPCnt += Me.Objects(i).Quads.Count
                End If
                If ProgSettings.DebuggingEnabled Then
                    Me.DebugDump(-2)
                    Me.DebugDump(i)
                End If
                ' The geometry is released once emitted, so these members are Nothing afterwards;
                ' any later call that needs them, including a second FinalizeOutput, will not find
                ' them.
                Me.Objects(i).Polygons = Nothing
                Me.Objects(i).Quads = Nothing
                Me.Objects(i).Vectors = Nothing
            Next
            ' The combined file takes its name from Out3, its Name line from the input file, and
            ' its colors from the master list that oColors points to after the loop.
            If Me.NewFilePerObj = 0 Then
                sColorData = Me.oColors.ColorDef()
                sNewOutFileData = "FX=Vector" & vbCrLf
                sNewOutFileData += "Name=" & Path.GetFileNameWithoutExtension(Me.In3) & vbCrLf & vbCrLf
                sNewOutFileData += "Colors=" & CStr(Me.oColors.Count) & vbCrLf
                sNewOutFileData += "Points=" & CStr(iParCount) & vbCrLf
                sNewOutFileData += "Surfaces=" & CStr(iPCnt) & vbCrLf & vbCrLf
                sFileContent = sNewOutFileData & sColorData & vbCrLf & sParData & vbCrLf & sOutData
                aRes = Interfaces.WriteFile(sVOBJName, sFileContent, False)

                If aRes(1) <> "" Then
                    sTempStr = Replace(sNewOutFileData, vbCrLf & vbCrLf, vbCrLf)
                    sTempStr = Replace(sTempStr, vbCrLf, "<br>&nbsp;&nbsp;&nbsp;")
                    ' The single-file message hides the FX line, unlike the per-object message.
                    sTempStr = Replace(sTempStr, "FX=Vector<br>", "")
                    sTempStr = "<font color=""#666666"">" & sTempStr & "</font>"
                    FrmProcessing.IEMessage("File Written: " & aRes(1) & "<br>" & sTempStr, False, "1", False, 1)
                End If
                If aRes(0) <> "0" Then
                    FrmProcessing.IEMessage(aRes(2), False, "1", False, 1)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Widens the stored overall bounds with one object's bounds, e.g. stored MinX 0 and object
    ''' MinX -3 gives -3, then recomputes all derived sizes and offsets from the widened bounds.
    ''' </summary>
    Public Sub CheckMinMax(ByVal xX, ByVal xM, ByVal yX, ByVal yM, ByVal zX, ByVal zM)
        If xX > Me.MaxX Then Me.MaxX = xX
        If xM < Me.MinX Then Me.MinX = xM
        If yX > Me.MaxY Then Me.MaxY = yX
        If yM < Me.MinY Then Me.MinY = yM
        If zX > Me.MaxZ Then Me.MaxZ = zX
        If zM < Me.MinZ Then Me.MinZ = zM
        CalcGeneralProperties(Me.MinX, Me.MaxX, Me.MinY, Me.MaxY, Me.MinZ, Me.MaxZ)
    End Sub
    Public Sub CalcGeneralProperties(ByVal MinX, ByVal MaxX, _
    ByVal MinY, ByVal MaxY, _
    ByVal MinZ, ByVal MazZ)

        ' Example on X: MinX -2 and MaxX 6 give SizeX 8 and CenterOffX 8 / 2 - 6 = -2, which is
        ' minus the midpoint (-2 + 6) / 2; the formula reduces to -(MaxX + MinX) / 2 in general.
        Me.SizeX = MaxX - MinX
        Me.SizeY = MaxY - MinY
        Me.SizeZ = MaxZ - MinZ

        ' Center Points Around 0 Axis
        Me.CenterOffX = (Me.SizeX / 2) - MaxX
        Me.CenterOffY = (Me.SizeY / 2) - MaxY
        Me.CenterOffZ = ((Me.SizeZ / 2) - MaxZ)

        ' MinSize and MaxSize are the smallest and largest of the three extents, e.g. sizes 8, 3,
        ' 5 give 3 and 8.
        Me.MinSize = Me.SizeX
        If Me.SizeY < Me.MinSize Then Me.MinSize = Me.SizeY
        If Me.SizeZ < Me.MinSize Then Me.MinSize = Me.SizeZ

        Me.MaxSize = Me.SizeX
        If Me.SizeY > Me.MaxSize Then Me.MaxSize = Me.SizeY
        If Me.SizeZ > Me.MaxSize Then Me.MaxSize = Me.SizeZ
    End Sub

    ''' <summary>
    ''' Swaps characters that Windows rejects in file names for similar legal ones, e.g. "a:b/c?"
    ''' becomes "a-b-c!"; other characters pass through unchanged.
    ''' </summary>
    Public Function LocFnReplaceInvFNChars(ByVal sName As String) As String
        sName = Replace(sName, ">", ")")
        sName = Replace(sName, "<", "(")
        sName = Replace(sName, ":", "-")
        sName = Replace(sName, """", "'")
        sName = Replace(sName, "/", "-")
        sName = Replace(sName, "\", "-")
        sName = Replace(sName, "?", "!")
        sName = Replace(sName, "*", "+")
        Return sName
    End Function
    ' Debug Util
    Public DumpCount As Integer = 0
    ''' <summary>
    ''' Writes a new text file on every call, named with the current time and a call counter so that
    ''' dumps made within the same second stay distinct. iFilter -1 dumps the settings and all
    ''' objects, -2 the settings only, and 0 or more that one object only.
    ''' </summary>
    Public Sub DebugDump(ByVal iFilter As Integer)
        Try
            Dim idx As Integer
            Dim OutMessage

            DumpCount += 1
            ' Now().ToString can contain "/" and ":", which are replaced so that the text is
            ' usable as part of a file name.
            Dim DebugFile As String = Path.Combine(ProgSettings.DebugPath, "ConvertToVOBJ-Class-DebugDump-" & Replace(Replace(Now().ToString(), "/", "-"), ":", "_") & "~" & DumpCount & ".txt")
            Using sw As StreamWriter = New StreamWriter(DebugFile)
                ' Main Settings
                If iFilter < 0 Then
                    Try
                        sw.Write("Count=" & Count.ToString & " | ObjName=" & Me.ObjName & vbCrLf)
                        sw.Write("In3=" & In3 & " | Out3=" & Out3 & vbCrLf)
                        sw.Write("OffX=" & Me.OffX.ToString & " | OffY=" & OffY.ToString & " | OffZ=" & OffZ.ToString & vbCrLf)
                        sw.Write("DefColR=" & Me.DefColR.ToString & " | DefColG=" & Me.DefColG.ToString & " | DefColB=" & Me.DefColB.ToString & vbCrLf)
                        sw.Write("Alpha=" & Me.Alpha.ToString & " | Shadow=" & Me.Shadow.ToString & vbCrLf)
                        sw.Write("Precision=" & CStr(Me.Precision) & " | ScaleFactor=" & Me.ScaleFactor.ToString & vbCrLf)
                        sw.Write("NewFilePerObj=" & Me.NewFilePerObj.ToString & " | PreserveCmts=" & Me.PreserveCmts.ToString & " | NewColPerObj=" & Me.NewColPerObj.ToString & vbCrLf)
                        sw.Write("AutoScale=" & Me.AutoScale.ToString & " | CenterObject=" & Me.CenterObject.ToString & vbCrLf)
                        sw.Write("OutMessage=" & OutMessage & vbCrLf)
                        sw.Write("ExpectVectCount=" & Me.ExpectVectCount.ToString & " | ExpectPolyCount=" & Me.ExpectPolyCount.ToString & vbCrLf)
                        sw.Write("iExpectCount=" & Me.iExpectCount.ToString & " | sVal=" & Me.sVal & vbCrLf)
                    Catch ex As Exception
                        Console.WriteLine("Convert Debugdump - Object Main Data")
                    End Try
                End If
                ' A value of -2 matches neither test, so that call writes only the settings block.
                If iFilter >= 0 Or iFilter = -1 Then
                    sw.Write(vbCrLf)
                    sw.Write("Objects:" & vbCrLf)
                    sw.Write("#    |ObjName                           |TranslateX |TranslateY |TranslateZ |RotateX |RotateY |RotateZ " & vbCrLf)

                    If Count = 0 Then
                        sw.Write("no-data" & vbCrLf)
                    Else
                        ' Get data dump details to write.
                        Dim iStart As Integer
                        Dim iEnd As Integer
                        ' A nonnegative filter beyond Count - 1 is not checked here; the
                        ' per-section Try blocks turn the resulting errors into console lines.
                        If iFilter = -1 Then
                            iStart = 0
                            iEnd = Count - 1
                        Else
                            iStart = iFilter
                            iEnd = iFilter
                        End If

                        For idx = iStart To iEnd
                            ' Write Object Attributes
                            Try
                                ' Each section has its own Try, so a failing section (for example,
                                ' one whose list is already Nothing) costs only that section and
                                ' the rest of the dump is still written.
                                sw.Write(Right(Space(5) & idx.ToString, 5) & "|")
                                sw.Write(Left(Me.Objects(idx).ObjName & Space(32), 32) & "|")
                                sw.Write(Left(Me.Objects(idx).TranslateX.ToString & Space(11), 11) & "|")
                                sw.Write(Left(Me.Objects(idx).TranslateY.ToString & Space(11), 11) & "|")
                                sw.Write(Left(Me.Objects(idx).TranslateZ.ToString & Space(11), 11) & "|")
                                sw.Write(Left(Me.Objects(idx).RotateX.ToString & Space(8), 8) & "|")
                                sw.Write(Left(Me.Objects(idx).RotateY.ToString & Space(8), 8) & "|")
                                sw.Write(Left(Me.Objects(idx).RotateZ.ToString & Space(8), 8) & vbCrLf)
                            Catch ex As Exception
                                Console.WriteLine("Convert Debugdump - Object idxc " & idx)
                            End Try

                            Try
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write("   Colors (VOBJColors)" & vbCrLf)
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write(Me.Objects(idx).Colors.DebugDump(3) & vbCrLf)
                            Catch ex As Exception
                                Console.WriteLine("Convert Debugdump - Colors - Object idxc " & idx)
                            End Try

                            Try
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write("   Vectors (VectorList)" & vbCrLf)
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write(Me.Objects(idx).Vectors.DebugDump(3) & vbCrLf)
                            Catch ex As Exception
                                Console.WriteLine("Convert Debugdump - Vectors  - Object idxc " & idx)
                            End Try

                            Try
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write("   Quads (QuadPOlyList)" & vbCrLf)
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write(Me.Objects(idx).Quads.DebugDump(3) & vbCrLf)
                            Catch ex As Exception
                                Console.WriteLine("Convert Debugdump - Quad Polys - Object idxc " & idx)
                            End Try

                            Try
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                sw.Write("   Polygons (AnyPolygonList)" & vbCrLf)
                                sw.Write("   ------------------------------------------------------" & vbCrLf)
                                Me.Objects(idx).Polygons.DebugDump(3, sw)
                            Catch ex As Exception
                                Console.WriteLine("Convert Debugdump - AnyPolys - Object idxc " & idx)
                            End Try
                            sw.Write(vbCrLf)
                        Next
                    End If

                End If
            End Using
        Catch ex As Exception
            Console.WriteLine("Error During Debug Dump")
        End Try
    End Sub

End Class
End Namespace
