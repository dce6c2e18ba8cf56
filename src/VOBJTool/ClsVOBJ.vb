Option Compare Text

Namespace VOBJTool
''' <summary>
''' In-memory model of a .VOBJ vector object (FX=Vector) or of an OSDM 3D-ball .OBJ object
''' (FX=3DBall), with its reader, writer, transform and clean-up rules. Points are 0-based and
''' polygons and anims refer to them by index; colour IDs are 1-based and polygons refer to them
''' by ID. Removing marks an entry with StatusFlag 0 and keeps every index as it was; only the
''' Compact calls drop marked entries and remap the references to them.
''' </summary>
Public Class ClsVOBJ

    Public FX As String = "Vector" 'Vector, or 3DBall for ball objects; 3DVector reads as Vector
    Public OrgFX As String = "" 'FX text exactly as read
    Public Name As String = ""
    'counts as declared in the header lines, kept apart from the real counts
    Public Colors As String = ""
    Public Points As String = ""
    Public Surfaces As String = ""
    Public AnimPoints As String = ""
    Public Comments As Structures.VOBJComments
    Public OutMessage As String = ""

    Public DupeCount As Integer 'Data Points with the X,Y,Z of an earlier one (PolyCalc)
    Public PolyWithDupePoints As Integer 'Polygons repeating a Data Point (PolyCalc)

    'General Coordinate Properties, set by PolyCalc
    Public MaxX As Double
    Public MinX As Double
    Public MaxY As Double
    Public MinY As Double
    Public MaxZ As Double
    Public MinZ As Double
    Public SizeX As Double
    Public SizeY As Double
    Public SizeZ As Double
    Public CenterOffX As Double
    Public CenterOffY As Double
    Public CenterOffZ As Double
    Public MaxSize As Double

    Private oPoints As New VectorList
    Private oPolys As New QuadPolyList
    Private aColors(0) As Structures.OColor
    Private iColorCount As Integer = 0
    Private aAnims(0) As Structures.Anim
    Private iAnimCount As Integer = 0
    Private VM As New VectorMath

    ''' <summary>
    ''' -1 = no rounding, else the number of decimals X, Y and Z are rounded to at the end of
    ''' TransformObject; the points stay unrounded while they are read and transformed.
    ''' </summary>
    Public Precision As Integer = -1

#Region "Counts and Accessors"
    Public ReadOnly Property PointCount() As Integer
        Get
            Return oPoints.Count
        End Get
    End Property

    Public ReadOnly Property PolyCount() As Integer
        Get
            Return oPolys.Count
        End Get
    End Property

    Public ReadOnly Property ColorCount() As Integer
        Get
            Return iColorCount
        End Get
    End Property

    Public ReadOnly Property AnimCount() As Integer
        Get
            Return iAnimCount
        End Get
    End Property

    Public ReadOnly Property AnimXCount() As Integer
        Get
            Return CountAnimAxis("X")
        End Get
    End Property

    Public ReadOnly Property AnimYCount() As Integer
        Get
            Return CountAnimAxis("Y")
        End Get
    End Property

    Public ReadOnly Property AnimZCount() As Integer
        Get
            Return CountAnimAxis("Z")
        End Get
    End Property

    ''' <summary>
    ''' Returns the Structures.Vertex boxed: callers read it late-bound and unbox it into a Vertex.
    ''' </summary>
    Public Function PointIndex(ByVal i As Integer) As Object
        Return oPoints.Vectors(i)
    End Function

    Public Function PolygonIndex(ByVal i As Integer) As Structures.Polygon
        Return oPolys.Polygons(i)
    End Function

    ''' <summary>
    ''' i is the position in the list, not the colour ID.
    ''' </summary>
    Public Function ColorIndex(ByVal i As Integer) As Structures.OColor
        Return aColors(i)
    End Function

    ''' <summary>
    ''' An ID that is not defined gives black, an empty OColor.
    ''' </summary>
    Public Function ColorByID(ByVal ID As Integer) As Structures.OColor
        Dim i As Integer
        For i = 0 To iColorCount - 1
            If aColors(i).ID = ID And aColors(i).StatusFlag <> 0 Then Return aColors(i)
        Next
        Return New Structures.OColor
    End Function

    Public Function AnimIndex(ByVal i As Integer) As Structures.Anim
        Return aAnims(i)
    End Function

    ''' <summary>
    ''' Returns the ID of the colour with exactly these RGB values, or -1.
    ''' </summary>
    Public Function FindColor(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer) As Integer
        Dim i As Integer
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 And aColors(i).R = R And aColors(i).G = G And aColors(i).B = B Then Return aColors(i).ID
        Next
        Return -1
    End Function

    Private Function CountAnimAxis(ByVal Axis As String) As Integer
        Dim i, iCnt As Integer
        For i = 0 To iAnimCount - 1
            If aAnims(i).StatusFlag <> 0 Then
                Select Case Axis
                    Case "X" : If aAnims(i).XStatusFlag = 1 Then iCnt += 1
                    Case "Y" : If aAnims(i).YStatusFlag = 1 Then iCnt += 1
                    Case "Z" : If aAnims(i).ZStatusFlag = 1 Then iCnt += 1
                End Select
            End If
        Next
        Return iCnt
    End Function
#End Region

#Region "Builders"
    ''' <summary>
    ''' Ball, Size and Alpha are the 3D-ball fields; vector objects pass zeros.
    ''' </summary>
    Public Sub aDDVPoint(ByVal X As Double, ByVal Y As Double, ByVal Z As Double, ByVal Comment As String, ByVal Ball As Integer, ByVal Size As Integer, ByVal Alpha As Integer)
        Dim i As Integer = oPoints.Count
        oPoints.Add(X, Y, Z, Comment)
        oPoints.Vectors(i).BallID = Ball
        oPoints.Vectors(i).Size = Size
        oPoints.Vectors(i).Alpha = Alpha
        oPoints.Vectors(i).StatusFlag = 1
        oPoints.Vectors(i).Repl = -1
        oPoints.Vectors(i).OldID = -1
    End Sub

    ''' <summary>
    ''' P1 to P4 are 0-based point indices and Color is a colour ID.
    ''' </summary>
    Public Sub aDDPoly(ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer, ByVal Color As Integer, ByVal Alpha As Integer, ByVal Shadow As Integer, ByVal Comment As String)
        Dim i As Integer = oPolys.Count
        oPolys.Add(P1, P2, P3, P4, Color, Alpha, Shadow, Comment)
        oPolys.Polygons(i).StatusFlag = 1
        oPolys.Polygons(i).Repl = -1
        oPolys.Polygons(i).OldID = -1
    End Sub

    ''' <summary>
    ''' Stores the colour with exactly the given ID, also beyond 99, and black as black.
    ''' </summary>
    Public Sub addColor(ByVal ID As Integer, ByVal R As Integer, ByVal G As Integer, ByVal B As Integer, ByVal Comment As String)
        ReDim Preserve aColors(iColorCount)
        aColors(iColorCount).ID = ID
        aColors(iColorCount).R = R
        aColors(iColorCount).G = G
        aColors(iColorCount).B = B
        aColors(iColorCount).Comment = Comment
        aColors(iColorCount).StatusFlag = 1
        aColors(iColorCount).Repl = -1
        aColors(iColorCount).OldID = -1
        iColorCount += 1
    End Sub

    ''' <summary>
    ''' Axis is "X", "Y" or "Z". One Anim record holds all three axes of a point, so the axis goes
    ''' into the record of that point if its axis is still free, else into a new record.
    ''' </summary>
    Public Sub addAnim(ByVal Axis As String, ByVal Point As Integer, ByVal Size As Double, ByVal Speed As Integer, ByVal Offset As Integer, ByVal AType As Integer, ByVal Comment As String)
        Dim i As Integer, idx As Integer = -1
        For i = 0 To iAnimCount - 1
            If aAnims(i).StatusFlag <> 0 And aAnims(i).Point = Point Then
                If (Axis = "X" And aAnims(i).XStatusFlag = 0) Or (Axis = "Y" And aAnims(i).YStatusFlag = 0) Or (Axis = "Z" And aAnims(i).ZStatusFlag = 0) Then
                    idx = i
                    Exit For
                End If
            End If
        Next
        If idx = -1 Then
            ReDim Preserve aAnims(iAnimCount)
            idx = iAnimCount
            aAnims(idx).Point = Point
            aAnims(idx).StatusFlag = 1
            aAnims(idx).Repl = -1
            aAnims(idx).OldID = -1
            iAnimCount += 1
        End If
        Select Case Axis
            Case "X"
                aAnims(idx).XSize = Size : aAnims(idx).XSpeed = Speed : aAnims(idx).XOffset = Offset
                aAnims(idx).XAType = AType : aAnims(idx).XComment = Comment : aAnims(idx).XStatusFlag = 1
            Case "Y"
                aAnims(idx).YSize = Size : aAnims(idx).YSpeed = Speed : aAnims(idx).YOffset = Offset
                aAnims(idx).YAType = AType : aAnims(idx).YComment = Comment : aAnims(idx).YStatusFlag = 1
            Case "Z"
                aAnims(idx).ZSize = Size : aAnims(idx).ZSpeed = Speed : aAnims(idx).ZOffset = Offset
                aAnims(idx).ZAType = AType : aAnims(idx).ZComment = Comment : aAnims(idx).ZStatusFlag = 1
        End Select
    End Sub

    Public Sub UpdateObjComments(ByVal CommentsObj As String, ByVal CommentsC As String, ByVal CommentsD As String, ByVal CommentsP As String, ByVal CommentsAX As String, ByVal CommentsAY As String, ByVal CommentsAZ As String, ByVal CommentsName As String, ByVal CommentsFX As String, ByVal CommentsColors As String, ByVal CommentsPoints As String, ByVal CommentsSurfaces As String, ByVal CommentsAnimPoints As String)
        Comments.CommentsObj = CommentsObj
        Comments.CommentsC = CommentsC
        Comments.CommentsD = CommentsD
        Comments.CommentsP = CommentsP
        Comments.CommentsAX = CommentsAX
        Comments.CommentsAY = CommentsAY
        Comments.CommentsAZ = CommentsAZ
        Comments.CommentsName = CommentsName
        Comments.CommentsFX = CommentsFX
        Comments.CommentsColors = CommentsColors
        Comments.CommentsPoints = CommentsPoints
        Comments.CommentsSurfaces = CommentsSurfaces
        Comments.CommentsAnimPoints = CommentsAnimPoints
    End Sub

    ''' <summary>
    ''' Replaces the four corners of polygon ID and keeps its colour, alpha and shadow.
    ''' </summary>
    Public Sub UpdatePolygonPoints(ByVal ID As Integer, ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer)
        oPolys.Polygons(ID).P1 = P1
        oPolys.Polygons(ID).P2 = P2
        oPolys.Polygons(ID).P3 = P3
        oPolys.Polygons(ID).P4 = P4
    End Sub

    ''' <summary>
    ''' Marks the polygon removed; PolyCount and the indices stay until a Compact.
    ''' </summary>
    Public Sub DelVPolygon(ByVal ID As Integer)
        oPolys.Polygons(ID).StatusFlag = 0
    End Sub

    ''' <summary>
    ''' Empties the object. FX and Precision stay, the caller writes the object back in its FX.
    ''' </summary>
    Public Sub ResetAll()
        oPoints = New VectorList
        oPolys = New QuadPolyList
        ReDim aColors(0) : iColorCount = 0
        ReDim aAnims(0) : iAnimCount = 0
        Comments = New Structures.VOBJComments
        Name = "" : OrgFX = ""
        Colors = "" : Points = "" : Surfaces = "" : AnimPoints = ""
        DupeCount = 0 : PolyWithDupePoints = 0
    End Sub
#End Region

#Region "Reading and Writing"
    Public Sub LoadObjectFromFile(ByVal sFile As String)
        LoadObjectFromString(Interfaces.ReadFile(sFile))
    End Sub

    ''' <summary>
    ''' Reads the VOBJ syntax. Lines are recognised by their keyword in any case and order; lines
    ''' that are none of them are skipped. A trailing ";" comment belongs to the entry of its line;
    ''' whole-line comments go to the section of the next entry (the object head for header lines
    ''' or when nothing follows).
    ''' </summary>
    Public Sub LoadObjectFromString(ByVal sText As String)
        Dim aLines() As String = Split(Replace(sText, vbCr, ""), vbLf)
        Dim sLine, sKey, sVal, sCmt, sPending, aF() As String
        Dim iPos As Integer
        sPending = Nothing

        For Each sLine In aLines
            sLine = Trim(Replace(sLine, vbTab, " "))
            If sLine = "" Then Continue For
            If Left(sLine, 1) = ";" Then
                sPending = JoinCmt(sPending, Mid(sLine, 2))
                Continue For
            End If
            'split off a trailing comment
            sCmt = ""
            iPos = InStr(sLine, ";")
            If iPos > 0 Then
                sCmt = Trim(Mid(sLine, iPos + 1))
                sLine = Trim(Left(sLine, iPos - 1))
            End If
            iPos = InStr(sLine, "=")
            sKey = ""
            If iPos > 0 Then sKey = Trim(Left(sLine, iPos - 1))
            If sKey = "FX" Or sKey = "Name" Or sKey = "Colors" Or sKey = "Points" Or sKey = "Surfaces" Or sKey = "AnimPoints" Then
                sVal = Trim(Mid(sLine, iPos + 1))
                If sPending IsNot Nothing Then Comments.CommentsObj = JoinCmt(Comments.CommentsObj, sPending) : sPending = Nothing
                Select Case sKey
                    Case "FX"
                        OrgFX = sVal
                        ' The object generator writes 3DVector for the vector objects that every
                        ' other writer calls Vector.
                        If sVal = "Vector" Or sVal = "3DVector" Then
                            FX = "Vector"
                        ElseIf sVal = "3DBall" Then
                            FX = "3DBall"
                        Else
                            FX = sVal
                        End If
                        If sCmt <> "" Then Comments.CommentsFX = sCmt
                    Case "Name" : Name = sVal : If sCmt <> "" Then Comments.CommentsName = sCmt
                    Case "Colors" : Colors = sVal : If sCmt <> "" Then Comments.CommentsColors = sCmt
                    Case "Points" : Points = sVal : If sCmt <> "" Then Comments.CommentsPoints = sCmt
                    Case "Surfaces" : Surfaces = sVal : If sCmt <> "" Then Comments.CommentsSurfaces = sCmt
                    Case "AnimPoints" : AnimPoints = sVal : If sCmt <> "" Then Comments.CommentsAnimPoints = sCmt
                End Select
                Continue For
            End If

            iPos = InStr(sLine, " ")
            If iPos = 0 Then Continue For
            sKey = Left(sLine, iPos - 1)
            aF = Split(Mid(sLine, iPos + 1), ",")
            ' Val reads a missing or blank field as 0.
            ReDim Preserve aF(6)
            Select Case sKey
                Case "Color"
                    If sPending IsNot Nothing Then Comments.CommentsC = JoinCmt(Comments.CommentsC, sPending) : sPending = Nothing
                    addColor(Val(aF(0)), Val(aF(1)), Val(aF(2)), Val(aF(3)), sCmt)
                Case "Data"
                    If sPending IsNot Nothing Then Comments.CommentsD = JoinCmt(Comments.CommentsD, sPending) : sPending = Nothing
                    aDDVPoint(Val(aF(0)), Val(aF(1)), Val(aF(2)), sCmt, Val(aF(3)), Val(aF(4)), Val(aF(5)))
                Case "Poly"
                    If sPending IsNot Nothing Then Comments.CommentsP = JoinCmt(Comments.CommentsP, sPending) : sPending = Nothing
                    aDDPoly(Val(aF(0)), Val(aF(1)), Val(aF(2)), Val(aF(3)), Val(aF(4)), Val(aF(5)), Val(aF(6)), sCmt)
                Case "AnimX", "AnimY", "AnimZ"
                    If sPending IsNot Nothing Then
                        Select Case sKey
                            Case "AnimX" : Comments.CommentsAX = JoinCmt(Comments.CommentsAX, sPending)
                            Case "AnimY" : Comments.CommentsAY = JoinCmt(Comments.CommentsAY, sPending)
                            Case "AnimZ" : Comments.CommentsAZ = JoinCmt(Comments.CommentsAZ, sPending)
                        End Select
                        sPending = Nothing
                    End If
                    addAnim(UCase(Right(sKey, 1)), Val(aF(0)), Val(aF(1)), Val(aF(2)), Val(aF(3)), Val(aF(4)), sCmt)
            End Select
        Next
        If sPending IsNot Nothing Then Comments.CommentsObj = JoinCmt(Comments.CommentsObj, sPending)
    End Sub

    Private Function JoinCmt(ByVal sOld As String, ByVal sNew As String) As String
        If sOld Is Nothing Then Return sNew
        Return sOld & vbCrLf & sNew
    End Function

    'writes a section comment back as whole-line comments
    Private Function CmtLines(ByVal sCmt As String) As String
        If sCmt Is Nothing Then Return ""
        Return ";" & Replace(sCmt, vbCrLf, vbCrLf & ";") & vbCrLf
    End Function

    'trailing comment of a header line
    Private Function CmtTail(ByVal sCmt As String) As String
        If sCmt = "" Then Return ""
        Return "; " & sCmt
    End Function

    ''' <summary>
    ''' Writes the object in VOBJ syntax through Interfaces.WriteFile, so the Output-Exists setting
    ''' applies, and puts the HTML result into OutMessage. Vector objects get Colors, Surfaces,
    ''' Color and Poly lines; 3D-ball objects get Data lines with Ball, Size and Alpha.
    ''' </summary>
    Public Sub WriteObject(ByVal sFile As String)
        Dim sHead, sBody As String
        Dim aRes As Object
        Dim i As Integer
        Dim bVector As Boolean = (FX = "Vector")

        sHead = "FX=" & FX & CmtTail(Comments.CommentsFX) & vbCrLf
        sHead &= "Name=" & Name & CmtTail(Comments.CommentsName) & vbCrLf
        If bVector Then sHead &= "Colors=" & iColorCount & CmtTail(Comments.CommentsColors) & vbCrLf
        sHead &= "Points=" & oPoints.Count & CmtTail(Comments.CommentsPoints) & vbCrLf
        If bVector Then sHead &= "Surfaces=" & oPolys.Count & CmtTail(Comments.CommentsSurfaces) & vbCrLf

        sBody = ""
        If bVector And iColorCount > 0 Then
            sBody &= vbCrLf & CmtLines(Comments.CommentsC)
            For i = 0 To iColorCount - 1
                sBody &= "Color " & aColors(i).ID & "," & aColors(i).R & "," & aColors(i).G & "," & aColors(i).B & CmtTail(aColors(i).Comment) & vbCrLf
            Next
        End If
        If oPoints.Count > 0 Then
            sBody &= vbCrLf & CmtLines(Comments.CommentsD)
            If bVector Then
                sBody &= oPoints.DataDef()
            Else
                For i = 0 To oPoints.Count - 1
                    With oPoints.Vectors(i)
                        sBody &= "Data " & .X & "," & .Y & "," & .Z & "," & .BallID & "," & .Size & "," & .Alpha & CmtTail(.Comment) & vbCrLf
                    End With
                Next
            End If
        End If
        If bVector And oPolys.Count > 0 Then
            sBody &= vbCrLf & CmtLines(Comments.CommentsP) & oPolys.PolyDef()
        End If
        sBody &= AnimDef("X", Comments.CommentsAX) & AnimDef("Y", Comments.CommentsAY) & AnimDef("Z", Comments.CommentsAZ)

        aRes = Interfaces.WriteFile(sFile, CmtLines(Comments.CommentsObj) & sHead & sBody, False)

        OutMessage = ""
        If aRes(1) <> "" Then
            OutMessage = "File Written: " & aRes(1) & "<br>" & _
                "<font color=""#666666"">" & Replace(sHead, vbCrLf, "<br>&nbsp;&nbsp;&nbsp;") & "</font>"
        End If
        If aRes(0) <> "0" Then
            If OutMessage <> "" Then OutMessage &= "<br>"
            OutMessage &= aRes(2)
        End If
    End Sub

    Private Function AnimDef(ByVal Axis As String, ByVal sCmt As String) As String
        Dim i As Integer, sOut As String = ""
        For i = 0 To iAnimCount - 1
            With aAnims(i)
                Select Case Axis
                    Case "X" : If .XStatusFlag = 1 Then sOut &= "AnimX " & .Point & "," & .XSize & "," & .XSpeed & "," & .XOffset & "," & .XAType & CmtTail(.XComment) & vbCrLf
                    Case "Y" : If .YStatusFlag = 1 Then sOut &= "AnimY " & .Point & "," & .YSize & "," & .YSpeed & "," & .YOffset & "," & .YAType & CmtTail(.YComment) & vbCrLf
                    Case "Z" : If .ZStatusFlag = 1 Then sOut &= "AnimZ " & .Point & "," & .ZSize & "," & .ZSpeed & "," & .ZOffset & "," & .ZAType & CmtTail(.ZComment) & vbCrLf
                End Select
            End With
        Next
        If sOut = "" Then Return ""
        Return vbCrLf & CmtLines(sCmt) & sOut
    End Function
#End Region

#Region "Calculations and Transform"
    ''' <summary>
    ''' Bounds of the points (as VectorList computes them), DupeCount and PolyWithDupePoints.
    ''' </summary>
    Public Sub PolyCalc()
        Dim i, j As Integer
        Dim bFirst As Boolean = True
        MinX = 0 : MaxX = 0 : MinY = 0 : MaxY = 0 : MinZ = 0 : MaxZ = 0
        DupeCount = 0
        For i = 0 To oPoints.Count - 1
            With oPoints.Vectors(i)
                If .StatusFlag <> 0 Then
                    If bFirst Or .X < MinX Then MinX = .X
                    If bFirst Or .X > MaxX Then MaxX = .X
                    If bFirst Or .Y < MinY Then MinY = .Y
                    If bFirst Or .Y > MaxY Then MaxY = .Y
                    If bFirst Or .Z < MinZ Then MinZ = .Z
                    If bFirst Or .Z > MaxZ Then MaxZ = .Z
                    bFirst = False
                    For j = 0 To i - 1
                        If oPoints.Vectors(j).StatusFlag <> 0 And oPoints.Vectors(j).X = .X And oPoints.Vectors(j).Y = .Y And oPoints.Vectors(j).Z = .Z Then
                            DupeCount += 1
                            Exit For
                        End If
                    Next
                End If
            End With
        Next
        SizeX = MaxX - MinX
        SizeY = MaxY - MinY
        SizeZ = MaxZ - MinZ
        CenterOffX = SizeX / 2 - MaxX
        CenterOffY = SizeY / 2 - MaxY
        CenterOffZ = SizeZ / 2 - MaxZ
        MaxSize = SizeX
        If SizeY > MaxSize Then MaxSize = SizeY
        If SizeZ > MaxSize Then MaxSize = SizeZ

        PolyWithDupePoints = 0
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 And (.P1 = .P2 Or .P1 = .P3 Or .P1 = .P4 Or .P2 = .P3 Or .P2 = .P4 Or .P3 = .P4) Then PolyWithDupePoints += 1
            End With
        Next
    End Sub

    ''' <summary>
    ''' Center and Flip are 0/1 per axis, Rot in degrees, Scale as factors, Shift in units. The
    ''' steps run as flip, rotate, center, scale (the converters' rotate-center-scale order), then
    ''' shift, so a shift is kept on a centred axis. Flipping is a 180 degree turn about the axis
    ''' (the main window's tooltip says so). Finally X, Y and Z are rounded to Precision, and with
    ''' bPolyCalc the bounds are recalculated.
    ''' </summary>
    Public Sub TransformObject(ByVal CenterX As Integer, ByVal CenterY As Integer, ByVal CenterZ As Integer, ByVal FlipX As Integer, ByVal FlipY As Integer, ByVal FlipZ As Integer, ByVal RotX As Double, ByVal RotY As Double, ByVal RotZ As Double, ByVal ScaleX As Double, ByVal ScaleY As Double, ByVal ScaleZ As Double, ByVal ShiftX As Double, ByVal ShiftY As Double, ByVal ShiftZ As Double, ByVal bPolyCalc As Boolean)
        Dim i As Integer
        If oPoints.Count = 0 Then Exit Sub

        For i = 0 To oPoints.Count - 1
            With oPoints.Vectors(i)
                If FlipX = 1 Then .Y = -.Y : .Z = -.Z
                If FlipY = 1 Then .X = -.X : .Z = -.Z
                If FlipZ = 1 Then .X = -.X : .Y = -.Y
            End With
        Next
        If RotX <> 0 Or RotY <> 0 Or RotZ <> 0 Then
            ' the rotation tables run from 0 to 360 degrees
            oPoints.Rotate(((RotX Mod 360) + 360) Mod 360, ((RotY Mod 360) + 360) Mod 360, ((RotZ Mod 360) + 360) Mod 360)
        End If
        If CenterX = 1 Or CenterY = 1 Or CenterZ = 1 Then
            PolyCalc()
            oPoints.Translate(IIf(CenterX = 1, CenterOffX, 0), IIf(CenterY = 1, CenterOffY, 0), IIf(CenterZ = 1, CenterOffZ, 0))
        End If
        If ScaleX <> 1 Or ScaleY <> 1 Or ScaleZ <> 1 Then oPoints.Scale(ScaleX, ScaleY, ScaleZ)
        If ShiftX <> 0 Or ShiftY <> 0 Or ShiftZ <> 0 Then oPoints.Translate(ShiftX, ShiftY, ShiftZ)

        If Precision <> -1 Then
            For i = 0 To oPoints.Count - 1
                oPoints.Vectors(i).X = Math.Round(oPoints.Vectors(i).X, Precision)
                oPoints.Vectors(i).Y = Math.Round(oPoints.Vectors(i).Y, Precision)
                oPoints.Vectors(i).Z = Math.Round(oPoints.Vectors(i).Z, Precision)
            Next
        End If
        If bPolyCalc Then PolyCalc()
    End Sub

    Public Function crossproduct(ByVal A1 As Double, ByVal A2 As Double, ByVal A3 As Double, ByVal B1 As Double, ByVal B2 As Double, ByVal B3 As Double) As Double
        Return VM.CrossProduct(A1, A2, A3, B1, B2, B3)
    End Function

    Public Function CalcXTransRot(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal anglex As Double, ByVal angley As Double, ByVal anglez As Double, ByVal scalex As Double, ByVal scaley As Double, ByVal scalez As Double, ByVal xoff As Double) As Double
        Return VM.CalcXTransRot(x, y, z, anglex, angley, anglez, scalex, scaley, scalez, xoff)
    End Function

    Public Function CalcYTransRot(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal anglex As Double, ByVal angley As Double, ByVal anglez As Double, ByVal scalex As Double, ByVal scaley As Double, ByVal scalez As Double, ByVal yoff As Double) As Double
        Return VM.CalcYTransRot(x, y, z, anglex, angley, anglez, scalex, scaley, scalez, yoff)
    End Function

    ''' <summary>
    ''' True when the quad of these point indices is convex (a P1=P4 triangle counts as convex).
    ''' The last two arguments are passed by the callers and not used.
    ''' </summary>
    Public Function isConvex(ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer, ByVal iUnused As Integer, ByVal bUnused As Boolean) As Boolean
        Dim oCoords As New CoordsList
        Dim P As Integer
        For Each P In New Integer() {P1, P2, P3, P4}
            oCoords.Add(oPoints.Vectors(P).X, oPoints.Vectors(P).Y, oPoints.Vectors(P).Z)
        Next
        Return VM.isPolyConvex(oCoords, 4)
    End Function
#End Region

#Region "Clean-up"
    ''' <summary>
    ''' A Data Point with the X, Y and Z of an earlier one is removed; polygons and anims that use it
    ''' are pointed at the earlier one. Returns the number removed.
    ''' </summary>
    Public Function RemoveDuplicateDataPoints(ByVal bCompact As Boolean) As Integer
        Dim i, j, iCnt As Integer
        For i = 1 To oPoints.Count - 1
            If oPoints.Vectors(i).StatusFlag <> 0 Then
                For j = 0 To i - 1
                    If oPoints.Vectors(j).StatusFlag <> 0 And oPoints.Vectors(j).X = oPoints.Vectors(i).X And oPoints.Vectors(j).Y = oPoints.Vectors(i).Y And oPoints.Vectors(j).Z = oPoints.Vectors(i).Z Then
                        oPoints.Vectors(i).StatusFlag = 0
                        oPoints.Vectors(i).Repl = j
                        RepointPoint(i, j)
                        iCnt += 1
                        Exit For
                    End If
                Next
            End If
        Next
        If bCompact And iCnt > 0 Then CompactPoints()
        Return iCnt
    End Function

    'points every polygon and anim reference to point iOld at point iNew
    Private Sub RepointPoint(ByVal iOld As Integer, ByVal iNew As Integer)
        Dim i As Integer
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .P1 = iOld Then .P1 = iNew
                If .P2 = iOld Then .P2 = iNew
                If .P3 = iOld Then .P3 = iNew
                If .P4 = iOld Then .P4 = iNew
            End With
        Next
        For i = 0 To iAnimCount - 1
            If aAnims(i).Point = iOld Then aAnims(i).Point = iNew
        Next
    End Sub

    ''' <summary>
    ''' Removes the Data Points that no polygon and no anim uses. Only for vector objects: the
    ''' points of a 3D-ball object are the balls themselves.
    ''' </summary>
    Public Function RemoveUnusedDataPoints(ByVal bCompact As Boolean) As Integer
        Dim i, iCnt As Integer
        If FX <> "Vector" Or oPoints.Count = 0 Then Return 0
        Dim bUsed(oPoints.Count - 1) As Boolean
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 Then
                    MarkUsed(bUsed, .P1) : MarkUsed(bUsed, .P2) : MarkUsed(bUsed, .P3) : MarkUsed(bUsed, .P4)
                End If
            End With
        Next
        For i = 0 To iAnimCount - 1
            If aAnims(i).StatusFlag <> 0 Then MarkUsed(bUsed, aAnims(i).Point)
        Next
        For i = 0 To oPoints.Count - 1
            If oPoints.Vectors(i).StatusFlag <> 0 And Not bUsed(i) Then
                oPoints.Vectors(i).StatusFlag = 0
                iCnt += 1
            End If
        Next
        If bCompact And iCnt > 0 Then CompactPoints()
        Return iCnt
    End Function

    Private Sub MarkUsed(ByVal bUsed() As Boolean, ByVal P As Integer)
        If P >= 0 And P <= UBound(bUsed) Then bUsed(P) = True
    End Sub

    ''' <summary>
    ''' Removes polygons that refer to a negative point or one beyond the last point.
    ''' </summary>
    Public Function RemovePolyNoData(ByVal bCompact As Boolean) As Integer
        Dim i, iCnt As Integer
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 And (NoPoint(.P1) Or NoPoint(.P2) Or NoPoint(.P3) Or NoPoint(.P4)) Then
                    .StatusFlag = 0
                    iCnt += 1
                End If
            End With
        Next
        If bCompact And iCnt > 0 Then CompactPolygons()
        Return iCnt
    End Function

    Private Function NoPoint(ByVal P As Integer) As Boolean
        Return P < 0 Or P >= oPoints.Count
    End Function

    ''' <summary>
    ''' A triangle is a quad repeating one point on consecutive corners. Turns the corner order of
    ''' each such polygon (keeping its winding) so that the repeat is P4 = P1. Returns the number
    ''' turned.
    ''' </summary>
    Public Function SWapDupesWrongPos() As Integer
        Dim i, iCnt As Integer
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 And .P1 <> .P4 Then
                    If .P1 = .P2 Then
                        UpdatePolygonPoints(i, .P2, .P3, .P4, .P1) : iCnt += 1
                    ElseIf .P2 = .P3 Then
                        UpdatePolygonPoints(i, .P3, .P4, .P1, .P2) : iCnt += 1
                    ElseIf .P3 = .P4 Then
                        UpdatePolygonPoints(i, .P4, .P1, .P2, .P3) : iCnt += 1
                    End If
                End If
            End With
        Next
        Return iCnt
    End Function

    ''' <summary>
    ''' A quad whose outline crosses itself (P1-P2 crossing P3-P4, or P2-P3 crossing P4-P1) gets
    ''' the two corners of the crossing edges swapped. The test runs in the plane the polygon faces
    ''' most. Returns the number of polygons changed.
    ''' </summary>
    Public Function ResolveIntersectingPolygons() As Integer
        Dim i, k, iCnt As Integer
        Dim a(3) As Structures.Vertex
        Dim ax, ay As Integer
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag = 0 Or .P1 = .P2 Or .P1 = .P3 Or .P1 = .P4 Or .P2 = .P3 Or .P2 = .P4 Or .P3 = .P4 Then Continue For
                If NoPoint(.P1) Or NoPoint(.P2) Or NoPoint(.P3) Or NoPoint(.P4) Then Continue For
                a(0) = oPoints.Vectors(.P1) : a(1) = oPoints.Vectors(.P2) : a(2) = oPoints.Vectors(.P3) : a(3) = oPoints.Vectors(.P4)
                'normal of the plane through P1, P2, P3 (P1, P3, P4 if those are on a line)
                Dim nx, ny, nz As Double
                For k = 1 To 2
                    nx = (a(k).Y - a(0).Y) * (a(k + 1).Z - a(0).Z) - (a(k).Z - a(0).Z) * (a(k + 1).Y - a(0).Y)
                    ny = (a(k).Z - a(0).Z) * (a(k + 1).X - a(0).X) - (a(k).X - a(0).X) * (a(k + 1).Z - a(0).Z)
                    nz = (a(k).X - a(0).X) * (a(k + 1).Y - a(0).Y) - (a(k).Y - a(0).Y) * (a(k + 1).X - a(0).X)
                    If nx <> 0 Or ny <> 0 Or nz <> 0 Then Exit For
                Next
                'drop the axis the normal points along most
                If Math.Abs(nx) >= Math.Abs(ny) And Math.Abs(nx) >= Math.Abs(nz) Then
                    ax = 1 : ay = 2
                ElseIf Math.Abs(ny) >= Math.Abs(nz) Then
                    ax = 0 : ay = 2
                Else
                    ax = 0 : ay = 1
                End If
                If EdgesCross(a(0), a(1), a(2), a(3), ax, ay) Then
                    UpdatePolygonPoints(i, .P1, .P3, .P2, .P4) : iCnt += 1
                ElseIf EdgesCross(a(1), a(2), a(3), a(0), ax, ay) Then
                    UpdatePolygonPoints(i, .P1, .P2, .P4, .P3) : iCnt += 1
                End If
            End With
        Next
        Return iCnt
    End Function

    Private Function Coord(ByVal V As Structures.Vertex, ByVal Axis As Integer) As Double
        Select Case Axis
            Case 0 : Return V.X
            Case 1 : Return V.Y
            Case Else : Return V.Z
        End Select
    End Function

    'True when segment A-B properly crosses segment C-D in the plane of the two axes
    Private Function EdgesCross(ByVal A As Structures.Vertex, ByVal B As Structures.Vertex, ByVal C As Structures.Vertex, ByVal D As Structures.Vertex, ByVal ax As Integer, ByVal ay As Integer) As Boolean
        Dim d1, d2, d3, d4 As Double
        d1 = Turn(A, B, C, ax, ay) : d2 = Turn(A, B, D, ax, ay)
        d3 = Turn(C, D, A, ax, ay) : d4 = Turn(C, D, B, ax, ay)
        Return ((d1 > 0 And d2 < 0) Or (d1 < 0 And d2 > 0)) And ((d3 > 0 And d4 < 0) Or (d3 < 0 And d4 > 0))
    End Function

    Private Function Turn(ByVal A As Structures.Vertex, ByVal B As Structures.Vertex, ByVal C As Structures.Vertex, ByVal ax As Integer, ByVal ay As Integer) As Double
        Return (Coord(B, ax) - Coord(A, ax)) * (Coord(C, ay) - Coord(A, ay)) - (Coord(B, ay) - Coord(A, ay)) * (Coord(C, ax) - Coord(A, ax))
    End Function

    ''' <summary>
    ''' Removes polygons with P1 = P3 and P2 &lt;&gt; P1, or P2 = P4 and P3 &lt;&gt; P2.
    ''' </summary>
    Public Function RemoveInvalidPolygons(ByVal bCompact As Boolean) As Integer
        Dim i, iCnt As Integer
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 And ((.P1 = .P3 And .P2 <> .P1) Or (.P2 = .P4 And .P3 <> .P2)) Then
                    .StatusFlag = 0
                    iCnt += 1
                End If
            End With
        Next
        If bCompact And iCnt > 0 Then CompactPolygons()
        Return iCnt
    End Function

    ''' <summary>
    ''' Removes a polygon that uses the same set of points as an earlier one, whatever their order
    ''' and however often a point is repeated.
    ''' </summary>
    Public Function RemoveDupePolygons(ByVal bCompact As Boolean) As Integer
        Dim i, iCnt As Integer
        Dim oSeen As New Dictionary(Of String, Integer)
        Dim sKey As String
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                If .StatusFlag <> 0 Then
                    Dim aP As New SortedSet(Of Integer)(New Integer() {.P1, .P2, .P3, .P4})
                    sKey = String.Join(",", aP)
                    If oSeen.ContainsKey(sKey) Then
                        .StatusFlag = 0
                        .Repl = oSeen(sKey)
                        iCnt += 1
                    Else
                        oSeen.Add(sKey, i)
                    End If
                End If
            End With
        Next
        If bCompact And iCnt > 0 Then CompactPolygons()
        Return iCnt
    End Function

    ''' <summary>
    ''' Orders the colour definitions by ID (equal IDs keep their order). Returns the number of
    ''' definitions that moved.
    ''' </summary>
    Public Function SortColors() As Integer
        Dim i, j, iCnt As Integer
        Dim oCol As Structures.OColor
        Dim aOldIDs(iColorCount) As Integer
        For i = 0 To iColorCount - 1
            aOldIDs(i) = aColors(i).ID
        Next
        'insertion sort, so equal IDs keep their order
        For i = 1 To iColorCount - 1
            oCol = aColors(i)
            j = i - 1
            Do While j >= 0
                If aColors(j).ID <= oCol.ID Then Exit Do
                aColors(j + 1) = aColors(j)
                j -= 1
            Loop
            aColors(j + 1) = oCol
        Next
        For i = 0 To iColorCount - 1
            If aColors(i).ID <> aOldIDs(i) Then iCnt += 1
        Next
        Return iCnt
    End Function

    ''' <summary>
    ''' Removes a colour with the RGB values of an earlier one; its polygons take the earlier ID.
    ''' </summary>
    Public Function RemoveDuplicateColors(ByVal bCompact As Boolean) As Integer
        Dim i, j, iCnt As Integer
        For i = 1 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 Then
                For j = 0 To i - 1
                    If aColors(j).StatusFlag <> 0 And aColors(j).R = aColors(i).R And aColors(j).G = aColors(i).G And aColors(j).B = aColors(i).B Then
                        aColors(i).StatusFlag = 0
                        aColors(i).Repl = aColors(j).ID
                        RecolorPolygons(aColors(i).ID, aColors(j).ID)
                        iCnt += 1
                        Exit For
                    End If
                Next
            End If
        Next
        If bCompact And iCnt > 0 Then CompactColors()
        Return iCnt
    End Function

    Private Sub RecolorPolygons(ByVal iOldID As Integer, ByVal iNewID As Integer)
        Dim i As Integer
        For i = 0 To oPolys.Count - 1
            If oPolys.Polygons(i).Color = iOldID Then oPolys.Polygons(i).Color = iNewID
        Next
    End Sub

    ''' <summary>
    ''' Removes the colours that no polygon uses.
    ''' </summary>
    Public Function RemoveUnusedColors(ByVal bCompact As Boolean) As Integer
        Dim i, j, iCnt As Integer
        Dim bUsed As Boolean
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 Then
                bUsed = False
                For j = 0 To oPolys.Count - 1
                    If oPolys.Polygons(j).StatusFlag <> 0 And oPolys.Polygons(j).Color = aColors(i).ID Then bUsed = True : Exit For
                Next
                If Not bUsed Then
                    aColors(i).StatusFlag = 0
                    iCnt += 1
                End If
            End If
        Next
        If bCompact And iCnt > 0 Then CompactColors()
        Return iCnt
    End Function

    ''' <summary>
    ''' Numbers the colours 1 to ColorCount in list order (after dropping removed ones when
    ''' bCompact), and the polygons follow. Returns the number of colours whose ID changed.
    ''' </summary>
    Public Function RenumberColors(ByVal bCompact As Boolean) As Integer
        Dim i, j, iCnt As Integer
        If bCompact Then CompactColors()
        Dim oMap As New Dictionary(Of Integer, Integer)
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 Then
                j += 1
                If Not oMap.ContainsKey(aColors(i).ID) Then oMap.Add(aColors(i).ID, j)
                If aColors(i).ID <> j Then
                    aColors(i).OldID = aColors(i).ID
                    aColors(i).ID = j
                    iCnt += 1
                End If
            End If
        Next
        If iCnt > 0 Then
            For i = 0 To oPolys.Count - 1
                If oMap.ContainsKey(oPolys.Polygons(i).Color) Then oPolys.Polygons(i).Color = oMap(oPolys.Polygons(i).Color)
            Next
        End If
        Return iCnt
    End Function

    ''' <summary>
    ''' OSDM knows colour IDs up to 99. Each colour beyond 99 is removed and its polygons take the
    ''' nearest colour (by RGB) among IDs 1 to 99. Returns the number of colours replaced.
    ''' </summary>
    Public Function FixExcessiveColorDefinitions(ByVal bCompact As Boolean) As Integer
        Dim i, j, iCnt, iNear As Integer
        Dim dDist, dNear As Double
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 And aColors(i).ID > 99 Then
                iNear = -1
                For j = 0 To iColorCount - 1
                    If aColors(j).StatusFlag <> 0 And aColors(j).ID >= 1 And aColors(j).ID <= 99 Then
                        dDist = (aColors(j).R - aColors(i).R) ^ 2 + (aColors(j).G - aColors(i).G) ^ 2 + (aColors(j).B - aColors(i).B) ^ 2
                        If iNear = -1 Or dDist < dNear Then iNear = j : dNear = dDist
                    End If
                Next
                If iNear <> -1 Then
                    aColors(i).StatusFlag = 0
                    aColors(i).Repl = aColors(iNear).ID
                    RecolorPolygons(aColors(i).ID, aColors(iNear).ID)
                    iCnt += 1
                End If
            End If
        Next
        If bCompact And iCnt > 0 Then CompactColors()
        Return iCnt
    End Function

    ''' <summary>
    ''' Black (0,0,0) becomes dark gray (10,10,10).
    ''' </summary>
    Public Function NoBlackColor() As Integer
        Dim i, iCnt As Integer
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 And aColors(i).R = 0 And aColors(i).G = 0 And aColors(i).B = 0 Then
                aColors(i).R = 10 : aColors(i).G = 10 : aColors(i).B = 10
                iCnt += 1
            End If
        Next
        Return iCnt
    End Function

    ''' <summary>
    ''' Fully transparent polygons (Alpha = 0) get Alpha = 10.
    ''' </summary>
    Public Function NoFullTransPoly() As Integer
        Dim i, iCnt As Integer
        For i = 0 To oPolys.Count - 1
            If oPolys.Polygons(i).StatusFlag <> 0 And oPolys.Polygons(i).Alpha = 0 Then
                oPolys.Polygons(i).Alpha = 10
                iCnt += 1
            End If
        Next
        Return iCnt
    End Function

    ''' <summary>
    ''' Removes the anim records whose Data Point does not exist.
    ''' </summary>
    Public Function RemoveAnimPointsNoData(ByVal bCompact As Boolean) As Integer
        Dim i, iCnt As Integer
        For i = 0 To iAnimCount - 1
            If aAnims(i).StatusFlag <> 0 And NoPoint(aAnims(i).Point) Then
                aAnims(i).StatusFlag = 0
                iCnt += 1
            End If
        Next
        If bCompact And iCnt > 0 Then CompactAnims()
        Return iCnt
    End Function

    Public Sub Compact()
        CompactPolygons()
        CompactAnims()
        CompactColors()
        CompactPoints()
    End Sub

    ''' <summary>
    ''' Drops the removed points and renumbers the point references of polygons and anims; a
    ''' reference to a removed duplicate goes to the point that replaced it.
    ''' </summary>
    Public Sub CompactPoints()
        Dim i, j As Integer
        Dim aMap(oPoints.Count) As Integer
        For i = 0 To oPoints.Count - 1
            If oPoints.Vectors(i).StatusFlag <> 0 Then
                aMap(i) = j
                oPoints.Vectors(i).OldID = i
                oPoints.Vectors(j) = oPoints.Vectors(i)
                j += 1
            Else
                aMap(i) = -1
            End If
        Next
        If j = oPoints.Count Then Exit Sub
        For i = 0 To oPoints.Count - 1
            If aMap(i) = -1 And oPoints.Vectors(i).Repl >= 0 Then aMap(i) = aMap(oPoints.Vectors(i).Repl)
        Next
        oPoints.Count = j
        ReDim Preserve oPoints.Vectors(j)
        oPoints.Vectors(j) = New Structures.Vertex
        For i = 0 To oPolys.Count - 1
            With oPolys.Polygons(i)
                .P1 = MapPoint(aMap, .P1) : .P2 = MapPoint(aMap, .P2) : .P3 = MapPoint(aMap, .P3) : .P4 = MapPoint(aMap, .P4)
            End With
        Next
        For i = 0 To iAnimCount - 1
            aAnims(i).Point = MapPoint(aMap, aAnims(i).Point)
        Next
    End Sub

    'a reference outside the old point list stays as it is
    Private Function MapPoint(ByVal aMap() As Integer, ByVal P As Integer) As Integer
        If P < 0 Or P >= UBound(aMap) Then Return P
        Return aMap(P)
    End Function

    Public Sub CompactPolygons()
        Dim i, j As Integer
        For i = 0 To oPolys.Count - 1
            If oPolys.Polygons(i).StatusFlag <> 0 Then
                oPolys.Polygons(i).OldID = i
                oPolys.Polygons(j) = oPolys.Polygons(i)
                j += 1
            End If
        Next
        oPolys.Count = j
        ReDim Preserve oPolys.Polygons(j)
        oPolys.Polygons(j) = New Structures.Polygon
    End Sub

    ''' <summary>
    ''' Polygons refer to colours by ID, so nothing needs renumbering.
    ''' </summary>
    Public Sub CompactColors()
        Dim i, j As Integer
        For i = 0 To iColorCount - 1
            If aColors(i).StatusFlag <> 0 Then
                aColors(j) = aColors(i)
                j += 1
            End If
        Next
        iColorCount = j
        ReDim Preserve aColors(j)
    End Sub

    Public Sub CompactAnims()
        Dim i, j As Integer
        For i = 0 To iAnimCount - 1
            If aAnims(i).StatusFlag <> 0 Then
                aAnims(j) = aAnims(i)
                j += 1
            End If
        Next
        iAnimCount = j
        ReDim Preserve aAnims(j)
    End Sub
#End Region

End Class
End Namespace
