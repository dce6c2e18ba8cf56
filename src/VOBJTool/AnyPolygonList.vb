' Holds a growable array of polygons and prepares them for conversion. Each polygon is a list of
' vertex indices with color, alpha, shadow, material and comment. Add parses comma-separated index
' strings and tracks the lowest and highest index and the distinct ColorIDs.
' AddCoordsFromVectorList looks up each index in a VectorList to fill Coords, rescales and shifts
' them, and drops polygons it cannot use, so it must run before AdjustPolyOrientation, which
' rotates those Coords. CreateQuadPolyList turns each polygon into four-index records, and
' DebugDump prints the list as a table; Option Compare Text makes the string searches here
' case-insensitive.
Option Compare Text

Imports SourceLibrary


Namespace VOBJTool
Public Class AnyPolygonList
    ''' <summary>
    ''' Number of filled entries; New and Add keep a spare slot at index Count, so Polygons holds
    ''' Count + 1 elements and Add can write to Polygons(Count) before growing the array.
    ''' </summary>
    Public Count As Integer
    Public Polygons() As AnyPolygon
    ''' <summary>
    ''' -1 means no numeric index has been stored yet; Add tests for it to seed both bounds from the
    ''' first index it reads.
    ''' </summary>
    Public MinPoint As Integer = -1
    Public MaxPoint As Integer = -1
    ''' <summary>
    ''' Number of distinct ColorIDs passed to Add, kept in step with UsedCOlorsList.
    ''' </summary>
    Public UsedColorsCount As Integer = 0
    Private UsedCOlorsList As String

    ''' <summary>
    ''' Starts empty, with index 0 already holding a fresh AnyPolygon as the spare slot Add fills
    ''' first.
    ''' </summary>
    Public Sub New()
        Count = 0
        ReDim Polygons(0)
        Polygons(0) = New AnyPolygon
    End Sub

    ''' <summary>
    ''' After Erase, Polygons is Nothing, so any later Add or loop over Polygons raises an exception
    ''' until the list is re-created.
    ''' </summary>
    Public Sub Terminate()
        Erase Polygons
    End Sub

    ''' <summary>
    ''' sPoints is a comma-separated list of vertex indices. For example, "4,7,9" as the first Add
    ''' stores a polygon with NumPoints 3 and Points 4, 7, 9, and sets MinPoint to 4 and MaxPoint to
    ''' 9.
    ''' </summary>
    Public Sub Add(ByVal sPoints As String, _
                   ByVal Comment As String, _
                   ByVal ColorID As Integer, _
                   ByVal Color As Structures.OColor, _
                   ByVal Alpha As Integer, _
                   ByVal Shadow As Integer, _
                   ByVal MatName As String)
        Dim nIdx As Integer
        Dim arPoints() As String
        Dim nPoint As Integer
        ' Input without a comma is silently ignored. Together with the next check, at least three
        ' fields are required, so "1,2" (UBound 1) is dropped too.
        If InStr(sPoints, ",", CompareMethod.Text) = 0 Then Exit Sub
        arPoints = Split(sPoints, ",", , CompareMethod.Text)
        If UBound(arPoints) < 2 Then Exit Sub

        ' NumPoints counts every field, including empty or non-numeric ones. In "1,,3" NumPoints
        ' is 3, but the loop never writes Points(1).
        Polygons(Count).NumPoints = UBound(arPoints) + 1
        Polygons(Count).Comment = Comment
        Polygons(Count).ColorID = ColorID
        Polygons(Count).Alpha = Alpha
        Polygons(Count).Shadow = Shadow
        Polygons(Count).MatName = MatName
        Polygons(Count).Color = Color

        For nIdx = 0 To UBound(arPoints)
            If arPoints(nIdx) <> "" And IsNumeric(arPoints(nIdx)) Then
                ' IsNumeric accepts fractional text, and CInt rounds it. "2.6" becomes 3, and ".5"
                ' cases round to the even neighbour.
                nPoint = CInt(arPoints(nIdx))
                If MinPoint = -1 Then
                    MinPoint = nPoint
                    MaxPoint = nPoint
                Else
                    If MinPoint > nPoint Then MinPoint = nPoint
                    If MaxPoint < nPoint Then MaxPoint = nPoint
                End If
                Polygons(Count).Points(nIdx) = nPoint
            End If
            ' Lets pending window messages be processed during long loops; the other loops in this
            ' class make the same call.
            My.Application.DoEvents()
        Next
        ' The polygon counts only once all its points are stored; the array then grows by one so
        ' that a new spare slot sits at the new Count.
        Count = Count + 1
        ReDim Preserve Polygons(Count)
        Polygons(Count) = New AnyPolygon
        ' The list holds each ColorID followed by "|". A ColorID is counted only when it is not
        ' already a whole entry in the list.
        If InStr("|" & UsedCOlorsList, "|" & ColorID & "|", CompareMethod.Text) = 0 Then
            UsedCOlorsList = UsedCOlorsList & ColorID & "|"
            UsedColorsCount = UsedColorsCount + 1
        End If
    End Sub

    ''' <summary>
    ''' ID is an array index and is not range-checked. UsedColorsCount and the color list stay as
    ''' they were.
    ''' </summary>
    Public Sub UpdatePolyColorID(ByVal ID As Integer, _
                                 ByVal NewColorID As Integer)
        Polygons(ID).ColorID = NewColorID
    End Sub

    ''' <summary>
    ''' Adds Off to every vertex index of the Count polygons; MinPoint and MaxPoint are not shifted.
    ''' With Off 10, indices 4, 7, 9 become 14, 17, 19.
    ''' </summary>
    Public Sub AdjustOffset(ByVal Off As Integer)
        Dim nPoly As Integer
        Dim nPoint As Integer
        If Count = 0 Then Exit Sub
        For nPoly = 0 To Count - 1
            For nPoint = 0 To Polygons(nPoly).NumPoints - 1
                Polygons(nPoly).Points(nPoint) = _
                    Polygons(nPoly).Points(nPoint) + Off
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shifts the four indices of each record in the QuadPolyList passed in, not this list's own
    ''' polygons. With Off 10, a record 1, 2, 3, 1 becomes 11, 12, 13, 11.
    ''' </summary>
    Public Sub AdjustOffsetQuads(ByVal Off As Integer, ByRef oQuadPolyLst As QuadPolyList)
        Dim Idx As Integer
        If oQuadPolyLst.Count = 0 Then Exit Sub
        For Idx = 0 To oQuadPolyLst.Count - 1
            oQuadPolyLst.Polygons(Idx).P1 = _
                oQuadPolyLst.Polygons(Idx).P1 + Off
            oQuadPolyLst.Polygons(Idx).P2 = _
                oQuadPolyLst.Polygons(Idx).P2 + Off
            oQuadPolyLst.Polygons(Idx).P3 = _
                oQuadPolyLst.Polygons(Idx).P3 + Off
            oQuadPolyLst.Polygons(Idx).P4 = _
                oQuadPolyLst.Polygons(Idx).P4 + Off
            My.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Copies position and normal of each referenced vector into Coords, then rescales and shifts
    ''' each polygon and removes the ones it cannot use. Returns the concatenated messages, which
    ''' are empty when nothing was dropped. With Count 0 it exits before assigning a result, so it
    ''' returns Nothing.
    ''' </summary>
    Public Function AddCoordsFromVectorList(ByRef Vectlist As VectorList) As String
        Dim nPoly As Integer
        Dim nPoint As Integer
        Dim FirstRec As Boolean
        Dim Err As Boolean
        Dim ErrCnt As Integer
        Dim iX, iY, iZ As Object
        Dim MaxD, dX, dY, dZ As Double
        Dim F As Integer
        Dim iNx, iNy, iNz As Object
        Dim iLX, iLY, iLZ, iSx, iSy, iSz As Object
        Dim iLen As Object
        Dim MM_X, MI_X, MM_Y, MI_Y, MM_Z, MI_Z, K As Double
        Dim sMsg As String = ""
        If Count = 0 Then Exit Function
        ErrCnt = 0
        For nPoly = 0 To Count - 1
            FirstRec = True
            Err = False
            For nPoint = 0 To Polygons(nPoly).NumPoints - 1
                ' An index at or above Vectlist.Count marks the polygon as bad, but the loop goes
                ' on, so the remaining valid points are still copied.
                If Vectlist.Count > Polygons(nPoly).Points(nPoint) Then
                    iX = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).X
                    iY = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).Y
                    iZ = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).Z
                    iNx = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).NX
                    iNy = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).NY
                    iNz = Vectlist.Vectors(Polygons(nPoly).Points(nPoint)).NZ
                    ' The first valid point seeds the minimum and maximum of each axis for this
                    ' polygon; later points widen them.
                    If FirstRec Then
                        MI_X = iX
                        MI_Y = iY
                        MI_Z = iZ
                        K = iX
                        MM_X = iX
                        MM_Y = iY
                        MM_Z = iZ
                        If iY < K Then K = iY
                        If iZ < K Then K = iZ
                        FirstRec = False
                    Else
                        If iX < MI_X Then MI_X = iX
                        If iY < MI_Y Then MI_Y = iY
                        If iZ < MI_Z Then MI_Z = iZ
                        If iX > MM_X Then MM_X = iX
                        If iY > MM_Y Then MM_Y = iY
                        If iZ > MM_Z Then MM_Z = iZ
                        If MI_X < K Then K = MI_X
                        If MI_Y < K Then K = MI_Y
                        If MI_Z < K Then K = MI_Z
                    End If
                    Polygons(nPoly).Coords(nPoint).X = iX
                    Polygons(nPoly).Coords(nPoint).Y = iY
                    Polygons(nPoly).Coords(nPoint).Z = iZ
                    Polygons(nPoly).Coords(nPoint).NX = iNx
                    Polygons(nPoly).Coords(nPoint).NY = iNy
                    Polygons(nPoly).Coords(nPoint).NZ = iNz
                Else
                    Err = True
                End If
                My.Application.DoEvents()
            Next
            ' A polygon with any bad reference gets Ignore = 1 and a message, and is removed in
            ' the compaction pass below.
            If Err Then
                ErrCnt = ErrCnt + 1
                Polygons(nPoly).Ignore = 1
                sMsg = sMsg & _
                       "- A Data Point of Polygon ID: " & nPoly & " References to a None Existing Data Point Definiton. The Polygon will be ignored and NOT converted."
            Else
                ' MaxD ends as the smallest nonzero extent among dX, dY, dZ, or 0 if all three are
                ' zero. With dX 0, dY 5, dZ 2: MaxD starts at 0, takes dY (5) because MaxD is 0,
                ' then dZ (2) because 2 is smaller and nonzero.
                dX = MM_X - MI_X
                dY = MM_Y - MI_Y
                dZ = MM_Z - MI_Z
                MaxD = dX
                If (dY < MaxD And dY <> 0) Or MaxD = 0 Then MaxD = dY
                If (dZ < MaxD And dZ <> 0) Or MaxD = 0 Then MaxD = dZ
                F = 1
                ' All points coincide, so the polygon is dropped. Otherwise an extent below 1000
                ' sets F = CInt(1000 / MaxD): MaxD 2 gives F 500, and MaxD 3 gives 333. An
                ' extremely small MaxD makes CInt raise an OverflowException.
                If MaxD = 0 Then
                    Err = True : Polygons(nPoly).Ignore = 1
                    ErrCnt = ErrCnt + 1
                    sMsg = sMsg & _
                     "- Polygon ID: " & nPoly & " is a POint."
                ElseIf MaxD < 1000 Then
                    F = CInt(1000 / MaxD)
                End If
                Dim XOff, YOff, ZOff As Double
                XOff = 0 : YOff = 0 : ZOff = 0
                ' A negative minimum is shifted to 1 on that axis. MI_X = -4 gives XOff 5, so the
                ' smallest X becomes 1 and, with F 500, ends at 500.
                If MI_X < 0 Then XOff = Math.Abs(MI_X) + 1
                If MI_Y < 0 Then YOff = Math.Abs(MI_Y) + 1
                If MI_Z < 0 Then ZOff = Math.Abs(MI_Z) + 1

                ' Coords are rewritten only when scaling or shifting changes something. When
                ' nothing changes, the normals copied from the VectorList stay in place.
                If Not Err And (F <> 1 Or XOff <> 0 Or YOff <> 0 Or ZOff <> 0) Then
                    For nPoint = 0 To Polygons(nPoly).NumPoints - 1
                        iLX = (Polygons(nPoly).Coords(nPoint).X + XOff) * F
                        iLY = (Polygons(nPoly).Coords(nPoint).Y + YOff) * F
                        iLZ = (Polygons(nPoly).Coords(nPoint).Z + ZOff) * F
                        ' Each normal is replaced by the unit vector from the origin to the
                        ' transformed position. A position of (3, 0, 4) has length 5 and gives the
                        ' normal (0.6, 0, 0.8); a zero-length position keeps a zero normal.
                        iLen = Math.Sqrt(Math.Pow(iLX, 2) + Math.Pow(iLY, 2) + Math.Pow(iLZ, 2))
                        If iLen <> 0 Then
                            iSx = CDbl(iLX) / iLen
                            iSy = CDbl(iLY) / iLen
                            iSz = CDbl(iLZ) / iLen
                        Else
                            iSx = iLX
                            iSy = iLY
                            iSz = iLZ
                        End If
                        Polygons(nPoly).Coords(nPoint).X = iLX
                        Polygons(nPoly).Coords(nPoint).Y = iLY
                        Polygons(nPoly).Coords(nPoint).Z = iLZ
                        Polygons(nPoly).Coords(nPoint).NX = iSx
                        Polygons(nPoly).Coords(nPoint).NY = iSy
                        Polygons(nPoly).Coords(nPoint).NZ = iSz
                    Next
                End If
            End If

            My.Application.DoEvents()
        Next

        If ErrCnt > 0 Then
            ' Walks from the end so that removing an entry does not shift entries not yet
            ' examined. With Count 4 and entries 1 and 3 ignored, entry 3 is simply cut (Count 3),
            ' then entry 2 moves down to 1 (Count 2), leaving the old entries 0 and 2.
            For nPoly = Count - 1 To 0 Step -1
                If Polygons(nPoly).Ignore = 1 Then
                    If nPoly < Count - 1 Then
                        For nPoint = nPoly + 1 To Count - 1
                            ' Every later polygon moves down one slot field by field, including
                            ' its own Ignore flag, so each removal costs a pass over the rest of
                            ' the list.
                            Polygons(nPoint - 1).Coords = Polygons(nPoint).Coords
                            Polygons(nPoint - 1).Points = Polygons(nPoint).Points
                            Polygons(nPoint - 1).Color = Polygons(nPoint).Color
                            Polygons(nPoint - 1).Comment = Polygons(nPoint).Comment
                            Polygons(nPoint - 1).ColorID = Polygons(nPoint).ColorID
                            Polygons(nPoint - 1).Alpha = Polygons(nPoint).Alpha
                            Polygons(nPoint - 1).Shadow = Polygons(nPoint).Shadow
                            Polygons(nPoint - 1).MatName = Polygons(nPoint).MatName
                            Polygons(nPoint - 1).Ignore = Polygons(nPoint).Ignore
                            Polygons(nPoint - 1).NumPoints = Polygons(nPoint).NumPoints

                        Next
                    End If
                    ' The array is not shrunk, so slots from Count upward still hold earlier
                    ' contents.
                    Count = Count - 1
                End If
                My.Application.DoEvents()
            Next
            ' The spare slot at Count shared its arrays with the last polygon; a fresh one keeps
            ' the next Add from writing into that polygon.
            Polygons(Count) = New AnyPolygon
        End If
        ' Messages from both the bad-reference and single-point checks, in polygon order.
        AddCoordsFromVectorList = sMsg
    End Function

    ''' <summary>
    ''' Reads Coords, so AddCoordsFromVectorList must run first. VM is declared As Object, so every
    ''' VectorMath call is late-bound. For a polygon that isPolyFlat rejects, the angle between its
    ''' face normal and (0, 0, 1) is taken from the dot product via ArcCos. That angle goes into
    ''' RotX and/or RotZ, and RotX gains 180 degrees when isPolyClockWise reports False.
    ''' </summary>
    Public Sub AdjustPolyOrientation()
        Dim nPoly As Integer
        Dim nPoint As Integer
        Dim AngleC As Double
        Dim iNewX, iNewY, iNewZ As Double
        Dim FNV As Structures.Vertex
        Dim iAngle As Double
        Dim VM As Object = New VectorMath
        If Count = 0 Then Exit Sub
        Dim CPV As Structures.Vertex
        Dim iNx, iNy, iNz As Double
        Dim iPx, iPy, iPz As Double
        Dim RotX, RotZ As Double
        Dim iStartDir As Structures.Vertex
        iStartDir = VM.VectorInput(0, 0, 1)
        For nPoly = 0 To Count - 1
            iAngle = 0 : RotX = 0 : RotZ = 0
            If VM.isPolyFlat(Polygons(nPoly).Coords, Polygons(nPoly).NumPoints) = False Then
                FNV = VM.FaceNormal(Polygons(nPoly).Coords, Polygons(nPoly).NumPoints)
                CPV = VM.VectorCrossProduct(FNV, iStartDir)
                AngleC = VM.VectorDotProduct(FNV, iStartDir)
                iAngle = VM.RadianToDegree(VM.ArcCos(AngleC))
                ' Math.Abs returns a number that converts to a Boolean, so any nonzero
                ' cross-product component selects that rotation. When both the X and Y components
                ' are nonzero, RotX and RotZ get the same angle.
                If Math.Abs(CPV.X) Then RotX = iAngle
                If Math.Abs(CPV.Y) Then RotZ = iAngle
                'Ok. Now we need to measure if it is clockwise or counter clockwise.
                If VM.isPolyClockWise(Polygons(nPoly).Coords, Polygons(nPoly).NumPoints) = False Then RotX = RotX + 180
            Else
                ' A polygon that isPolyFlat accepts is only flipped by 180 degrees about X when it
                ' is not clockwise.
                If VM.isPolyClockWise(Polygons(nPoly).Coords, Polygons(nPoly).NumPoints) = False Then RotX = 180
            End If

            ' Normals and positions get the same RotX and RotZ, with the same constant trailing
            ' arguments.
            If RotX <> 0 Or RotZ <> 0 Then
                For nPoint = 0 To Polygons(nPoly).NumPoints - 1
                    iNx = Polygons(nPoly).Coords(nPoint).NX
                    iNy = Polygons(nPoly).Coords(nPoint).NY
                    iNz = Polygons(nPoly).Coords(nPoint).NZ
                    iPx = Polygons(nPoly).Coords(nPoint).X
                    iPy = Polygons(nPoly).Coords(nPoint).Y
                    ' The original components are saved first because X is overwritten before Y
                    ' and Z are computed, and those two calls need the unrotated X.
                    iPz = Polygons(nPoly).Coords(nPoint).Z

                    ' The results are stored in Double variables, so each rotated component keeps
                    ' its fraction.
                    iNewX = VM.CalcXTransRot(iNx, iNy, iNz, RotX, RotZ, 0, 1, 1, 1, 0)
                    iNewY = VM.CalcYTransRot(iNx, iNy, iNz, RotX, RotZ, 0, 1, 1, 1, 0)
                    iNewZ = VM.CalcZTransRot(iNx, iNy, iNz, RotX, RotZ, 0, 1, 1, 1, 0)
                    Polygons(nPoly).Coords(nPoint).NX = iNewX
                    Polygons(nPoly).Coords(nPoint).NY = iNewY
                    Polygons(nPoly).Coords(nPoint).NZ = iNewZ

                    Polygons(nPoly).Coords(nPoint).X = VM.CalcXTransRot(iPx, iPy, iPz, RotX, RotZ, 0, 1, 1, 1, 0)
                    Polygons(nPoly).Coords(nPoint).Y = VM.CalcYTransRot(iPx, iPy, iPz, RotX, RotZ, 0, 1, 1, 1, 0)
                    Polygons(nPoly).Coords(nPoint).Z = VM.CalcZTransRot(iPx, iPy, iPz, RotX, RotZ, 0, 1, 1, 1, 0)
                Next
            End If
            My.Application.DoEvents()
        Next
        ' One VectorMath instance serves every polygon and is released only after the loop.
        VM.Terminate()
        VM = Nothing
    End Sub

    ''' <summary>
    ''' Builds a new QuadPolyList with four indices per record. One point is repeated four times;
    ''' two points become P0, P0, P1, P1; a triangle repeats P0 as the fourth index; a quad is
    ''' copied as is. Larger polygons, and NumPoints 0, go to Case Else, where each triangle from
    ''' triangulate is stored with P4 = P1. MatName and Color are not passed on, and with Count 0
    ''' the list is returned empty.
    ''' </summary>
    Public Function CreateQuadPolyList() As QuadPolyList
        Dim nPoly As Integer
        Dim nTriPoly As Integer
        Dim Q As Object = New QuadPolyList
        Dim xT As Triangulation
        Dim xTL As TriList
        Dim P1, P2, P3, P4 As Object
        If Count = 0 Then
            Return Q
        End If

        'Loop the polygons and create the quads from them.
        'It can be that a none quad polygon is added. In that case, it will be triangulated
        For nPoly = 0 To Count - 1
            Select Case Polygons(nPoly).NumPoints
                ' Add never stores fewer than three fields, so cases 1 and 2 only arise when
                ' Polygons is written directly.
                Case 1
                    Q.Add(Polygons(nPoly).Points(0), _
                          Polygons(nPoly).Points(0), _
                          Polygons(nPoly).Points(0), _
                          Polygons(nPoly).Points(0), _
                          Polygons(nPoly).ColorID, _
                          Polygons(nPoly).Alpha, _
                          Polygons(nPoly).Shadow, _
                          Polygons(nPoly).Comment)
                Case 2
                    Q.Add(Polygons(nPoly).Points(0), _
                         Polygons(nPoly).Points(0), _
                         Polygons(nPoly).Points(1), _
                         Polygons(nPoly).Points(1), _
                          Polygons(nPoly).ColorID, _
                          Polygons(nPoly).Alpha, _
                          Polygons(nPoly).Shadow, _
                          Polygons(nPoly).Comment)
                Case 3
                    Q.Add(Polygons(nPoly).Points(0), _
                          Polygons(nPoly).Points(1), _
                          Polygons(nPoly).Points(2), _
                         Polygons(nPoly).Points(0), _
                          Polygons(nPoly).ColorID, _
                          Polygons(nPoly).Alpha, _
                          Polygons(nPoly).Shadow, _
                          Polygons(nPoly).Comment)
                Case 4
                    Q.Add(Polygons(nPoly).Points(0), _
                         Polygons(nPoly).Points(1), _
                         Polygons(nPoly).Points(2), _
                         Polygons(nPoly).Points(3), _
                         Polygons(nPoly).ColorID, _
                         Polygons(nPoly).Alpha, _
                         Polygons(nPoly).Shadow, _
                         Polygons(nPoly).Comment)
                Case Else
                    'Need to be triangulated.
                    xT = New Triangulation
                    xTL = xT.triangulate(Polygons(nPoly))
                    For nTriPoly = 0 To xTL.Count - 1
                        P1 = xTL.Triangles(nTriPoly).P1
                        P2 = xTL.Triangles(nTriPoly).P2
                        P3 = xTL.Triangles(nTriPoly).P3
                        P4 = P1
                        Q.Add(P1, P2, P3, P4, Polygons(nPoly).ColorID, _
                                              Polygons(nPoly).Alpha, _
                                              Polygons(nPoly).Shadow, _
                                              Polygons(nPoly).Comment)
                    Next
                    xT.Terminate()
                    xTL = Nothing
                    xT = Nothing
            End Select
            My.Application.DoEvents()
        Next
        Return Q

    End Function

    ''' <summary>
    ''' Builds a fixed-width text table of the list. When oDmp is given, text goes out in chunks
    ''' through oDmp.Write (late-bound) and the result is left unassigned, so it is Nothing. Without
    ''' oDmp, the whole text is returned. Errors within a record are logged to the console and that
    ''' part is skipped; an error outside them returns "".
    ''' </summary>
    Public Function DebugDump(ByVal iIndent As Integer, Optional ByVal oDmp As Object = Nothing) As String
        Try
            Dim HasDmp As Boolean = True
            Try : If oDmp Is Nothing Then HasDmp = False
            Catch ex As Exception : Console.WriteLine("Object check") : End Try
            Dim sDump As String = ""
            sDump = sDump & Space(iIndent) & "Count=" & Count & vbCrLf
            sDump = sDump & Space(iIndent) & "MinPoint=" & MinPoint.ToString & " | MaxPoint=" & MaxPoint.ToString & vbCrLf
            sDump = sDump & Space(iIndent) & vbCrLf
            sDump = sDump & Space(iIndent) & "============================================================" & vbCrLf
            sDump = sDump & Space(iIndent) & "Polygons" & vbCrLf
            sDump = sDump & Space(iIndent) & "============================================================" & vbCrLf
            If Count = 0 Then
                sDump = sDump & Space(iIndent) & "no-data" & vbCrLf
                If HasDmp Then
                    oDmp.Write(sDump)
                    sDump = ""
                End If
                If Not HasDmp Then DebugDump = sDump
                Exit Function
            Else
                Try
                    If HasDmp Then
                        oDmp.Write(sDump)
                        sDump = ""
                    End If
                Catch ex As Exception
                    Console.WriteLine("Writing")
                End Try
            End If
            Dim nPoly As Integer
            Dim nCoord As Integer
            For nPoly = 0 To Count - 1
                Try
                    ' The record number is left-justified and padded to 10 characters.
                    sDump = sDump & Space(iIndent) & "Record: " & Left(nPoly.ToString & Space(10), 10) & vbCrLf
                    sDump = sDump & Space(iIndent) & "==================" & vbCrLf
                    sDump = sDump & Space(iIndent) & "NumPoints=" & Polygons(nPoly).NumPoints.ToString & " | Comment=" & Polygons(nPoly).Comment & vbCrLf
                    sDump = sDump & Space(iIndent) & "ColorID=" & Polygons(nPoly).ColorID.ToString & " | Alpha=" & Polygons(nPoly).Alpha.ToString & vbCrLf
                    sDump = sDump & Space(iIndent) & "Shadow=" & Polygons(nPoly).Shadow.ToString & " | MatName=" & Polygons(nPoly).MatName & " | Ignore=" & Polygons(nPoly).Ignore.ToString & vbCrLf
                    sDump = sDump & Space(iIndent) & "Color.R=" & Polygons(nPoly).Color.R.ToString & " | Color.G=" & Polygons(nPoly).Color.G.ToString & " | Color.B=" & Polygons(nPoly).Color.B.ToString & vbCrLf
                    sDump = sDump & Space(iIndent) & vbCrLf
                    sDump = sDump & Space(iIndent + 3) & "Points & Coords:" & vbCrLf
                    sDump = sDump & "#    | Points Value|       Coords |x           |Y           |Z           "
                    sDump = sDump & "|Nx          |NY          |NZ          |Vx          |VY          |VZ          "
                    sDump = sDump & "|DX      |DY      |StatusFlag  |Repl    |OldID   |Comment " & vbCrLf
                    ' The separator under the column header is 233 dashes wide.
                    sDump = sDump & Space(iIndent + 3) & Replace(Space(233), " ", "-") & vbCrLf
                Catch ex As Exception
                    Console.WriteLine("Polygon idx " & nPoly)
                End Try
                Try
                    If HasDmp Then
                        oDmp.Write(sDump)
                        sDump = ""
                    End If
                Catch ex As Exception
                    Console.WriteLine("Writing")
                End Try
                ' A polygon with no points prints "no-data" instead of rows.
                If Polygons(nPoly).NumPoints = 0 Then
                    sDump = sDump & Space(iIndent) & "no-data" & vbCrLf
                    If HasDmp Then
                        oDmp.Write(sDump)
                        sDump = ""
                    End If
                Else

                    For nCoord = 0 To Polygons(nPoly).NumPoints - 1
                        Try
                            ' Each value is padded with spaces and cut with Left to its column
                            ' width: an X of 12.5 becomes "12.5" plus 8 spaces. A longer value
                            ' such as 0.123456789012 is cut to "0.1234567890".
                            sDump = sDump & Space(iIndent + 3) & Left(nCoord.ToString & Space(5), 5) & "|"
                            ' The point index is right-aligned in 13 characters, and the Coords
                            ' column is always 14 blanks.
                            sDump = sDump & Right(Space(13) & Polygons(nPoly).Points(nCoord).ToString, 13) & "|" & Space(14) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).X.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).Y.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).Z.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).NX.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).NY.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).NZ.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).VX.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).VY.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).VZ.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).DX.ToString & Space(8), 8) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).DY.ToString & Space(8), 8) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).StatusFlag.ToString & Space(12), 12) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).Repl.ToString & Space(8), 8) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).OldID.ToString & Space(8), 8) & "|"
                            sDump = sDump & Left(Polygons(nPoly).Coords(nCoord).Comment & Space(32), 32) & vbCrLf
                        Catch ex As Exception
                            Console.WriteLine("Coords idx " & nCoord)
                        End Try
                    Next
                End If
                Try
                    If HasDmp Then
                        oDmp.Write(sDump)
                        sDump = ""
                    End If
                Catch ex As Exception
                    Console.WriteLine("Writing")
                End Try
            Next
            If Not HasDmp Then DebugDump = sDump
        Catch ex As Exception
            Console.WriteLine("Error During DebugDump of AnyPolygonList")
            Return ""
        End Try
    End Function

End Class
End Namespace
