Option Compare Text

Imports System.Math

Namespace WindowsApplication1
Public Class ConvertToVOBJ

    Public In3 As String 'Source File
    Public Out3 As String 'Destination File
    Public OffX As Long = 0 'Offset X
    Public OffY As Long = 0 'Offset Y
    Public OffZ As Long = 0 'Offset Z
    Public DefColR As Integer = 200 'Default output data Color, Red
    Public DefColG As Integer = 200 'Default output data Color, Green
    Public DefColB As Integer = 200 'Default output data Color, Blue
    Public Alpha As Integer = 255 'Alpha value for newly allocated colors (not read from the work-object)
    Public Shadow As Integer = 10 'Shadow value for newly allocated colors (not read from the work-object)
    Public Precision As Integer = -1 'number of digits to round to in the conversion
    Public ScaleFactor As Long = 1 'ScaleFactor/Resize multiplier
    Public NewFilePerObj As Integer = 0 'Build a new V3 file per Object
    Public PreserveCmts As Integer = 1 'Preserve comments from Source file in output file
    Public NewColPerObj As Integer = 1 'Assigns new color to each object, based on color input
    Public AutoScale As Integer = 0 'scale object to maximum and minimum dimension specified
    Public CenterObject As Integer = 0 'force object to be centered at origin
    Public Count As Integer = 0 'Objects counter
    Public ObjName As String = "" 'Object Name
    Public MultiObjReqAdjPolyVal As Integer = 1 'Multi Objects Requires Point Number Adjustments to Polygon Co-ordinates
    Public Objects() As ConvObject 'Array of ConvObject class objects
    Public Pointoffset As Integer = 0 'Point Number offset for line adjustments (used if multiple objects are being read from same file)
    Public NumObjects As Integer = 0 'Number of objects within the current file
    Public ExpectVectCount As Integer = 0 'Expected number of vectors, used in *.plg format only (no default structure in obj format)
    Public ExpectPolyCount As Integer = 0 'Expected number of polygons, used in *.plg format only (no default structure in obj format)
    Public sInD As String = "" 'String containing converted data items
    '
    Public oMaterials As New WavefrontMAT 'Used to extract material names from Wavefront (MTL) material file
    '
    'Converting *.obj Wavefront 3D file Data to VOBJ 3D Object File Data
    '

    Public ObjEndDet As String = "key" 'Key or Count - method of determation of end of object
    Public sDataO As String = "" 'Data Line - Vector word (vector) (string)
    Public sPolyO As String = "" 'Data Line - Polygon word (string)
    Public iPYCnt As Integer = 0 'Counts the number of polygon data points
    Public iDPCnt As Integer = 0 'Counts the number of polygon data points converted to VOBJ lines
    Public iA As Integer = 250 'Alpha value
    Public iH As Integer = 10 'Shadow value
    Public sInpStr As String 'Input string
    Public sOutpstr As String 'Output string
    Public aData() As String 'Split data array
    Public sRec As String 'Record string
    Public iCnt As Integer 'Counter

    Public oMasterCols As New VOBJColors 'Objects Colors collection (when NewFilePerObject=0)
    Public oColors As New VOBJColors 'Object Colors collection
    Public iSubCOl As Integer = 0 'Color assignment
    Public iCol As Integer 'Index of the last added color
    '
    Public MaxX As Double = 0 'Vector Max X Value
    Public MinX As Double = 0 'Vector Min X Value
    Public MaxY As Double = 0 'Vector Max Y Value
    Public MinY As Double = 0 'Vector Min Y Value
    Public MaxZ As Double = 0 'Vector Max Z Value
    Public MinZ As Double = 0 'Vector Min Z Value
    Public SizeX As Double = 0 'Size of Max/Min X (MaxX-MinX)
    Public SizeY As Double = 0 'Size of Max/Min Y (MaxY-MinY)
    Public SizeZ As Double = 0 'Size of Max/Min Z (MaxZ-MinZ)
    Public MinSize As Double = 0 'Smallest dimension of size X, Y or Z
    Public MaxSize As Double = 0 'Largest dimension of size X, Y or Z
    Public CenterOffX As Double = 0 'Center Offset  Amount (X)
    Public CenterOffY As Double = 0 'Center Offset Amount (Y)
    Public CenterOffZ As Double = 0 'Center Offset Amount (Z)
    Public SrcFormat As String = "obj" 'Source Format (obj or plg)
    '
    Public bSkip As Boolean = False 'Notifies processing to skip processing of a line.
    Public iNewCol As Integer 'Return the index of the newly created color
    Public bIgnore As Boolean = False 'Notifies processing to ignore dealing with any existing color
    Public bObjDef As Boolean = False 'Notifies that currently in object definition
    Public bDataCoords As Boolean = False ' Notifies that current lines contain vertices data
    Public bPolyPoints As Boolean = False ' Notifies that current lines contain polygon point data
    Public bColorVal As Boolean = False 'Notifies that current lines contain color defining data
    Public bColorPoints As Boolean = False 'Notifies that current lines contain color defining data
    '
    Public oMath As VectorMath 'Contains Math Functions used to do rotation of axis, offset of points, dupclicate point creation and deletion.
    Public oVCol As WRLVertexColors 'Contains a list of colors from VRML files that are applied to vertices.
    Public oCL As ColorList 'Contains the default color definition replacement values (RGB Values for color name).
    Public xR As Double
    Public yR As Double
    Public zR As Double
    Public Ang As Double 'Angle in degrees. Used to rotate a vector point.
    Public aAr() As String 'Split string array
    Public aVal() As String 'Split string array of values
    Public a As Integer 'Simple counter
    Public X As Integer 'Simple counter
    Public sLine As String 'Line data (string)
    Public sLCLine As String 'Line data, lower case conversion (string)
    Public bFirst As Boolean = False 'Used to store the value of the first instance of Shading
    Public sComment As String = "" 'Used to store the Name of the object/material to be used in the VOBJ file
    Public sPoints As String = "" 'Used to store the points for the copy of polygons
    Public sMat As String = "" 'Used to store the Material value when used to load data
    Public sName As String = "" 'Used to store the material name
    'Arrays
    Public oCol As Structures.OColor ' Object Color* (used to store R, G and B values in a single entry)
    Public oMat As Structures.Material ' Material (used to store multiple color values associated with an object)

    'Processing of MTL File Messages
    Public iAlpha As Integer = 255 'Alpha value
    Public iShadow As Integer = 10 'Shadow value
    Public bIsPoly As Boolean = False
    Public iStart As Integer = 0
    Public iExpectCount As Integer = 0 'Contains the expected count of items
    Public sVal As String = "" 'Holds the value data
    Public bHadPoly As Boolean = False

    Public bCreatedObject As Boolean = False 'has a polygon list been created for the current object

    Public iObjCnt As Integer = 0 'Object counter when dealing with multiple objects in a single t3d file. (not currently used)
    Public iColCnt As Integer = 0 'Color counter when dealing with multiple objects in a single t3d file. (not currently used)
    Public iPntCnt As Integer = 0 'Point counter when dealing with multiple objects in a single t3d file. (not currently used)
    Public iFaceCnt As Integer = 0 'Face Counter when dealing with multiple objects in a single t3d file. (not currently used)

    Public iSubPoly As Integer = 0 'SP Information

    Public DumpCount As Integer = 0 'Debugging Purposes only - used to identify the number of dumps carried out
    '

    Public Sub Terminate()
        'Called when the class object is to be deleted. Used for cleanup.
        oMaterials = Nothing

        Objects = Nothing

    End Sub

    ''' <summary>
    ''' Objects always keeps one ready ConvObject at index Count. NewObject fills that slot and then
    ''' adds the next one. Loops run 0 to Count - 1, so the spare slot is never written out.
    ''' </summary>
    Public Sub New()
        ReDim Objects(0)

        Objects(0) = New ConvObject()

        Dim oAry As Object = New Object(0) {}
        oAry(0) = ""

    End Sub

    ''' <summary>
    ''' Must be called after NewFilePerObj and PreserveCmts are set and before the first NewObject,
    ''' because NewObject then points oColors at oMasterCols.
    ''' </summary>
    Public Sub Init()
        If NewFilePerObj = 0 Then
            oMasterCols = New VOBJColors()

            'Setup Colors Copy
            oMasterCols.PreserveCmts = PreserveCmts
        End If
    End Sub

    ''' <summary>
    ''' Copies the current settings into the object at index Count. Settings must be in place before
    ''' this call, because changing them later does not reach objects already created.
    ''' </summary>
    Public Sub NewObject(ByVal Name As Object)
        'Method to add a new object to the list of Objects
        '

        If SrcFormat <> "plg" Then
            ExpectVectCount = 0 'Default Values
            ExpectPolyCount = 0 'Default Values
        End If


        'Increment Color Subtof
        If iSubCOl = 0 Then
            ObjectColorSet()
        End If


        If Name = "" Then

            Objects(Count).ObjName = IO.Path.GetFileNameWithoutExtension(In3)

            If NewFilePerObj = 1 Then
                ' The + is evaluated before &, so the suffix is the 1-based object number padded
                ' to four digits. Count 0 gives "_0001" and Count 11 gives "_0012". Only the last
                ' four digits are kept, so 10000 gives "_0000".
                Objects(Count).ObjName &= "_" & Right("000" & Count + 1, 4)
            End If

        Else
            Objects(Count).ObjName = Name
        End If

        Objects(Count).Vectors.Precision = Precision
        Objects(Count).Vectors.SF = ScaleFactor

        Objects(Count).Vectors.OffX = OffX
        Objects(Count).Vectors.OffY = OffY
        Objects(Count).Vectors.OffZ = OffZ

        Objects(Count).Vectors.PreserveCmts = PreserveCmts
        Objects(Count).Vectors.Centerobject = CenterObject
        Objects(Count).Vectors.AutoScale = AutoScale
        Objects(Count).Colors.PreserveCmts = PreserveCmts
        Objects(Count).Quads.PreserveCmts = PreserveCmts

        ' Grows the array by one and creates the next spare slot, keeping UBound(Objects) >=
        ' Count.
        Count += 1

        If Count > UBound(Objects) Then
            ReDim Preserve Objects(Count)
            Objects(Count) = New ConvObject()
        End If

        ' With one file per object, each object uses its own colour collection. Otherwise every
        ' object adds to the shared master collection.
        If NewFilePerObj = 1 Then
            oColors = Objects(Count - 1).Colors
        Else
            oColors = oMasterCols
        End If

    End Sub

    Public Sub ObjectColorSet()

        If Count = 0 Or NewFilePerObj = 1 Then
            'First Instance, or a new file per object - Describes and sets the color collection for the object.
            If NewFilePerObj = 1 Then
                oColors = Objects(Count).Colors
            Else
                oColors = oMasterCols
            End If

        End If

        'oColors = Colors collection
        If NewColPerObj = 1 Then
            ' Each object takes the default colour less 1, 1, 1, and the defaults are overwritten.
            ' Colours therefore step down by one per object: 200 gives 199 for the first object
            ' and 198 for the next.
            oCol = oColors.ColorSubtract(oColors.ColorInput(DefColR, DefColG, DefColB), oColors.ColorInput(1, 1, 1))
            'Color value adjusted (assumed that color value + 1 already exists in object definition)
            DefColR = oCol.R
            DefColG = oCol.G
            DefColB = oCol.B

            iCol = oColors.Add(0, DefColR, DefColG, DefColB, "")

        End If

        ' Without a colour per object, only the first object adds a colour, and every object
        ' shares it.
        If Count = 0 And NewColPerObj = 0 Then
            iCol = oColors.Add(0, DefColR, DefColG, DefColB, "")
        End If

    End Sub

    ''' <summary>
    ''' Only stores the values. They are applied in FinalizeOutput, so this must be called before
    ''' it, with ID below Count.
    ''' </summary>
    Public Sub SetObjectTranslation(ByVal ID, ByVal Xoff, ByVal Yoff, ByVal Zoff)
        Objects(ID).TranslateX = Xoff
        Objects(ID).TranslateY = Yoff
        Objects(ID).TranslateZ = Zoff
    End Sub

    ''' <summary>
    ''' Rotations are rounded to whole degrees, and negatives get 360 added first. For example, -90
    ''' gives 270 and -45.6 gives 314. Values below -360 stay negative (-400 gives -40), and values
    ''' of 360 or more are not reduced. Math.Round rounds halves to even, so 2.5 gives 2.
    ''' </summary>
    Public Sub SetObjectRotation(ByVal ID, ByVal Xrot, ByVal Yrot, ByVal Zrot)
        'Ensure Rotation is positive degree value (overwise first add 360 degrees (full circle) and round
        If Xrot < 0 Then
            Xrot = Math.Round(360 + Xrot, 0)
        Else
            Xrot = Math.Round(Xrot, 0)
        End If

        If Yrot < 0 Then
            Yrot = Math.Round(360 + Yrot, 0)
        Else
            Yrot = Math.Round(Yrot, 0)
        End If

        If Zrot < 0 Then
            Zrot = Math.Round(360 + Zrot, 0)
        Else
            Zrot = Math.Round(Zrot, 0)
        End If


        Objects(ID).RotateX = Xrot
        Objects(ID).RotateY = Yrot
        Objects(ID).RotateZ = Zrot
    End Sub


    ''' <summary>
    ''' Writes every object, either to its own file or to one combined file. Each object's lists are
    ''' released as it is written, so this cannot be run twice on the same objects. With Count 0
    ''' nothing is written.
    ''' </summary>
    Public Sub FinalizeOutput()
        'Write Final Output to Final File

        Dim T2 As String 'VOBJ Work String (header)
        Dim sColorRes As String 'VOBJ Colors (combined file)
        Dim sObjColorRes As String 'VOBJ Colors (current object)
        Dim sDataRes As String 'VOBJ Points (current object)
        Dim sPolyRes As String 'VOBJ Surfaces (current object)
        Dim sOutData As String 'Complete file content
        Dim RetVal(2) As String 'WriteFile
        Dim TMax As Integer 'Stores Total Max
        Dim TPoints As Integer 'Stores the Total number of Points
        Dim OPoints As Integer 'Object Point Offset
        Dim m As Integer
        Dim o As Object
        Dim MinPt As Integer
        Dim VList As Object
        Dim sTmpOut As String
        Dim sOutpstr As String = ""

        Dim MasterPolyStr As String, MasterDataPStr As String, PStr As String

        Dim AAdj As Integer 'Seperate Adjustment
        Dim TAdj As Integer
        Dim OAdj As Integer

        TMax = 0
        TPoints = 0

        OPoints = 0

        sColorRes = ""
        MasterDataPStr = ""
        MasterPolyStr = ""

        'Begin - Debug Dump - Full
        If ProgSettings.DebuggingEnabled Then DebugDump(-1)
        'End - Debug Dump - Full

        If Count > 0 Then

            'Search Minimum Point Counter
            For m = 0 To Count - 1
                If m = 0 Then
                    MinPt = Objects(m).Polygons.MinPoint
                ElseIf (Objects(m).Polygons.MinPoint < MinPt) Then
                    MinPt = Objects(m).Polygons.MinPoint
                End If
            Next
            TAdj = -MinPt

            'AutoScale/Centering Adjustments/Handling
            'Translation
            If (CenterObject = 1 Or AutoScale = 1) And NewFilePerObj = 0 Then
                'Minimum and Maximum Values are calculated AFTER RESIZE, CENTER OV OBJ and TRANSLATION OF OBJ, so they can't be led here/used for calculations.
                For m = 0 To Count - 1
                    If m = 0 Then
                        MaxX = Objects(m).Vectors.MaxX
                        MinX = Objects(m).Vectors.MinX
                        MaxY = Objects(m).Vectors.MaxY
                        MinY = Objects(m).Vectors.MinY
                        MaxZ = Objects(m).Vectors.MaxZ
                        MinZ = Objects(m).Vectors.MinZ
                    End If
                    CheckMinMax(Objects(m).Vectors.MaxX, Objects(m).Vectors.MinX, Objects(m).Vectors.MaxY, Objects(m).Vectors.MinY, Objects(m).Vectors.MaxZ, Objects(m).Vectors.MinZ)
                Next
            End If

            For o = 0 To Count - 1

                'Load original object data
                frmProcessing.IEMessage("Object <b>" & o + 1 & ": " & Objects(o).ObjName & "</b>", False, "1", False, 1)

                'Change color set
                If NewFilePerObj = 1 Then
                    oColors = Objects(o).Colors
                Else
                    oColors = oMasterCols
                End If

                ' Guarantees at least one colour, so the Colors header is never 0.
                If oColors.Count = 0 Then
                    iCol = oColors.Add(0, DefColR, DefColG, DefColB, "")
                End If

                If NewFilePerObj = 1 Then
                    ' A per-object file name adds the object name to Out3's name. For example,
                    ' out.vobj with object a/b gives out-a-b.vobj.
                    sTmpOut = IO.Path.Combine(IO.Path.GetDirectoryName(Out3), IO.Path.GetFileNameWithoutExtension(Out3) & "-" & LocFnReplaceInvFNChars(Objects(o).ObjName) & IO.Path.GetExtension(Out3))
                Else
                    sTmpOut = Out3
                End If


                'Add Transformations (Translations and Rotations) if required.
                If Objects(o).TranslateX <> 0 Or Objects(o).TranslateY <> 0 Or Objects(o).TranslateZ <> 0 Then
                    Objects(o).Vectors.Translate(Objects(o).TranslateX, Objects(o).TranslateY, Objects(o).TranslateZ)
                    frmProcessing.IEMessage("Object Translation X: " & Objects(o).TranslateX & ", Y: " & Objects(o).TranslateY & ", Z: " & Objects(o).TranslateZ, False, "1", False, 1)
                End If

                If Objects(o).RotateX <> 0 Or Objects(o).RotateY <> 0 Or Objects(o).RotateZ <> 0 Then
                    Objects(o).Vectors.Rotate(Objects(o).RotateX, Objects(o).RotateY, Objects(o).RotateZ)
                    frmProcessing.IEMessage("Object Rotation X: " & Objects(o).RotateX & ", Y: " & Objects(o).RotateY & ", Z: " & Objects(o).RotateZ, False, "1", False, 1)
                End If

                'Offset amount
                If CenterObject = 1 Then
                    'Creates Offset with the values to place the center at origin 0, 0, 0, this can be manipulated to some extent later.
                    If NewFilePerObj = 0 Then
                        Objects(o).Vectors.CenterOffX = CenterOffX
                        Objects(o).Vectors.CenterOffY = CenterOffY
                        Objects(o).Vectors.CenterOffZ = CenterOffZ
                    End If

                    Objects(o).Vectors.CenterTheObject()
                End If

                If AutoScale = 1 Then
                    'Passes the overall minimum and maximum size when all objects share one file.
                    If NewFilePerObj = 0 Then


                        Objects(o).Vectors.MinSize = MinSize
                        Objects(o).Vectors.MaxSize = MaxSize

                    End If

                    Objects(o).Vectors.AutoScaleObject()

                End If

                OAdj = 0

                ' Point numbers are rebased here so the polygon list starts at zero. With one file
                ' per object and MultiObjReqAdjPolyVal = 1, each object is shifted by minus its
                ' own lowest point number. Otherwise the shift is TAdj less the running
                ' Pointoffset.
                If NewFilePerObj = 1 Then
                    'Handle Adjustment of data within object itself
                    'Invalidate Point Number in Object Polygon List
                    If MultiObjReqAdjPolyVal = 1 Then
                        OAdj = (0 - Objects(o).Polygons.MinPoint)
                        frmProcessing.IEMessage("Adjust to Offset: " & "0", False, "1", False, 1)
                    Else
                        OAdj = (TAdj + (Pointoffset * -1))
                    End If
                Else
                    ' For the combined file with MultiObjReqAdjPolyVal = 1, each object is first
                    ' rebased to start at 0. The quads are then shifted by Pointoffset further
                    ' down, so numbering carries on from the earlier objects. For example, if the
                    ' first object has 8 vectors, the second object's points 9 to 16 become 0 to 7
                    ' and then 8 to 15.
                    If MultiObjReqAdjPolyVal = 1 Then
                        AAdj = (0 - Objects(o).Polygons.MinPoint)
                        OAdj = AAdj
                    Else
                        OAdj = TAdj
                    End If
                End If

                If OAdj <> 0 Then
                    frmProcessing.IEMessage("Point Adjustment for Object: " & OAdj, False, "1", False, 1)
                    Objects(o).Polygons.AdjustOffset(OAdj)
                End If

                If Objects(o).Vectors.Count > 0 Then
                    Objects(o).Polygons.AddCoordsFromVectorList(Objects(o).Vectors)
                    Objects(o).Polygons.AdjustPolyOrientation()
                End If

                'Create Quad (Data - String) List
                Objects(o).Quads = Objects(o).Polygons.CreateQuadPolyList()
                ' Shifts quads by the points of earlier objects so they index into the combined
                ' point list.
                If NewFilePerObj = 0 And MultiObjReqAdjPolyVal = 1 And Not Pointoffset = 0 Then
                    'Object Count within the same file
                    VList = VList & "Point Adjustment for Object: " & Pointoffset & vbCrLf

                    Objects(o).Polygons.AdjustOffsetQuads(Pointoffset, Objects(o).Quads)
                End If
                ' Pointoffset is added to only after this object's quads have been shifted, so
                ' each object is shifted by the vector total of the objects before it. The first
                ' object sees 0 and is skipped by the test above. The field is not reset in this
                ' method, so the total carries over between calls.
                Pointoffset += Objects(o).Vectors.Count ' Add Point numbers here, regardless of different property setting

                'Both 3ds, and any other read-files store colors in the color array before any points
                'are added to the same array. In the case of 3ds, based on testing, the color array
                'is pre-populated with all required colors prior to any points being added.
                'In Wavefront (obj) files, Colors and Points are defined in a similar manner - with new
                'colors being created as required throughout the file.

                'Exports Colors and Points first, then Polygons now that the appropriate caches/data have been stored in the relevant variables.
                sObjColorRes = oColors.ColorDef()
                sDataRes = Objects(o).Vectors.DataDef()

                'Generates the Polygon Data Commands
                sPolyRes = Objects(o).Quads.PolyDef()

                'Create new File
                If NewFilePerObj = 1 Then

                    'Add Creation Statement to TV20 File
                    T2 = "FX=Vector" & vbCrLf

                    'Add Name of TV20 Object
                    T2 &= "Name=" & Objects(o).ObjName & vbCrLf & vbCrLf

                    'Add Color Count
                    T2 &= "Colors=" & oColors.Count & vbCrLf
                    'Vector Counter
                    T2 &= "Points=" & Objects(o).Vectors.Count & vbCrLf
                    T2 &= "Surfaces=" & Objects(o).Quads.Count & vbCrLf & vbCrLf

                    ' File layout is header, colours, points, then surfaces, each block separated
                    ' by a blank line.
                    sOutData = T2 & sObjColorRes & vbCrLf & sDataRes & vbCrLf & sPolyRes
                    RetVal = WriteFile(sTmpOut, sOutData, False)

                    ' RetVal(1) holds the written path and RetVal(2) a message. A RetVal(0) other
                    ' than "0" causes that message to be shown.
                    If RetVal(1) <> "" Then
                        sOutpstr = Replace(T2, vbCrLf & vbCrLf, vbCrLf)
                        sOutpstr = Replace(sOutpstr, vbCrLf, "<br>&nbsp;&nbsp;&nbsp;")
                        sOutpstr = "<font color=""#666666"">" & sOutpstr & "</font>"
                        frmProcessing.IEMessage("File Written: " & RetVal(1) & "<br>" & sOutpstr, False, "1", False, 1)
                    End If

                    If RetVal(0) <> "0" Then
                        frmProcessing.IEMessage(RetVal(2), False, "1", False, 1)
                    End If

                Else
                    'Start using "Comments" from *.obj file to replace "Object"

                    If PreserveCmts = 1 Then 'preserve comments
                        ' Each object's block is marked with a "; " comment line carrying its
                        ' name.
                        PStr = "; " & Objects(o).ObjName & vbCrLf 'Adds a comment line
                    Else
                        PStr = ""
                    End If

                    MasterDataPStr &= PStr & sDataRes
                    MasterPolyStr &= PStr & sPolyRes

                    ' The combined header counts are totals across all objects.
                    TPoints += Objects(o).Vectors.Count
                    TMax += Objects(o).Quads.Count
                End If

                Objects(o).Polygons = Nothing
                Objects(o).Quads = Nothing
                Objects(o).Vectors = Nothing
            Next

            'Begin - Debug Dump - Full
            If ProgSettings.DebuggingEnabled Then
                DebugDump(-2)
                DebugDump(o)
            End If
            'End - Debug Dump - Full

            'Final Write Output, if NewFilePerObject = True = no file should be written at this point.
            If NewFilePerObj = 0 Then

                'Add Creation Statement to TV20 File
                sColorRes = oColors.ColorDef()
                T2 = "FX=Vector" & vbCrLf


                'Add Name of TV20 Object
                T2 &= "Name=" & System.IO.Path.GetFileNameWithoutExtension(In3) & vbCrLf & vbCrLf

                'Add Color Count
                T2 &= "Colors=" & oColors.Count & vbCrLf
                'Vector Counter
                T2 &= "Points=" & TPoints & vbCrLf
                T2 &= "Surfaces=" & TMax & vbCrLf & vbCrLf

                sOutData = T2 & sColorRes & vbCrLf & MasterDataPStr & vbCrLf & MasterPolyStr
                RetVal = WriteFile(sTmpOut, sOutData, False)

                If RetVal(1) <> "" Then
                    sOutpstr = Replace(T2, vbCrLf & vbCrLf, vbCrLf)
                    sOutpstr = Replace(sOutpstr, vbCrLf, "<br>&nbsp;&nbsp;&nbsp;")
                    ' The FX line is dropped from the summary shown on screen.
                    sOutpstr = Replace(sOutpstr, "FX=Vector<br>", "")
                    sOutpstr = "<font color=""#666666"">" & sOutpstr & "</font>"

                    frmProcessing.IEMessage("File Written: " & RetVal(1) & "<br>" & sOutpstr, False, "1", False, 1)
                End If

                If RetVal(0) <> "0" Then
                    frmProcessing.IEMessage(RetVal(2), False, "1", False, 1)
                End If

            End If

        End If

        'Begin - Debug Dump - Full
        If ProgSettings.DebuggingEnabled Then DebugDump(-2)
        'End - Debug Dump - Full

    End Sub

    ''' <summary>
    ''' Only widens the stored bounds and never narrows them, so the fields must be seeded before
    ''' the first call. Sizes and centre offsets are recomputed on every call.
    ''' </summary>
    Public Sub CheckMinMax(ByVal xX, ByVal xM, ByVal yX, ByVal yM, ByVal zX, ByVal zM)

        If xX > MaxX Then MaxX = xX

        If xM < MinX Then MinX = xM

        If yX > MaxY Then MaxY = yX

        If yM < MinY Then MinY = yM
        If zX > MaxZ Then MaxZ = zX

        If zM < MinZ Then MinZ = zM
        CalcGeneralProperties(MinX, MaxX, MinY, MaxY, MinZ, MaxZ)
    End Sub

    ''' <summary>
    ''' Works out extents and the shift that centres the range. For example, MinX -2 and MaxX 6 give
    ''' SizeX 8 and CenterOffX 8/2 - 6 = -2, which moves the range to -4 to 4. MinSize and MaxSize
    ''' are the smallest and largest extents: sizes 8, 4, 2 give 2 and 8.
    ''' </summary>
    Public Sub CalcGeneralProperties(ByVal MinX, ByVal MaxX, ByVal MinY, ByVal MaxY, ByVal MinZ, ByVal MazZ)

        SizeX = MaxX - MinX
        SizeY = MaxY - MinY
        SizeZ = MaxZ - MinZ

        CenterOffX = SizeX / 2 - MaxX
        CenterOffY = SizeY / 2 - MaxY
        CenterOffZ = SizeZ / 2 - MaxZ

        'MinSize Calculation
        MinSize = SizeX
        If SizeY < MinSize Then MinSize = SizeY
        If SizeZ < MinSize Then MinSize = SizeZ

        'MaxSize Calculation
        MaxSize = SizeX
        If SizeY > MaxSize Then MaxSize = SizeY
        If SizeZ > MaxSize Then MaxSize = SizeZ

    End Sub

    ''' <summary>
    ''' Maps characters not allowed in Windows file names to similar ones. For example, "a:b"
    ''' becomes "a-b" and "x*y" becomes "x+y".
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
        LocFnReplaceInvFNChars = sName
    End Function

    ''' <summary>
    ''' iFilter -1 dumps settings and all objects, and -2 dumps settings only. Zero or above dumps
    ''' only that object, which must be below Count.
    ''' </summary>
    Public Sub DebugDump(ByVal iFilter As Integer)
        DumpCount += 1

        Dim sPathToFile As String = ProgSettings.DebugPath

        Dim bDebug, DebugCount, ErrCount
        Dim tX, tS, tE As Integer
        Dim oDebug, OutMessage
        Dim sFileName As String
        Dim oAry, WRLTransformations
        Dim oDSW As IO.StreamWriter

        ' DumpCount is part of the name, so two dumps within the same second do not overwrite each
        ' other.
        sFileName = IO.Path.Combine(sPathToFile, "ConvertToVOBJ-Class-DebugDump-" & Replace(Replace(Now, "/", "-"), ":", "_") & "~" & DumpCount & ".txt")

        oDSW = New IO.StreamWriter(sFileName)

        Using oDSW

            oDSW.Write(oAry)

            'Dump any other relevent data
            If iFilter < 0 Then
                oDSW.Write("Count=" & Count & " | ObjName=" & ObjName & vbCrLf)
                oDSW.Write("In3=" & In3 & " | Out3=" & Out3 & vbCrLf)
                oDSW.Write("OffX=" & OffX & " | OffY=" & OffY & " | OffZ=" & OffZ & vbCrLf)
                oDSW.Write("DefColR=" & DefColR & " | DefColG=" & DefColG & " | DefColB=" & DefColB & vbCrLf)
                oDSW.Write("Alpha=" & Alpha & " | Shadow=" & Shadow & vbCrLf)
                oDSW.Write("Precision=" & Precision & " | ScaleFactor=" & ScaleFactor & vbCrLf)
                oDSW.Write("NewFilePerObj=" & NewFilePerObj & " | PreserveCmts=" & PreserveCmts & " | NewColPerObj=" & NewColPerObj & vbCrLf)

                oDSW.Write("AutoScale=" & AutoScale & " | CenterObject=" & CenterObject & vbCrLf)

                oDSW.Write("OutMessage=" & OutMessage & vbCrLf)
                oDSW.Write("ErrCount=" & ErrCount & " | DebugCount=" & DebugCount & vbCrLf)
                oDSW.Write("bDebug=" & bDebug & " | bSkip=" & bSkip & vbCrLf)
                oDSW.Write("WRLTransformations=" & WRLTransformations & vbCrLf)
                oDSW.Write("ExpectVectCount=" & ExpectVectCount & " | ExpectPolyCount=" & ExpectPolyCount & vbCrLf)
                oDSW.Write("iExpectCount=" & iExpectCount & " | sVal=" & sVal & vbCrLf)
            End If

            If iFilter >= 0 Or iFilter = -1 Then
                'Begin: Dump all Empty Objects Data
                oDSW.Write(vbCrLf)
                oDSW.Write("Objects:" & vbCrLf)
                oDSW.Write("#    |ObjName                           |TranslateX |TranslateY |TranslateZ |RotateX |RotateY |RotateZ " & vbCrLf)
                If Count = 0 Then
                    oDSW.Write("no-data" & vbCrLf)
                Else
                    If iFilter = -1 Then
                        tS = 0
                        tE = Count - 1
                    Else
                        tS = iFilter
                        tE = iFilter
                    End If
                    For tX = tS To tE
                        ' Right-aligns the index in 5 characters. Names are padded or cut to 32
                        ' characters so the columns line up with the header.
                        oDSW.Write(Right(Space(5) & tX, 5) & "|")
                        oDSW.Write(Left(Objects(tX).ObjName & Space(32), 32) & "|")
                        oDSW.Write(Left(Objects(tX).TranslateX & Space(11), 11) & "|")
                        oDSW.Write(Left(Objects(tX).TranslateY & Space(11), 11) & "|")
                        oDSW.Write(Left(Objects(tX).TranslateZ & Space(11), 11) & "|")
                        oDSW.Write(Left(Objects(tX).RotateX & Space(8), 8) & "|")
                        oDSW.Write(Left(Objects(tX).RotateY & Space(8), 8) & "|")
                        oDSW.Write(Left(Objects(tX).RotateZ & Space(8), 8) & vbCrLf)

                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDSW.Write("   Colors (VOBJColors)" & vbCrLf)
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDebug = Objects(tX).Colors
                        oDSW.Write(oDebug.DebugDump(3))
                        oDebug = Nothing
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDSW.Write("   Vectors (VectorList)" & vbCrLf)
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDebug = Objects(tX).Vectors
                        oDSW.Write(oDebug.DebugDump(3))
                        oDebug = Nothing
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDSW.Write("   Quads (QuadPOlyList)" & vbCrLf)
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDebug = Objects(tX).Quads
                        oDSW.Write(oDebug.DebugDump(3))
                        oDebug = Nothing
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDSW.Write("   Polygons (AnyPolygonList)" & vbCrLf)
                        oDSW.Write("   ------------------------------------------------------" & vbCrLf)
                        oDebug = Objects(tX).Polygons
                        oDebug.DebugDump(3, oDSW)
                        oDebug = Nothing
                        oDSW.Write(vbCrLf)
                    Next
                End If
                'End: Dump all Empty Objects Data

            End If

        End Using

    End Sub

End Class
End Namespace
