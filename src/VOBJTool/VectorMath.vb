' Collects the geometry helpers used on polygons: orientation and flatness tests, Newell face
' normals, cross and dot products, angle conversion and a convexity test, plus a quicksort that
' keeps the fields of a two-dimensional array together. The constructor fills sine and cosine
' tables for whole degrees 0 to 360, and the three Calc*TransRot functions read those tables, so
' their angles are rounded to whole degrees and must fall in that range. Together those functions
' scale a point, rotate it about Z, then Y, then X, and add an offset, and Calc2DX and Calc2DY
' then shift the result by depth and center it on a canvas. isPolyConvex builds on CrossProduct,
' vorzeichen and a fixed 45-degree rotation, and getAngleBetweenLinesVect builds on invCos and
' RadianToDegree.
Option Compare Text
Option Explicit On
Imports VOBJTool.Structures

Namespace VOBJTool
Public Class VectorMath
    Public PI As Double = Math.PI
    ''' <summary>
    ''' Divisor for depth in Calc2DX and Calc2DY; 360 times the square root of PI is about 638, so a
    ''' depth of about 638 moves a projected point by one pixel.
    ''' </summary>
    Private Constant As Double = 360 * Math.Sqrt(PI)
    ''' <summary>
    ''' Indexed by whole degrees, with 361 entries so that 360 is a valid index and gives the same
    ''' values as 0.
    ''' </summary>
    Private arrsin(360) As Double
    Private arrcos(360) As Double

    ''' <summary>
    ''' Fills the tables once per instance, so every rotation call after this reads them instead of
    ''' calling Math.Sin or Math.Cos.
    ''' </summary>
    Sub New()
        Dim i As Integer
        For i = 0 To 360
            arrsin(i) = Math.Sin(i * PI / 180)
            arrcos(i) = Math.Cos(i * PI / 180)
        Next
    End Sub

    ''' <summary>
    ''' After this the tables are Nothing, so a Calc*TransRot call on this instance would fail.
    ''' </summary>
    Sub Terminate()
        arrsin = Nothing
        arrcos = Nothing
    End Sub

    ' Helper Function for IsClockwise
    ' Orientation Test
    ' Via Vector Method
    Public Function isPolyClockWise(ByVal aCoords() As Vertex, ByVal NumPoints As Integer) As Double
        ' Shoelace sum over the NX and NY components, closing the ring by pairing the last point
        ' with the first, and returning the signed area rather than a Boolean. Example:
        ' (0,0),(1,0),(1,1),(0,1) gives terms 0, 1, 1, 0, so 2 times 0.5 = 1, and the reverse
        ' order gives -1.
        Dim Result As Double = 0
        Dim retval As Double
        Dim i As Integer
        For i = 0 To NumPoints - 1
            Dim v As Double
            If i = NumPoints - 1 Then
                v = aCoords(i).NX * aCoords(0).NY - aCoords(0).NX _
                                * aCoords(i).NY
            Else
                v = aCoords(i).NX * aCoords(i + 1).NY - aCoords(i + 1).NX _
                                * aCoords(i).NY
            End If

            Result = Result + v
        Next i

        retval = Result * 0.5
        Return retval
    End Function

    ''' <summary>
    ''' The polygon counts as flat only when every NZ exactly equals the first one, with no
    ''' tolerance; zero or one point returns True.
    ''' </summary>
    Public Function isPolyFlat(ByVal aCoords() As Vertex, ByVal NumPoints As Integer) As Boolean
        Dim first As Double
        For i As Integer = 0 To NumPoints - 1
            If i = 0 Then
                first = aCoords(i).NZ
            Else
                If first <> aCoords(i).NZ Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Both conversions use the PI field: PI gives 180 here, and 90 gives PI/2 in DegreeToRadian.
    ''' </summary>
    Function RadianToDegree(ByVal AngleRadian As Double) As Double
        '180 grad = 1 pi
        'x grad = Radian
        Dim x As Double
        x = AngleRadian * 180 / PI
        Return x
    End Function

    Function DegreeToRadian(ByVal AngleDegree As Double) As Double
        '180 grad = 1 pi
        'x grad = Radian
        Dim x As Double
        x = AngleDegree * PI / 180
        Return x
    End Function

    ' Returns Normalized Normal Vector
    ' Newell's Method
    Public Function FaceNormal(ByVal Coords() As Vertex, ByVal NumPoints As Integer) As Vertex

        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim Unit As Vertex
        Dim Sum As Vertex

        K = NumPoints - 1
        For I = 0 To K
            J = (I + 1) Mod (K + 1) ' Next Point
            Sum.X = Sum.X + (Coords(I).Y - Coords(J).Y) * (Coords(I).Z + Coords(J).Z)
            Sum.Y = Sum.Y + (Coords(I).Z - Coords(J).Z) * (Coords(I).X + Coords(J).X)
            Sum.Z = Sum.Z + (Coords(I).X - Coords(J).X) * (Coords(I).Y + Coords(J).Y)
        Next I
        Unit = Normalize(Sum)
        Return Unit
    End Function


    ' Return Normalized Vector
    Public Function Normalize(ByVal V As Vertex) As Vertex

        ' Components are rounded to four decimals, so the length can differ slightly from 1, and a
        ' zero-length input returns the zero vector instead of dividing by zero. Example: (3,4,0)
        ' has Mag 5 and gives (0.6,0.8,0).
        Dim Mag As Double
        Dim W As New Vertex

        Mag = Math.Sqrt(V.X ^ 2 + V.Y ^ 2 + V.Z ^ 2)

        If Mag <> 0 Then
            W.X = Math.Round(V.X / Mag, 4)
            W.Y = Math.Round(V.Y / Mag, 4)
            W.Z = Math.Round(V.Z / Mag, 4)
        Else
            W.X = 0
            W.Y = 0
            W.Z = 0
        End If

        Return W
    End Function


    ''' <summary>
    ''' Each component is the 2 by 2 determinant of the other two axes, with the middle one negated,
    ''' so (1,0,0) and (0,1,0) yield (0,0,1).
    ''' </summary>
    Public Function VectorCrossProduct(ByVal A As Vertex, ByVal B As Vertex) As Vertex

        Dim C As New Vertex

        C.X = Matrix2By2Determinant(A.Y, A.Z, B.Y, B.Z)
        C.Y = -1 * Matrix2By2Determinant(A.X, A.Z, B.X, B.Z)
        C.Z = Matrix2By2Determinant(A.X, A.Y, B.X, B.Y)

        Return C
    End Function

    Public Function Matrix2By2Determinant(ByVal A As Double, ByVal B As Double, ByVal C As Double, ByVal D As Double) As Double

        Return (A * D - B * C)
    End Function

    Public Function VectorDotProduct(ByVal A As Vertex, ByVal B As Vertex) As Double

        Return (A.X * B.X + A.Y * B.Y + A.Z * B.Z)
    End Function

    ''' <summary>
    ''' 2D cross product of (X1,Y1) and (X2,Y2); the argument order puts both X values first.
    ''' </summary>
    Public Function P2DXProd(ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double) As Double
        Return (X1 * Y2 - X2 * Y1)
    End Function
    ''' <summary>
    ''' Z of the cross product of the edge from point 1 to 2 with the edge from 2 to 3, taking all X
    ''' values as A and all Y values as B. Example: (0,0),(1,0),(1,1) gives 1*1 - 0*0 = 1, a left
    ''' turn; a right turn is negative and collinear points give 0.
    ''' </summary>
    Public Function CrossProduct(ByVal A1 As Double, ByVal A2 As Double, ByVal A3 As Double, ByVal B1 As Double, ByVal B2 As Double, ByVal B3 As Double) As Double
        Return (A2 - A1) * (B3 - B2) - (B2 - B1) * (A3 - A2)
    End Function

    ' compute arcos of x
    Public Function ArcCos(ByVal x As Double) As Double
        ' Uses acos(x) = atan(-x/sqrt(1-x²)) + pi/2, with 2*Atan(1) as pi/2; 1-x² is rounded to
        ' six places, so values within rounding of -1 or 1 take the end branches and return PI or
        ' 0. Inputs are expected in -1 to 1.
        x = CDbl(x)
        'periodicity 2*pi
        'fonction impaire
        'tan(theta) = x/sqrt(1-x²)
        Dim X0 As Double = Math.Round(-(x * x) + 1, 6)
        If X0 <> 0 Then
            Return Math.Atan(-x / Math.Sqrt(X0)) + 2 * Math.Atan(1)
        ElseIf x < 0 Then
            Return PI
        Else
            Return 0
        End If
    End Function
    Public Function VectorInput(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Vertex
        Dim ret As New Vertex
        ret.X = x
        ret.Y = y
        ret.Z = z
        Return ret
    End Function

    ''' <summary>
    ''' Shoelace formula for four points given as all X then all Y, returning the signed area.
    ''' Example: the unit square (0,0),(1,0),(1,1),(0,1) gives 1, and the same square listed the
    ''' other way gives -1.
    ''' </summary>
    Public Function isQuadClockWise(ByVal x1 As Double, ByVal x2 As Double, ByVal x3 As Double, ByVal x4 As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal y3 As Double, ByVal y4 As Double) As Double
        Dim d As Double = (x1 * y2 - x2 * y1 + x2 * y3 - x3 * y2 + x3 * y4 - x4 * y3 + x4 * y1 - x1 * y4) * 1 / 2
        Return d
    End Function


    ''' <summary>
    ''' Takes the Z of the cross product of the edges from point 1 to 2 and from 1 to 3; negative
    ''' means clockwise when Y points up. Example: (0,0),(0,1),(1,0) gives 0*0 - 1*1 = -1, so True,
    ''' while collinear points give 0 and return False.
    ''' </summary>
    Public Function IsTriangleClockwise(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal x3 As Double, ByVal y3 As Double) As Boolean
        Dim ax As Double = x2 - x1
        Dim ay As Double = y2 - y1
        Dim bx As Double = x3 - x1
        Dim by As Double = y3 - y1

        Dim cross As Vertex = VectorCrossProduct(VectorInput(ax, ay, 0), VectorInput(bx, by, 0))
        If cross.Z < 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sign function returning -1, 0 or 1; isPolyConvex uses it to compare turn directions.
    ''' </summary>
    Function vorzeichen(ByVal val As Double) As Integer
        If val = 0 Then Return 0
        If val > 0 Then
            Return 1
        Else
            Return -1
        End If
    End Function

    ''' <summary>
    ''' X row of the rotation Rx·Ry·Rz applied to the scaled point, a row in which anglex drops out.
    ''' Angles are degrees rounded by Math.Round, which rounds halves to even, so 44.5 reads entry
    ''' 44, and they must stay in 0 to 360 to index the tables. With all angles 0 the result is
    ''' x*scalex + xoff.
    ''' </summary>
    Function CalcXTransRot(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal anglex As Double, ByVal angley As Double, ByVal anglez As Double, ByVal scalex As Double, ByVal scaley As Double, ByVal scalez As Double, ByVal xoff As Double) As Double
        Dim cd, sd, ct, st As Double
        Dim res As Double

        cd = arrcos(Math.Round(angley))
        sd = arrsin(Math.Round(angley))
        ct = arrcos(Math.Round(anglez))
        st = arrsin(Math.Round(anglez))

        Dim x1, x2, x3 As Double
        x1 = (cd * ct * x * scalex)
        x2 = (cd * st * y * scaley)
        x3 = (sd * z * scalez)
        res = x1 - x2 + x3 + xoff
        Return res
    End Function
    ''' <summary>
    ''' Y row of the same Rx·Ry·Rz product, using all three angles; with all angles 0 it reduces to
    ''' y*scaley + yoff.
    ''' </summary>
    Function CalcYTransRot(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal anglex As Double, ByVal angley As Double, ByVal anglez As Double, ByVal scalex As Double, ByVal scaley As Double, ByVal scalez As Double, ByVal yoff As Double) As Double
        Dim cd, sd, ct, st, cx, sx As Double
        Dim res As Double
        cx = arrcos(Math.Round(anglex))
        sx = arrsin(Math.Round(anglex))
        cd = arrcos(Math.Round(angley))
        sd = arrsin(Math.Round(angley))
        ct = arrcos(Math.Round(anglez))
        st = arrsin(Math.Round(anglez))

        Dim x1, x2, x3 As Double
        x1 = ((cx * st + sx * sd * ct) * (x * scalex))
        x2 = ((cx * ct - sx * sd * st) * (y * scaley))
        x3 = (sx * cd * (z * scalez))
        res = x1 + x2 - x3 + yoff
        Return res
    End Function
    ''' <summary>
    ''' Z row of Rx·Ry·Rz; with anglex and angley both 0 and any anglez it reduces to z*scalez +
    ''' Zoff, since a rotation about Z leaves depth unchanged.
    ''' </summary>
    Function CalcZTransRot(ByVal x As Double, ByVal y As Double, ByVal z As Double, ByVal anglex As Double, ByVal angley As Double, ByVal anglez As Double, ByVal scalex As Double, ByVal scaley As Double, ByVal scalez As Double, ByVal Zoff As Double) As Double
        Dim cd, sd, ct, st, cx, sx As Double
        Dim res As Double

        cx = arrcos(Math.Round(anglex))
        sx = arrsin(Math.Round(anglex))
        cd = arrcos(Math.Round(angley))
        sd = arrsin(Math.Round(angley))
        ct = arrcos(Math.Round(anglez))
        st = arrsin(Math.Round(anglez))

        Dim x1, x2, x3 As Double
        x1 = ((sx * st - cx * sd * ct) * (x * scalex))
        x2 = ((sx * ct + cx * sd * st) * (y * scaley))
        x3 = (cx * cd * (z * scalez))
        res = x1 + x2 + x3 + Zoff
        Return res
    End Function
    ''' <summary>
    ''' Shifts X by depth divided by Constant, rounds, and adds half the canvas width to center the
    ''' origin. Example: vx = 100, vz = 638 and width 800 give 99 + 400 = 499; halves round to even,
    ''' so a width of 801 adds 400.
    ''' </summary>
    Function Calc2DX(ByVal vx As Double, ByVal vz As Double, ByVal CanvasWidth As Integer) As Integer
        Return (Math.Round(vx - (vz / Constant), 0) + Math.Round(CanvasWidth / 2, 0))
    End Function
    ''' <summary>
    ''' Same as Calc2DX on the vertical axis, with Y not flipped, so a larger vy gives a larger
    ''' screen Y.
    ''' </summary>
    Function Calc2DY(ByVal vy As Double, ByVal vz As Double, ByVal CanvasHeight As Integer) As Integer
        Return Math.Round(vy - (vz / Constant), 0) + Math.Round(CanvasHeight / 2, 0)
    End Function

    ''' <summary>
    ''' Builds a separate CoordsList from the X, Y and Z values of the first Numpoints entries, so
    ''' the rotation in isPolyConvex writes into the new list's entries.
    ''' </summary>
    Private Function ReplicateCoords(ByVal Coords As CoordsList, ByVal Numpoints As Integer) As CoordsList
        Dim ret As New CoordsList
        For i As Integer = 0 To Numpoints - 1
            ret.Add(Coords.Coords(i).X, Coords.Coords(i).Y, Coords.Coords(i).Z)
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Returns True for convex polygons, meaning every vertex turn from CrossProduct on X and Y has
    ''' one sign. Triangles, and quads whose first and last points coincide, count as convex without
    ''' testing. When any turn rounds to 0, the copy is rotated 45 degrees about X and Y and the
    ''' turns recomputed, and a remaining zero turn gives False. Example: the unit square has four
    ''' turns of 1 and returns True, while an L shape has a turn of -1 and returns False.
    ''' </summary>
    Public Function isPolyConvex(ByVal Coords As CoordsList, ByVal NumPoints As Integer) As Boolean
        Dim N As CoordsList
        N = ReplicateCoords(Coords, NumPoints)
        Dim I As Integer
        Dim Prev As Integer
        Dim Post As Integer
        Dim VertArr(3, 0) As Double
        Dim Valid As Boolean
        Dim RotNotFound As Boolean
        Dim OverlapFound As Boolean
        Dim x1, y1, z1 As Double
        Dim x As Integer
        Dim y As Integer

        ReDim VertArr(3, NumPoints - 1)
        For I = 0 To NumPoints - 1
            VertArr(0, I) = I + 1
            VertArr(1, I) = 0
            VertArr(2, I) = 0
            VertArr(3, I) = 0
        Next
        'Now I need to determine other same coordinates
        For I = NumPoints - 1 To 1 Step -1
            ' Row 0 starts as index+1, and each earlier copy of a point takes the label of its
            ' latest copy, so all copies share one label. Example: if points 0 and 3 match, both
            ' carry 4, which the quad test below relies on.
            For PostI As Integer = I To 0 Step -1
                If N.Coords(I).X = N.Coords(PostI).X And
                N.Coords(I).Y = N.Coords(PostI).Y And
                N.Coords(I).Z = N.Coords(PostI).Z Then
                    VertArr(0, PostI) = VertArr(0, I)
                End If
            Next
        Next
        OverlapFound = False
        ' Row 1 gets each vertex's turn from its neighbours, wrapping at both ends, rounded to two
        ' decimals.
        For I = 0 To NumPoints - 1
            Post = (I + 1) Mod NumPoints
            If I = 0 Then ' frist vertex
                Prev = NumPoints - 1
            Else
                Prev = I - 1
            End If
            ' check to see if cross is smaller than 0.01
            ' and if so set vertex to zero

            VertArr(1, I) = Math.Round(CrossProduct(N.Coords(Prev).X, N.Coords(I).X, N.Coords(Post).X, _
            N.Coords(Prev).Y, N.Coords(I).Y, N.Coords(Post).Y), 2)

            ' if a vertex is on the same line
            If VertArr(1, I) = 0 Then
                OverlapFound = True
            End If
        Next
        Valid = True
        If (NumPoints = 3 OrElse (NumPoints = 4 AndAlso VertArr(0, 0) = VertArr(0, 3))) Then
            Valid = False
        Else
            If OverlapFound Then
                For I = 0 To NumPoints - 1
                    Dim ObjResult As Object
                    x1 = N.Coords(I).X
                    y1 = N.Coords(I).Y
                    z1 = N.Coords(I).Z
                    ' The results go into Integer x and y, so the rotated X and Y are rounded to
                    ' whole numbers before the turns are recomputed.
                    x = CalcXTransRot(x1, y1, z1, 45, 45, 0, 1, 1, 1, 0)
                    y = CalcYTransRot(x1, y1, z1, 45, 45, 0, 1, 1, 1, 0)
                    ObjResult = CalcZTransRot(x1, y1, z1, 45, 45, 0, 1, 1, 1, 0)
                    N.Coords(I).X = x
                    N.Coords(I).Y = y
                    N.Coords(I).Z = CDbl(ObjResult)
                Next I
                OverlapFound = False
                For I = 0 To NumPoints - 1
                    Post = (I + 1) Mod NumPoints
                    If I = 0 Then ' frist vertex
                        Prev = NumPoints - 1
                    Else
                        Prev = I - 1
                    End If
                    ' check to see if cross is smaller than 0.01
                    ' and if so set vertex to zero

                    VertArr(1, I) = Math.Round(CrossProduct(N.Coords(Prev).X, N.Coords(I).X, N.Coords(Post).X, _
                    N.Coords(Prev).Y, N.Coords(I).Y, N.Coords(Post).Y), 2)

                    ' if a vertex is on the same line
                    If VertArr(1, I) = 0 Then
                        OverlapFound = True
                    End If
                Next
            End If
            For I = 0 To NumPoints - 1
                ' Row 2 holds each turn's sign; a zero reaches here only when the rotation did not
                ' remove it, and in that case the sign test below is skipped.
                VertArr(2, I) = vorzeichen(VertArr(1, I))
            Next
            If OverlapFound = False Then

                ' Any sign differing from the first clears RotNotFound, and all signs equal mark
                ' the polygon as convex.
                RotNotFound = True
                For I = 0 To NumPoints - 1
                    If I = 0 Then
                        z1 = VertArr(2, I)
                    Else
                        If (z1 <> VertArr(2, I)) Then
                            RotNotFound = False
                        End If
                    End If
                Next
                If RotNotFound Then Valid = False
            End If
        End If
        ' Valid is False for convex shapes, so this test inverts it.
        If Valid Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Angle in whole degrees, 0 to 180, at the common point between the rays to (X1,Y1) and
    ''' (X2,Y2), from the dot product over the product of lengths. If any two points coincide it
    ''' returns 0 before a zero length reaches the division. Example: common (0,0) with (1,0) and
    ''' (0,1) gives a dot of 0 and invCos(0) = PI/2, so 90.
    ''' </summary>
    Public Function getAngleBetweenLinesVect(ByVal commonX As Double, ByVal commonY As Double, ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double) As Double

        Dim a, b, c, d As Double
        Dim ret As Double
        If (commonY = Y1 And commonX = X1) Or (commonY = Y2 And commonX = X2) Or (Y1 = Y2 And X1 = X2) Then
            Return 0
        End If
        a = commonX - X1
        c = commonY - Y1

        b = commonX - X2
        d = commonY - Y2

        ret = Math.Round(RadianToDegree(invCos((a * b + c * d) / (Math.Sqrt(((a) ^ 2) + ((c) ^ 2)) * Math.Sqrt(((b) ^ 2) + ((d) ^ 2))))), 0)
        Return ret
    End Function
    Public Function invCos(ByVal X As Double) As Double

        ' Rounding can push a ratio for parallel lines slightly above 1, which returns 0, or below
        ' -1, which returns pi.
        If (X > 1) Then
            ' Exactly 1 also returns 0 directly, where the general formula would divide by zero.
            Return 0
        ElseIf (X = 1) Then
            Return 0
        ElseIf (X <= -1) Then
            Return PI
        Else
            Return Math.Atan((-X) / Math.Sqrt((-X) * X + 1)) + 2 * Math.Atan(1)
        End If
    End Function
    ''' <summary>
    ''' Sorts the records of a two-dimensional array in place, with the field as the first index and
    ''' the record as the second, ordering by row SortField ascending when AscDesc is 0 and
    ''' descending when 1. Every swap moves all fields of a record together. Array is a reference
    ''' type, so the caller's array is sorted and the same array is returned. Values pass through
    ''' String variables, and Option Compare Text makes string comparisons ignore case.
    ''' </summary>
    Function QuickSort(ByVal vec As Array, ByVal loBound As Int32, ByVal hiBound As Int32, ByVal SortField As Integer, ByVal AscDesc As Integer) As Array

        '00  Code to demonstrate quick sort algorithm
        '03  ByVal vec is array to be sorted
        '05  ByVal loBound is low index value (lowest value usually 0)
        '06  ByVal hiBound is high index value
        Dim textArr(UBound(vec)) As String
        Dim loSwap As Integer
        Dim hiSwap As Integer
        Dim temp As String
        Dim I As Integer
        Dim notDone As Boolean
        Dim doSwap As Boolean

        notDone = False

        While notDone = False
            '10      If fewer than two elements
            If hiBound - loBound = 1 Then
                '11          Then sort the two elements
                doSwap = False
                ' For a two-record range the pair is swapped when out of order for the chosen
                ' direction, and the general partition below still runs on it.
                If (AscDesc = 0 And vec(SortField, loBound) > vec(SortField, hiBound)) Then doSwap = True
                If (AscDesc = 1 And vec(SortField, loBound) < vec(SortField, hiBound)) Then doSwap = True
                If doSwap = True Then
                    For I = 0 To UBound(vec)
                        temp = vec(I, hiBound)
                        vec(I, hiBound) = vec(I, loBound)
                        vec(I, loBound) = temp
                    Next
                End If

            End If
            '14     ! \\ Copy pivot element to temporary variable.
            For I = 0 To UBound(vec)
                ' The middle record, the lower middle for an even span (for example 0 and 5 give
                ' 2), is swapped into loBound and its fields kept in textArr as the pivot.
                textArr(I) = vec(I, Int((loBound + hiBound) / 2))
                vec(I, Int((loBound + hiBound) / 2)) = vec(I, loBound)
                vec(I, loBound) = textArr(I)
            Next

            loSwap = loBound + 1
            hiSwap = hiBound
            '15     ! \\ Start swap loop.
            Do
                If AscDesc = 0 Then
                    '16     ! \\ Scan from low end until element >= pivot
                    '17     !    or end of scan region reached.

                    While (loSwap < hiSwap And vec(SortField, loSwap) <= textArr(SortField))
                        ' In ascending order the low scan stops at the first value above the pivot
                        ' and the high scan at the first value not above it, and that out-of-place
                        ' pair is swapped below.
                        loSwap += 1
                    End While

                    '18     ! \\ Scan from high end until element <= pivot
                    '19     !    or end of scan region reached.
                    While (vec(SortField, hiSwap) > textArr(SortField))
                        hiSwap -= 1
                    End While
                End If
                If AscDesc = 1 Then
                    ' Descending order mirrors the ascending scans with the comparisons reversed.
                    While (loSwap < hiSwap And vec(SortField, loSwap) >= textArr(SortField))
                        loSwap += 1
                    End While

                    While (vec(SortField, hiSwap) < textArr(SortField))
                        hiSwap -= 1
                    End While
                End If

                If loSwap < hiSwap Then
                    For I = 0 To UBound(vec)
                        temp = vec(I, loSwap)
                        vec(I, loSwap) = vec(I, hiSwap)
                        vec(I, hiSwap) = temp
                    Next
                End If
            Loop While loSwap < hiSwap
            '20     ! \\ Place pivot in between two switch partitions.
            For I = 0 To UBound(vec)
                ' hiSwap now marks the last record that belongs before the pivot, so the pivot
                ' goes there and that record moves to loBound.
                vec(I, loBound) = vec(I, hiSwap)
                vec(I, hiSwap) = textArr(I)
            Next
            '21     ! \\ a: Sort the partition with the lesser values,
            '22     ! \\ b: sort the partition with the greater values.
            If loBound < hiSwap - 1 Then
                ' Recurses only into the upper part and loops on the lower part by lowering
                ' hiBound; when the lower part has fewer than two records, the loop moves to the
                ' upper part instead, and it ends when neither side has two records.
                If hiSwap + 1 < hiBound Then QuickSort(vec, hiSwap + 1, hiBound, SortField, AscDesc)
                hiBound = hiSwap - 1
            ElseIf hiSwap + 1 < hiBound Then
                loBound = hiSwap + 1
            Else
                notDone = True
            End If
        End While

        QuickSort = vec
    End Function

End Class
End Namespace
