' Builds text descriptions of 3D vector objects for the shape named in sobjectgen and writes them
' out through Interfaces.WriteFile. Each description is a header with Colors, Points and Surfaces
' counts, followed by Color, Data and Poly lines. A caller sets the public fields and then calls
' GenerateObject, which runs one generator. Most generators concatenate lines directly with
' DataPoints and PolyGons, which apply the ioff offsets and the ialpha and ishadow fields. The
' sphere and the Torus2 variants instead fill arrays through UpdateData, UpdatePoly and
' GenerateColors and format them with PrepareVOBJFile. Every generator ends in WriteOutFile, which
' appends an HTML report to ResponseMessage, and the sHd field carries PrepareVOBJFile's header to
' that report.
Option Compare Text
Option Strict Off
Option Explicit On
Namespace VOBJTool
''' <summary>
''' One instance holds every input as a public field and its scratch state as private fields, so a
''' run also sees whatever earlier runs left behind. WriteOutFile only appends to ResponseMessage,
''' and only the invalid-selection branch of GenerateObject replaces it.
''' </summary>
Public Class ClsObjGen
    ''' <summary>
    ''' Shape selector, matched in lower case by GenerateObject: sphere, torus, cube, pyramid,
    ''' torus2n, torus2l, torus2s, cylinder, gem, star, cone, grid, cog or para.
    ''' </summary>
    Public sobjectgen As String
    ''' <summary>
    ''' Output path, handed unchanged to Interfaces.WriteFile by WriteOutFile.
    ''' </summary>
    Public sout2 As String = "out.txt"
    ''' <summary>
    ''' Passed through to Interfaces.WriteFile. When True, WriteOutFile also skips every
    ''' ResponseMessage update, including the final Done line.
    ''' </summary>
    Public ForceOverwrite As Boolean = False

    ''' <summary>
    ''' Written into the Name= line of every header.
    ''' </summary>
    Public sobjname As String = "Object"

    ''' <summary>
    ''' Offsets for the object's position. DataPoints and the literal cube and pyramid points add
    ''' all three. UpdateData and GenerateTorus subtract ioffx and ioffz and add ioffy.
    ''' GenerateTorus2 adds all three after rounding.
    ''' </summary>
    Public ioffx As Double = 0
    Public ioffy As Double = 0
    Public ioffz As Double = 0
    ''' <summary>
    ''' Alpha value written into every Poly line. GenerateCog lowers it by 30 for two surfaces per
    ''' tooth and then restores it.
    ''' </summary>
    Public ialpha As Integer = 255
    ''' <summary>
    ''' Shade value written into Poly lines. PolyGons writes 0 instead when its NoAlpha argument is
    ''' nonzero, and GenerateCog raises the value by 5 for the flank surfaces.
    ''' </summary>
    Public ishadow As Integer = 10
    ''' <summary>
    ''' Color schema read by the sphere, both torus generators and the cylinder; their branches
    ''' cover the values 1 to 4.
    ''' </summary>
    Public iCschema As Integer = 1
    ''' <summary>
    ''' Lower ends of the red, green and blue range. Most gradients start from these values.
    ''' </summary>
    Public icminr As Integer = 100
    Public icming As Integer = 100
    Public icminb As Integer = 100
    ''' <summary>
    ''' Upper ends of the color range. Gradients climb towards these values or step down from them.
    ''' </summary>
    Public icmaxr As Integer = 255
    Public icmaxg As Integer = 255
    Public icmaxb As Integer = 255
    ''' <summary>
    ''' Base color read only by GenerateTorus, which subtracts position-dependent amounts from each
    ''' component.
    ''' </summary>
    Public icbasr As Integer = 200
    Public icbasg As Integer = 100
    Public icbasb As Integer = 100

    ''' <summary>
    ''' Size parameter whose meaning depends on the shape. It is the full cube edge when inp_segma
    ''' is 1 and the cell size for larger cubes and the grid. It is also the pyramid, gem and star
    ''' width, the cog depth, and the scale of the parallelohedra.
    ''' </summary>
    Public inp_width As Double = 100
    ''' <summary>
    ''' Height of the pyramid, cylinder and cone, and the distance between the gem tips. For the
    ''' star it is the spike length beyond the cube face.
    ''' </summary>
    Public inp_height As Double = 100
    ''' <summary>
    ''' Segment counts that mean different things per shape. inp_segma and inp_segmb give latitude
    ''' and longitude steps for the sphere, ring and tube divisions for the tori, and cells for the
    ''' grid. inp_segma alone gives sides of the cylinder and cone, cells per cube edge, cog teeth,
    ''' and the parallelohedron variant 1 to 4.
    ''' </summary>
    Public inp_segma As Integer = 2
    Public inp_segmb As Integer = 2
    ''' <summary>
    ''' In GenerateTorus, inp_segmc and inp_segmd subdivide each patch. GenerateTorus2 uses
    ''' inp_segmc as the number of lumps or spiral loops around the ring.
    ''' </summary>
    Public inp_segmc As Integer = 2
    Public inp_segmd As Integer = 2
    ''' <summary>
    ''' inp_radiusa is the radius of the sphere, cylinder and cone, the main radius of the tori, and
    ''' the cog tip radius. inp_radiusb is the tube radius in GenerateTorus2, the twist factor in
    ''' GenerateTorus and the cog root radius.
    ''' </summary>
    Public inp_radiusa As Double = 1
    Public inp_radiusb As Double = 1
    ''' <summary>
    ''' Amplitude. It divides the GenerateTorus scale, sets the lump or spiral size in
    ''' GenerateTorus2, and multiplies both cog radii.
    ''' </summary>
    Public inp_amp As Double = 1

    ''' <summary>
    ''' HTML text accumulated for the caller; see WriteOutFile.
    ''' </summary>
    Public ResponseMessage As String = ""

    ''' <summary>
    ''' Display name set by GenerateObject before each generator runs, so that WriteOutFile can name
    ''' the saved object.
    ''' </summary>
    Private ObjectTypeName As String = ""

    Private RAdj As Integer
    Private GAdj As Integer
    Private BAdj As Integer
    Private vmax As Integer
    Private pmax As Integer
    Private cmax As Integer
    ''' <summary>
    ''' Scratch color index shared by GenerateTorus and GenerateCone.
    ''' </summary>
    Private col As Integer
    ''' <summary>
    ''' Angle scratch written by GenerateTorus; the other generators declare their own local theta.
    ''' </summary>
    Private theta As Double
    ''' <summary>
    ''' Index of the first corner of the current quad in GenerateTorus.
    ''' </summary>
    Private plg As Integer
    ''' <summary>
    ''' Reentry guard: GenerateObject does nothing while this is True. The sphere, torus, Torus2,
    ''' cube, pyramid and cog generators set it, and each valid branch of GenerateObject clears it
    ''' afterwards. A call that arrives through DoEvents during those generators is therefore
    ''' ignored.
    ''' </summary>
    Private gbObjToolRunning As Boolean = False
    Private PI As Double = Math.PI
    ''' <summary>
    ''' Header text written by PrepareVOBJFile and read when GenerateSphere and GenerateTorus2 pass
    ''' it to WriteOutFile. The other generators shadow it with a local or use their own header
    ''' variable.
    ''' </summary>
    Private sHd As String = ""

    ''' <summary>
    ''' Records the display name, runs the matching generator and then clears the running flag. An
    ''' unknown name replaces ResponseMessage with an error and writes no file. While the flag is
    ''' set, the call returns with no effect.
    ''' </summary>
    Public Sub GenerateObject()
        If Not gbObjToolRunning Then
            ' Matching is done on the lowercased name, so any capitalisation of a listed shape is
            ' accepted.
            Select Case LCase(sobjectgen)
                Case "sphere"
                    ObjectTypeName = "Sphere"
                    GenerateSphere()
                    gbObjToolRunning = False
                Case "torus"
                    ObjectTypeName = "Torus"
                    GenerateTorus()
                    gbObjToolRunning = False
                Case "cube"
                    ObjectTypeName = "Cube"
                    GenerateCube()
                    gbObjToolRunning = False
                Case "pyramid"
                    ObjectTypeName = "Pyramide"
                    GeneratePyramide()
                    gbObjToolRunning = False
                ' The three Torus2 names share one generator. The argument selects the plain torus
                ' (1), a tube radius that varies around the ring (2), or a tube centre displaced
                ' around the ring (3).
                Case "torus2n"
                    ObjectTypeName = "Torus Type 2"
                    GenerateTorus2(1)
                    gbObjToolRunning = False
                Case "torus2l"
                    ObjectTypeName = "Lump Torus"
                    GenerateTorus2(2)
                    gbObjToolRunning = False
                Case "torus2s"
                    ObjectTypeName = "Spiral Torus"
                    GenerateTorus2(3)
                    gbObjToolRunning = False
                Case "cylinder"
                    ObjectTypeName = "Cylinder"
                    GenerateCylinder()
                    gbObjToolRunning = False
                Case "gem"
                    ObjectTypeName = "Gem"
                    GenerateGem()
                    gbObjToolRunning = False
                Case "star"
                    ObjectTypeName = "Star"
                    GenerateStar()
                    gbObjToolRunning = False
                Case "cone"
                    ObjectTypeName = "Cone"
                    GenerateCone()
                    gbObjToolRunning = False
                Case "grid"
                    ObjectTypeName = "Grid"
                    GenerateGrid()
                    gbObjToolRunning = False
                Case "cog"
                    ObjectTypeName = "Cog"
                    GenerateCog()
                    gbObjToolRunning = False
                Case "para"
                    ObjectTypeName = "Parallelohedron"
                    GenerateParallelohedron()
                    gbObjToolRunning = False
                ' This is the only branch that overwrites ResponseMessage instead of appending to
                ' it.
                Case Else
                    ResponseMessage = "<font color=red>Invalid Selection. Operation Aborted.<br></font>"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Builds a sphere in arrays in three stages. The top half is built ring by ring from the north
    ''' pole, an odd inp_segma adds a band across the equator, and the lower half comes from
    ''' mirroring every top point through the equator plane. Points go into aDta through UpdateData,
    ''' quads into aPly through UpdatePoly, and colors through GenerateColors, and PrepareVOBJFile
    ''' formats all three. inp_segma counts latitude steps from pole to pole and inp_segmb points
    ''' per ring.
    ''' </summary>
    Private Sub GenerateSphere()
        gbObjToolRunning = True
        ' From here on, any runtime error skips the failing statement and execution continues, so
        ' the file is still written.
        On Error Resume Next
        inp_segmb = Int(inp_segmb)
        inp_radiusa = CDbl(inp_radiusa)
        Dim SGA, SGB As Integer
        Dim aPly(,) As Integer
        Dim aDta(,) As Double
        Dim aCol(,) As Integer
        Dim i, j, ptCnt, CntPolyV As Integer
        Dim iCnt As Double
        Dim dg, ang As Double
        ' a1 and a1a are Integers, so the degree angles assigned to them below are rounded to
        ' whole degrees before UpdateData sees them. With inp_segmb = 7 the step is 51.43, and i =
        ' 3 gives 154.
        Dim a1, b1, a1a, b1a As Integer

        Dim iColor As Integer
        Dim cSPolyCnt As Integer
        Dim SGAdj, SGBHalf As Integer
        Dim half, iPlyCnt As Integer
        Dim sRes As String

        ' Number of rings in the top half. The lower half mirrors them, and an odd inp_segma
        ' leaves one extra band that spans the equator.
        half = Int(inp_segma / 2)

        Dim vec As Boolean
        If inp_segma Mod 2 <> 0 Then
            vec = True
        Else
            vec = False
        End If

        ' Quad count without the band. For inp_segma = 4 and inp_segmb = 6 it is 2*2*6 = 24, and
        ' adding the two poles gives CntPolyV = 26 points.
        ptCnt = (half * 2 * inp_segmb)

        cSPolyCnt = half
        ' Odd case with inp_segma = 5 and inp_segmb = 6: half = 2, giving 30 quads including six
        ' band quads. There are 26 points because the band adds none, and 3 colors.
        If vec Then
            cSPolyCnt = cSPolyCnt + 1
            ptCnt = ptCnt + inp_segmb
            CntPolyV = ptCnt - inp_segmb + 2
        Else
            CntPolyV = ptCnt + 2
        End If

        ' Schemas 2 and 3 alternate between two colors, so the palette shrinks to 2. Schemas 1 and
        ' 4 keep one color per ring.
        Select Case iCschema
            Case 1
            Case 2
                cSPolyCnt = 2
            Case 3
                cSPolyCnt = 2
            Case 4
        End Select

        ' dg is the latitude step and ang the longitude step, both in degrees.
        dg = 180 / inp_segma
        ang = 360 / inp_segmb

        ' The arrays are sized one past the counts. PrepareVOBJFile reads only the first CntPolyV
        ' points and ptCnt quads.
        ReDim aDta(3, CntPolyV)
        ReDim aPly(6, ptCnt)
        ReDim aCol(2, cSPolyCnt)

        j = 0
        b1 = 0
        a1 = 0
        a1a = 0
        iPlyCnt = 0

        ' Point 0 is the north pole, at angle 0 from the z axis.
        aDta = UpdateData(a1, a1a, b1, inp_radiusa, ioffx, ioffy, ioffz, aDta)
        ' The first ring occupies indices 1 to inp_segmb. Each of its points forms a triangle with
        ' the pole, stored as a quad whose last two corners are both point 0.
        j = 1
        For i = 0 To inp_segmb - 1
            a1 = i * ang
            a1a = j * dg
            b1 = b1 + 1
            aDta = UpdateData(a1, a1a, b1, inp_radiusa, ioffx, ioffy, ioffz, aDta)
            ' The last point of the ring closes back to point 1.
            If i = inp_segmb - 1 Then
                SGA = b1
                SGB = 1
                SGAdj = 0
                SGBHalf = 0
            Else
                SGA = b1
                SGB = b1 + 1
                SGAdj = 0
                SGBHalf = 0
            End If
            If (iCschema = 1) Or (iCschema = 4) Then
                iColor = 1              'rotating color
            End If
            If (iCschema = 2) Or (iCschema = 3) Then
                If i / 2 = Int(i / 2) Then
                    iColor = 1
                Else
                    iColor = 2
                End If
            End If
            ' UpdatePoly stores the corners in the order SGA, SGB, SGBHalf, SGAdj, which walks
            ' around the quad.
            aPly = UpdatePoly(SGA, SGB, SGAdj, SGBHalf, iColor, ialpha, ishadow, iPlyCnt, aPly)
            iPlyCnt = iPlyCnt + 1
            My.Application.DoEvents()
        Next i
        ' The remaining top rings: ring j holds points (j-1)*inp_segmb+1 to j*inp_segmb. Each
        ' point forms a quad with its neighbour and the two matching points of the ring above,
        ' which sit inp_segmb indices earlier.
        For j = 2 To half
            If (iCschema = 1) Or (iCschema = 4) Then
                iColor = iColor + 1              'rotating color
            End If
            For i = 0 To inp_segmb - 1
                a1 = i * ang
                a1a = j * dg
                b1 = b1 + 1
                aDta = UpdateData(a1, a1a, b1, inp_radiusa, ioffx, ioffy, ioffz, aDta)
                ' Closing quad of the ring: the neighbour wraps to the ring's first point,
                ' b1-inp_segmb+1, and its upper partner to the previous ring's first point. With
                ' inp_segmb = 6 and b1 = 12 the stored corners are 12, 7, 1, 6.
                If i = inp_segmb - 1 Then
                    SGA = b1
                    SGB = b1 - inp_segmb + 1
                    SGAdj = b1 - inp_segmb
                    SGBHalf = b1 - inp_segmb + 1 - inp_segmb
                Else
                    SGA = b1
                    SGB = b1 + 1
                    SGAdj = b1 - inp_segmb
                    SGBHalf = b1 - inp_segmb + 1
                End If

                ' Schema 2 checkerboard: the parity pattern swaps on every second ring.
                If iCschema = 2 Then
                    If j / 2 = Int(j / 2) Then
                        If i / 2 = Int(i / 2) Then
                            iColor = 2           'alternating color
                        Else
                            iColor = 1
                        End If
                    Else
                        If i / 2 = Int(i / 2) Then
                            iColor = 1
                        Else
                            iColor = 2
                        End If
                    End If
                End If
                If iCschema = 3 Then
                    If i / 2 = Int(i / 2) Then
                        iColor = 1
                    Else
                        iColor = 2
                    End If
                End If

                aPly = UpdatePoly(SGA, SGB, SGAdj, SGBHalf, iColor, ialpha, ishadow, iPlyCnt, aPly)
                iPlyCnt = iPlyCnt + 1
            Next i
            My.Application.DoEvents()
        Next j

        If (iCschema = 1) Or (iCschema = 4) Then
            iColor = iColor + 1              'rotating color
        End If
        ' b1 now holds the index of the last top-half point. iCnt keeps that value as the pivot,
        ' and the mirror of point p ends up at 2*iCnt+1-p.
        iCnt = b1
        b1a = 1
        ' Odd inp_segma: band quads between the last ring and its mirror, walking the ring
        ' backwards. For inp_segmb = 6 and b1 = 12, i = 0 stores 12, 11, 14, 13, because points 12
        ' and 11 mirror to 13 and 14.
        If vec Then
            For i = 0 To inp_segmb - 1
                If i <> inp_segmb - 1 Then
                    SGA = b1 - i
                    SGB = b1 - i - 1
                    SGAdj = b1 + i + 1
                    SGBHalf = b1 + i + 2
                Else
                    ' The last band quad wraps from the ring's first point to b1 and joins their
                    ' mirrors. In the example that is 7, 12, 13, 18.
                    SGA = b1 - inp_segmb + 1
                    SGB = b1
                    SGAdj = b1 + inp_segmb
                    SGBHalf = b1 + 1
                End If

                If (iCschema = 2) Or (iCschema = 3) Then
                    If i / 2 = Int(i / 2) Then
                        iColor = 1               'alternating color
                    Else
                        iColor = 2               'alternating color
                    End If
                End If

                aPly = UpdatePoly(SGA, SGB, SGAdj, SGBHalf, iColor, ialpha, ishadow, iPlyCnt, aPly)
                iPlyCnt = iPlyCnt + 1
                My.Application.DoEvents()
            Next i
            ' After a band, flipping b1a starts the lower half's schema-2 checkerboard in the
            ' opposite phase.
            b1a = b1a * -1
        End If

        ' a1a is reused as the south pole's index, the mirror of point 0 at 2*iCnt+1.
        a1a = b1 + iCnt + 1
        ' Copies every top point, pole included, in reverse order after the last one, with x and y
        ' copied unchanged. The lower half's rings therefore run from the equator down to the
        ' south pole.
        For i = iCnt To 0 Step -1
            b1 = b1 + 1
            aDta(0, b1) = aDta(0, i)
            aDta(1, b1) = aDta(1, i)

            ' Negating z (without its offset) reflects the point through the equator plane.
            aDta(2, b1) = (aDta(2, i) + ioffz) * -1 - ioffz

            If (iCschema = 1) Or (iCschema = 4) Then
                ' An index divisible by inp_segmb marks the last point of a ring, so the rotating
                ' color steps back once per ring.
                If i Mod inp_segmb = 0 Then
                    iColor = iColor - 1              'rotating color
                End If
            End If

            ' Schema 2 in the lower half: b1a flips at each ring end, and the parity of i decides
            ' the color within the ring.
            If iCschema = 2 Then
                If i Mod inp_segmb = 0 Then
                    b1a = b1a * -1                   'reverse at the end of latitude
                End If
                If b1a = -1 Then
                    If i / 2 = Int(i / 2) Then
                        iColor = 1
                    Else
                        iColor = 2
                    End If
                Else
                    If i / 2 = Int(i / 2) Then
                        iColor = 2
                    Else
                        iColor = 1
                    End If
                End If
            End If
            If iCschema = 3 Then
                If i / 2 = Int(i / 2) Then
                    iColor = 1
                Else
                    iColor = 2
                End If
            End If

            ' i = 0 is the mirror of the pole, which gets no quad of its own.
            If i <> 0 Then
                ' Mirrors of the first ring form triangles with the south pole at a1a. For i = 1
                ' the neighbour wraps to the mirror of point inp_segmb.
                If i <= inp_segmb Then  'top

                    If i = 1 Then
                        SGA = b1
                        SGB = b1 - inp_segmb + 1
                        SGAdj = (a1a)
                        SGBHalf = (a1a)
                    Else
                        SGA = b1
                        SGB = b1 + 1
                        SGAdj = (a1a)
                        SGBHalf = (a1a)
                    End If

                ElseIf (i - 1) Mod inp_segmb = 0 Then   'first point on the next latitude 

                    ' Closing quad for a ring's first point. The neighbour is the mirror of the
                    ' same ring's last point, and the other two corners are the mirrors of the
                    ' previous ring's first and last points.
                    SGA = b1
                    SGB = b1 - inp_segmb + 1
                    SGAdj = b1 + inp_segmb
                    SGBHalf = b1 + 1
                Else
                    ' General quad with corners at the mirrors of i, i-1, i-1-inp_segmb and
                    ' i-inp_segmb: the same four corners the top half used, reflected.
                    SGA = b1
                    SGB = b1 + 1
                    SGAdj = b1 + inp_segmb
                    SGBHalf = b1 + 1 + inp_segmb
                End If

                aPly = UpdatePoly(SGA, SGB, SGAdj, SGBHalf, iColor, ialpha, ishadow, iPlyCnt, aPly)
                iPlyCnt = iPlyCnt + 1
            End If
            My.Application.DoEvents()
        Next i

        ' Colors are generated only now, once cSPolyCnt and the schema are fixed. The counts given
        ' to PrepareVOBJFile are the precomputed ones, not iPlyCnt.
        aCol = GenerateColors(icmaxr, icmaxg, icmaxb, icminr, icming, icminb, cSPolyCnt, aCol, iCschema)
        sRes = PrepareVOBJFile(sobjname, cSPolyCnt, CntPolyV, ptCnt, aCol, aDta, aPly)

        ' sHd here is the header field that PrepareVOBJFile has just filled.
        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Builds a torus from inp_segma by inp_segmb patches, each subdivided into inp_segmc by
    ''' inp_segmd quads. Every patch has its own (inp_segmc+1)*(inp_segmd+1) vertex grid, so
    ''' vertices on patch borders are written once per patch. The output is concatenated text:
    ''' header, Color lines derived from the icbas base color, Data lines and Poly lines. With all
    ''' four counts at 2 that is 36 points and 16 surfaces.
    ''' </summary>
    Private Sub GenerateTorus()
        gbObjToolRunning = True
        Dim SGA, SGB, SGC, SGD As Integer
        Dim j, k, l, iTorusSegemnts, iWidthSegments, Anglepoints, iArcPoints, totalVertices, totalSegments, surfaceCnt, icSurfaceSchema, coloramt, im, i, bCnt, cCnt As Integer
        Dim FirstColor, SecColor, ThirdColor, theta2, fsr, scr, tsr As Object
        Dim sHd, sRes, sData, sPoints, sPoly As String
        Dim adata, ssr As Double
        Dim dRadiusA, dRadiusB, dAmp As Double

        dRadiusA = inp_radiusa
        dAmp = inp_amp
        dRadiusB = inp_radiusb
        SGA = inp_segma
        SGB = inp_segmb
        SGC = inp_segmc
        SGD = inp_segmd

        iTorusSegemnts = SGA
        iWidthSegments = SGB
        ' inp_segmc and inp_segmd must be at least 1, because Anglepoints-1 and iArcPoints-1
        ' divide the patch fractions below.
        Anglepoints = SGC + 1
        iArcPoints = SGD + 1
        icSurfaceSchema = iCschema
        totalVertices = iTorusSegemnts * iWidthSegments * Anglepoints * iArcPoints
        totalSegments = iTorusSegemnts * iWidthSegments * (Anglepoints - 1) * (iArcPoints - 1)

        ' Schemas 1 and 2 give one color per cell position inside a patch, so every patch repeats
        ' the same pattern. Schemas 3 and 4 give one color per patch.
        If icSurfaceSchema = 1 Or icSurfaceSchema = 2 Then
            coloramt = Anglepoints
            surfaceCnt = iArcPoints
        End If

        If icSurfaceSchema = 3 Or icSurfaceSchema = 4 Then
            coloramt = iTorusSegemnts
            surfaceCnt = iWidthSegments
        End If

        ' im colors in all. A schema outside 1 to 4 leaves both factors at 0 and writes no Color
        ' lines.
        im = coloramt * surfaceCnt
        sHd = ""
        sHd = sHd & "FX=Vector" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors=" & im & vbCrLf
        sHd = sHd & "Points=" & totalVertices & vbCrLf
        sHd = sHd & "Surfaces=" & totalSegments & vbCrLf & vbCrLf

        FirstColor = icbasr
        SecColor = icbasg
        ThirdColor = icbasb

        sData = ""
        For i = 0 To coloramt - 1
            For k = 0 To surfaceCnt - 1
                ' Color numbers run from 1 to im in row order, matching the col values computed
                ' for the Poly lines.
                col = ((i * surfaceCnt) + k) + 1

                ' Schemas 1 and 3 darken mostly along i (up to 100) and slightly along k (up to
                ' 10); schemas 2 and 4 swap the weights. Example: schema 1, coloramt = surfaceCnt
                ' = 3, i = k = 0 subtracts 33 + 3 = 36, so base 200,100,100 becomes 164,64,64.
                If (icSurfaceSchema = 1 Or icSurfaceSchema = 3) Then
                    fsr = FirstColor - (Math.Round(((i + 1) / coloramt) * 100, 0) + Math.Round(((k + 1) / surfaceCnt) * 10, 0))
                    scr = SecColor - (Math.Round(((i + 1) / coloramt) * 100, 0) + Math.Round(((k + 1) / surfaceCnt) * 10, 0))
                    tsr = ThirdColor - (Math.Round(((i + 1) / coloramt) * 100, 0) + Math.Round(((k + 1) / surfaceCnt) * 10, 0))
                End If
                If (icSurfaceSchema = 2 Or icSurfaceSchema = 4) Then
                    fsr = FirstColor - (Math.Round(((i + 1) / coloramt) * 10, 0) + Math.Round(((k + 1) / surfaceCnt) * 100, 0))
                    scr = SecColor - (Math.Round(((i + 1) / coloramt) * 10, 0) + Math.Round(((k + 1) / surfaceCnt) * 100, 0))
                    tsr = ThirdColor - (Math.Round(((i + 1) / coloramt) * 10, 0) + Math.Round(((k + 1) / surfaceCnt) * 100, 0))
                End If
                ' Negative components are clamped to 1. In the example, i = k = 2 gives green 100
                ' - 110 = -10, which is written as 1.
                If fsr < 0 Then
                    fsr = 1
                End If
                If scr < 0 Then
                    scr = 1
                End If
                If tsr < 0 Then
                    tsr = 1
                End If

                sData = sData & "Color " & col & "," & fsr & "," & scr & "," & tsr & vbCrLf
            Next k
            My.Application.DoEvents()
        Next i
        sData = sData & vbCrLf
        sPoints = ""
        For i = 0 To iTorusSegemnts - 1
            For k = 0 To iWidthSegments - 1
                For j = 0 To Anglepoints - 1
                    For l = 0 To iArcPoints - 1
                        ' theta2 is the tube cross-section angle: i picks the patch and
                        ' j/(Anglepoints-1) the fraction across it, so j = 0 and j = Anglepoints-1
                        ' land on patch borders. theta is the angle around the z axis, built the
                        ' same way from k and l.
                        theta2 = ((i + (j / (Anglepoints - 1))) * 2 * PI) / iTorusSegemnts

                        theta = ((k + (l / (iArcPoints - 1))) * 2 * PI) / iWidthSegments
                        ' The cross-section is a unit circle whose centre lies dRadiusA from the z
                        ' axis. theta*dRadiusB is added to its angle, so the section turns as it
                        ' goes around. Results are scaled by 1000/dAmp, rounded to 2 places and
                        ' written in x, y, z order.
                        tsr = Math.Round(((dRadiusA + Math.Cos(theta2 + (theta * dRadiusB))) * Math.Cos(theta) / dAmp * 1000) - ioffx, 2)
                        scr = Math.Round(((dRadiusA + Math.Cos(theta2 + (theta * dRadiusB))) * Math.Sin(theta) / dAmp * 1000) + ioffy, 2)
                        fsr = Math.Round((Math.Sin(theta2 + (theta * dRadiusB)) / dAmp * 1000) - ioffz, 2)
                        adata = (l / (Anglepoints - 1))
                        ssr = (j / (iArcPoints - 1))
                        sPoints = sPoints & "Data " & tsr & "," & scr & "," & fsr & vbCrLf
                    Next l
                Next j

            Next k
            My.Application.DoEvents()
        Next i
        ' plg is the index of a cell's first corner. Each cell is written as plg, plg+1,
        ' plg+iArcPoints+1, plg+iArcPoints.
        plg = 0
        sPoly = ""
        For i = 0 To iTorusSegemnts - 1
            For k = 0 To iWidthSegments - 1
                For j = 0 To Anglepoints - 2
                    For l = 0 To iArcPoints - 2

                        fsr = plg
                        tsr = plg + iArcPoints
                        bCnt = plg + iArcPoints + 1
                        cCnt = plg + 1
                        If (icSurfaceSchema = 1 Or icSurfaceSchema = 2) Then
                            col = (j * iArcPoints + l) + 1
                        End If
                        If (icSurfaceSchema = 3 Or icSurfaceSchema = 4) Then
                            col = (i * iWidthSegments + k) + 1
                        End If

                        sPoly = sPoly & "Poly " & fsr & "," & cCnt & "," & bCnt & "," & tsr & "," & col & "," & ialpha & "," & ishadow & vbCrLf

                        ' plg advances by 1 inside a row and by 2 at a row end, skipping the row's
                        ' last vertex. After a patch's last cell it advances by 2+iArcPoints,
                        ' skipping the last row too. In a 3 by 3 patch, cells start at 0, 1, 3 and
                        ' 4, and the next patch at 9.
                        If j = Anglepoints - 2 And l = iArcPoints - 2 Then
                            plg = plg + 2 + iArcPoints
                        ElseIf l = iArcPoints - 2 Then
                            plg = plg + 2
                        Else
                            plg = plg + 1
                        End If
                    Next l
                Next j

            Next k
        Next i
        sRes = sHd & sData & sPoints & sPoly

        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Builds a torus of inp_segma rings with inp_segmb points each, sharing vertices with
    ''' neighbouring rings. The grid wraps in both directions, so there is exactly one quad per
    ''' point. TorusType picks the cross-section shape. Points and quads go into arrays that
    ''' PrepareVOBJFile formats, and the same count is passed for points and surfaces.
    ''' </summary>
    Private Sub GenerateTorus2(ByVal TorusType)
        gbObjToolRunning = True

        Dim TotalPnts, TotalSurf As Integer
        Dim iSurfClr(,), iPoly(,) As Integer
        Dim iData(,) As Double
        Dim theta2, theta As Object
        Dim i, k, iCntr As Object
        Dim NextAngle, NextSegment, NextAngle2, NextSegment2, NextSegment3 As Object
        Dim xVal, yVal, zVal As Double
        Dim sRes As String

        TotalPnts = inp_segma * inp_segmb
        ' Color count per schema: one per ring, one per tube position, a fixed 4 for the
        ' two-by-two parity pattern, or 1.
        Select Case iCschema
            Case 1
                TotalSurf = inp_segma
            Case 2
                TotalSurf = inp_segmb
            Case 3
                TotalSurf = 4
            Case 4
                TotalSurf = 1
        End Select

        ReDim iData(2, TotalPnts)
        ReDim iPoly(6, TotalPnts)
        ReDim iSurfClr(3, TotalSurf)

        ' GenerateColors always receives schema 1 here, a gradient from maximum to minimum. With
        ' TotalSurf = 1 the single color ends up as the minimum, because the last-index write
        ' overwrites index 0.
        iSurfClr = GenerateColors(icmaxr, icmaxg, icmaxb, icminr, icming, icminb, TotalSurf, iSurfClr, 1)

        ' theta2 steps around the main ring and theta around the tube.
        theta2 = (2 * PI) / inp_segma
        theta = (2 * PI) / inp_segmb

        iCntr = 0
        For i = 0 To inp_segma - 1
            For k = 0 To inp_segmb - 1

                If TorusType = 1 Then
                    ' Plain torus lying in the x-z plane, with y as the tube's height. The
                    ' distance from the axis is inp_radiusa + inp_radiusb*cos, scaled by 200 and
                    ' rounded before the offset is added. With radii 1 and 0.25, i = k = 0 gives x
                    ' = 250 + ioffx.
                    xVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta))) * Math.Cos(i * theta2) * 200, 2) + ioffx
                    yVal = Math.Round((-(inp_radiusb * Math.Sin(k * theta))) * 200, 2) + ioffy
                    zVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta))) * Math.Sin(i * theta2) * 200, 2) + ioffz
                End If

                ' Lump variant: the tube radius is multiplied by 1 + inp_amp*cos(inp_segmc*angle).
                ' With inp_segmc = 3 and inp_amp = 0.5 it swings between half and one and a half
                ' times inp_radiusb, three times around the ring.
                If TorusType = 2 Then
                    xVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta) * (1 + (Math.Cos((i * theta2) * inp_segmc) * inp_amp)))) * Math.Cos(i * theta2) * 200, 2) + ioffx
                    yVal = Math.Round((-(inp_radiusb * Math.Sin(k * theta) * (1 + (Math.Cos((i * theta2) * inp_segmc) * inp_amp)))) * 200, 2) + ioffy
                    zVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta) * (1 + (Math.Cos((i * theta2) * inp_segmc) * inp_amp)))) * Math.Sin(i * theta2) * 200, 2) + ioffz
                End If

                ' Spiral variant: the tube centre moves radially by inp_amp*sin and vertically by
                ' inp_amp*cos of inp_segmc times the ring angle. It traces inp_segmc loops around
                ' the ring.
                If TorusType = 3 Then
                    xVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta)) + (Math.Sin((i * theta2) * inp_segmc) * inp_amp)) * Math.Cos(i * theta2) * 200, 2) + ioffx
                    yVal = Math.Round((-(inp_radiusb * Math.Sin(k * theta)) + (Math.Cos((i * theta2) * inp_segmc) * inp_amp)) * 200, 2) + ioffy
                    zVal = Math.Round((inp_radiusa + (inp_radiusb * Math.Cos(k * theta)) + (Math.Sin((i * theta2) * inp_segmc) * inp_amp)) * Math.Sin(i * theta2) * 200, 2) + ioffz
                End If

                ' Quad corners: this point, the same tube position on the next ring, the next tube
                ' position on the next ring, and the next tube position on this ring, all wrapped
                ' with Mod. With 8 rings of 6 points, the last point 47 gives 47, 5, 0, 42.
                NextAngle = k + (i * inp_segmb)
                NextSegment = k + (((i + 1) Mod inp_segma) * inp_segmb)
                NextAngle2 = ((k + 1) Mod inp_segmb) + (((i + 1) Mod inp_segma) * inp_segmb)
                NextSegment2 = ((k + 1) Mod inp_segmb) + (i * inp_segmb)
                Select Case iCschema
                    Case 1
                        NextSegment3 = i + 1
                    Case 2
                        NextSegment3 = k + 1
                    Case 3
                        ' Schema 3 picks color 1 to 4 from the parities of i and k, giving a
                        ' repeating two-by-two pattern.
                        If ((i / 2) = Int(i / 2)) Then
                            If ((k / 2) = Int(k / 2)) Then
                                NextSegment3 = 1
                            Else
                                NextSegment3 = 2
                            End If
                        Else
                            If ((k / 2) = Int(k / 2)) Then
                                NextSegment3 = 3
                            Else
                                NextSegment3 = 4
                            End If
                        End If
                    Case 4
                        NextSegment3 = 1
                End Select

                iData(0, iCntr) = xVal
                iData(1, iCntr) = yVal
                iData(2, iCntr) = zVal

                ' iPoly is written directly rather than through UpdatePoly, so the corners keep
                ' the order written here.
                iPoly(0, iCntr) = NextAngle
                iPoly(1, iCntr) = NextSegment
                iPoly(2, iCntr) = NextAngle2
                iPoly(3, iCntr) = NextSegment2
                iPoly(4, iCntr) = NextSegment3
                iPoly(5, iCntr) = ialpha
                iPoly(6, iCntr) = ishadow

                iCntr = iCntr + 1
            Next k
            My.Application.DoEvents()
        Next i

        'Write File
        sRes = PrepareVOBJFile(sobjname, TotalSurf, TotalPnts, TotalPnts, iSurfClr, iData, iPoly)

        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))

    End Sub
    ''' <summary>
    ''' Builds a cube whose faces are each split into inp_segma by inp_segma quads. With inp_segma =
    ''' 1 it writes eight fixed corners and six faces in six gradient colors. Otherwise it lays out
    ''' an (inp_segma+1)^3 lattice and numbers only its surface points. It then emits each side's
    ''' cells through WriteCubePoly, which alternates two colors.
    ''' </summary>
    Private Sub GenerateCube()
        gbObjToolRunning = True

        Dim i, f, iCnt, polygonCnt, ptCnt As Integer
        Dim YClrCnt, ZClrCnt, XClrCnt, ClrCnt As Integer
        Dim EvenColor, OddColor As Integer
        Dim l As Integer
        Dim sr, yr, zr As Double
        Dim defsge, xC1 As Double
        Dim x, y, z As Integer
        Dim yC, zC As Double
        Dim sHd, sData, sPoints, sPoly, sRes As String

        Dim aCSZ(,,) As Double

        ' ptCnt is the face count, written as Surfaces. polygonCnt is the full lattice minus its
        ' interior, written as Points. For inp_segma = 2 that gives 24 faces and 27 - 1 = 26
        ' points.
        ptCnt = (inp_segma ^ 2) * 6
        polygonCnt = ((inp_segma + 1) ^ 2) * (inp_segma + 1) - ((inp_segma - 1) * (inp_segma - 1) ^ 2)

        If inp_segma = 1 Then
            ClrCnt = 6
        Else
            ClrCnt = 2
        End If

        sHd = ""
        sHd = sHd & "FX=3DVector" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors=" & ClrCnt & vbCrLf
        sHd = sHd & "Points=" & polygonCnt & vbCrLf
        sHd = sHd & "Surfaces=" & ptCnt & vbCrLf & vbCrLf

        If inp_segma = 1 Then
            ' Six colors starting at the minimum, in steps of a fifth of the range, so color 6
            ' lands on or near the maximum. Red 100 to 255 steps by 31: 100, 131, ..., 255.
            YClrCnt = Math.Round((Int(icmaxr) - Int(icminr)) / 5, 0)
            ZClrCnt = Math.Round((Int(icmaxg) - Int(icming)) / 5, 0)
            XClrCnt = Math.Round((Int(icmaxb) - Int(icminb)) / 5, 0)
            sData = ""

            For i = 0 To 5
                sData = sData & "Color " & i + 1 & "," & icminr + (i * YClrCnt) & "," & icming + (i * ZClrCnt) & "," & icminb + (i * XClrCnt) & vbCrLf
            Next i
        Else
            ' Larger cubes use only the minimum and maximum colors, which WriteCubePoly
            ' alternates.
            sData = ""
            sData = sData & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
            sData = sData & "Color 2," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf
        End If

        sData = sData & vbCrLf

        If inp_segma = 1 Then

            ' For a single cell, inp_width is the whole edge, and the cube is centred on the
            ' offset point.
            defsge = Math.Round((inp_width / 2), 2)

            xC1 = defsge * -1
            sPoints = ";T = Top (note in OSDM Y-Axis is flipped)" & vbCrLf
            sPoints = sPoints & ";R = Right, L = Left, B = Bottom, F = Front, Bk = Back" & vbCrLf
            sPoints = sPoints & "Data " & xC1 + ioffx & "," & defsge + ioffy & "," & defsge + ioffz & "   ;T L F" & vbCrLf
            sPoints = sPoints & "Data " & defsge + ioffx & "," & defsge + ioffy & "," & defsge + ioffz & "   ;T R F" & vbCrLf
            sPoints = sPoints & "Data " & defsge + ioffx & "," & xC1 + ioffy & "," & defsge + ioffz & "   ;B R F" & vbCrLf
            sPoints = sPoints & "Data " & xC1 + ioffx & "," & xC1 + ioffy & "," & defsge + ioffz & "   ;B L F" & vbCrLf
            sPoints = sPoints & "Data " & xC1 + ioffx & "," & defsge + ioffy & "," & xC1 + ioffz & "   ;T L BK" & vbCrLf
            sPoints = sPoints & "Data " & defsge + ioffx & "," & defsge + ioffy & "," & xC1 + ioffz & "   ;T R BK" & vbCrLf
            sPoints = sPoints & "Data " & defsge + ioffx & "," & xC1 + ioffy & "," & xC1 + ioffz & "   ;B R BK" & vbCrLf
            sPoints = sPoints & "Data " & xC1 + ioffx & "," & xC1 + ioffy & "," & xC1 + ioffz & "   ;B L BK" & vbCrLf

            sPoints = sPoints & vbCrLf

            ' Faces refer to the eight points above by index: 0 to 3 are the +z corners and 4 to 7
            ' the -z corners. Each of colors 1 to 6 goes to exactly one face.
            sPoly = "Poly 0,1,2,3,6," & ialpha & "," & ishadow & "   ;Front" & vbCrLf
            sPoly = sPoly & "Poly 4,5,6,7,1," & ialpha & "," & ishadow & "   ;Rear" & vbCrLf
            sPoly = sPoly & "Poly 4,0,3,7,2," & ialpha & "," & ishadow & "   ;Left" & vbCrLf
            sPoly = sPoly & "Poly 1,5,6,2,3," & ialpha & "," & ishadow & "   ;Right" & vbCrLf
            sPoly = sPoly & "Poly 4,5,1,0,4," & ialpha & "," & ishadow & "   ;Top" & vbCrLf
            sPoly = sPoly & "Poly 7,6,2,3,5," & ialpha & "," & ishadow & "   ;Bottom" & vbCrLf
            sPoly = sPoly & vbCrLf
        Else
            ' For larger cubes, inp_width is the cell size and the edge is inp_width*inp_segma.
            ' With 2 cells of 100 the coordinates are -100, 0 and 100.
            zr = ((inp_width * inp_segma) / 2)
            sr = (((inp_width * inp_segma) / 2) * -1)
            yr = ((inp_width * inp_segma) / 2) * -1
            OddColor = 1
            EvenColor = 2
            sPoints = ""
            iCnt = 0

            ' aCSZ maps a lattice position (x, y, z) to its point index, or to -1 for interior
            ' positions, which are not written.
            ReDim aCSZ(inp_segma + 1, inp_segma + 1, inp_segma + 1)

            iCnt = 0
            ' Loop x sets the written z coordinate, falling from +half. Loop y sets the written y
            ' and loop z the written x. Lattice (x, y, z) is therefore written as (sr + z*w, yr +
            ' y*w, half - x*w) plus offsets.
            For x = 0 To inp_segma
                zC = yr
                For y = 0 To inp_segma
                    yC = sr
                    For z = 0 To inp_segma
                        If (x = 0 Or x = inp_segma) Then
                            aCSZ(x, y, z) = iCnt
                            iCnt = iCnt + 1
                            sPoints = sPoints & "Data " & yC + ioffx & "," & zC + ioffy & "," & zr + ioffz & vbCrLf
                        ElseIf (y = 0 Or y = inp_segma) Then
                            aCSZ(x, y, z) = iCnt
                            iCnt = iCnt + 1
                            sPoints = sPoints & "Data " & yC + ioffx & "," & zC + ioffy & "," & zr + ioffz & vbCrLf
                        ElseIf (z = 0 Or z = inp_segma) Then
                            aCSZ(x, y, z) = iCnt
                            iCnt = iCnt + 1
                            sPoints = sPoints & "Data " & yC + ioffx & "," & zC + ioffy & "," & zr + ioffz & vbCrLf
                        Else
                            aCSZ(x, y, z) = -1
                        End If
                        yC = yC + inp_width
                    Next z
                    zC = zC + inp_width
                Next y
                zr = zr - inp_width
                My.Application.DoEvents()
            Next x

            ' f counts faces across all six sides. It is passed by reference, so WriteCubePoly's
            ' color alternation carries on from one side to the next.
            f = 0
            l = 0
            ' These two sides have the first lattice index fixed at 0 and at inp_segma. Each cell
            ' is emitted at the corner where both free indices are above 0, so each side gives
            ' inp_segma^2 quads. The -1 test always passes on these boundary planes.
            For z = 0 To inp_segma
                For y = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If z > 0 And y > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "z", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next

            l = inp_segma
            For z = 0 To inp_segma
                For y = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If z > 0 And y > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "z", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next

            ' Sides with the second lattice index fixed, using the y corner pattern of
            ' WriteCubePoly.
            z = 0
            For l = 0 To inp_segma
                For y = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If l > 0 And y > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "y", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next

            z = inp_segma
            For l = 0 To inp_segma
                For y = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If l > 0 And y > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "y", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next

            ' Sides with the third lattice index fixed, using the x corner pattern.
            y = 0
            For l = 0 To inp_segma
                For z = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If l > 0 And z > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "x", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next

            y = inp_segma
            For l = 0 To inp_segma
                For z = 0 To inp_segma
                    If aCSZ(l, z, y) <> -1 Then
                        If l > 0 And z > 0 Then
                            sPoly = sPoly & WriteCubePoly(y, z, l, "x", aCSZ, f, OddColor, EvenColor)
                        End If
                    End If
                Next
                My.Application.DoEvents()
            Next
        End If

        sRes = sHd & sData & sPoints & sPoly
        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Returns one Poly line for the cell whose highest corner is at the given indices. X1, Y1 and
    ''' Z1 are the third, second and first aCSZ indices. sAxis names the index that stays fixed: z
    ''' keeps Z1, y keeps Y1 and x keeps X1. The other two indices step back by one to reach the
    ''' cell's remaining corners.
    ''' </summary>
    Private Function WriteCubePoly(ByVal X1, ByVal Y1, ByVal Z1, ByVal sAxis, ByRef aCSZ, ByRef iCnt, ByRef OddColor, ByRef EvenColor)
        Dim iC As Integer
        Dim i, j, x, y As Integer
        Dim sOut As String

        Select Case LCase(sAxis)
            Case "z"
                i = aCSZ(Z1, Y1 - 1, X1 - 1)
                j = aCSZ(Z1, Y1, X1 - 1)
                x = aCSZ(Z1, Y1, X1)
                y = aCSZ(Z1, Y1 - 1, X1)
            Case "x"
                i = aCSZ(Z1 - 1, Y1 - 1, X1)
                j = aCSZ(Z1 - 1, Y1, X1)
                x = aCSZ(Z1, Y1, X1)
                y = aCSZ(Z1, Y1 - 1, X1)
            Case "y"
                i = aCSZ(Z1 - 1, Y1, X1 - 1)
                j = aCSZ(Z1, Y1, X1 - 1)
                x = aCSZ(Z1, Y1, X1)
                y = aCSZ(Z1 - 1, Y1, X1)
        End Select
        ' iCnt is the caller's running face count. Odd counts take OddColor and even counts
        ' EvenColor.
        iCnt = iCnt + 1
        If (iCnt / 2) = Int(iCnt / 2) Then
            iC = EvenColor
        Else
            iC = OddColor
        End If

        ' For an even inp_segma, plain alternation would repeat the same colors down each column.
        ' So after every inp_segma faces the two colors swap (3-1 = 2, 3-2 = 1). With inp_segma =
        ' 2, faces 1 and 2 get colors 1, 2 and faces 3 and 4 get 2, 1, a checkerboard.
        If (inp_segma / 2) = Int(inp_segma / 2) Then
            If iCnt / inp_segma = Int(iCnt / inp_segma) Then
                OddColor = Math.Abs(OddColor - 3)
                EvenColor = Math.Abs(EvenColor - 3)
            End If
        End If
        sOut = "Poly " & i & "," & j & "," & x & "," & y & "," & iC & "," & ialpha & "," & ishadow & vbCrLf
        WriteCubePoly = sOut
    End Function
    ''' <summary>
    ''' Writes a fixed square pyramid. The apex is at +inp_height/2 on the y axis, and the base
    ''' corners are at -inp_height/2 with x and z at ±inp_width/2. It uses five gradient colors, one
    ''' base quad and four side triangles.
    ''' </summary>
    Private Sub GeneratePyramide()
        gbObjToolRunning = True

        Dim i As Integer
        Dim YClrCnt, ZClrCnt, XClrCnt As Integer
        Dim sr, exes, eso As Double
        Dim defsge As Double
        Dim sHd, sData, sPoints, sPoly, sRes As String

        sHd = ""
        sHd = sHd & "FX=3DVector" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors=5" & vbCrLf
        sHd = sHd & "Points=5" & vbCrLf
        sHd = sHd & "Surfaces=5" & vbCrLf & vbCrLf

        ' Steps of a quarter of the range, so colors 1 to 5 run from the minimum to about the
        ' maximum.
        YClrCnt = Math.Round((Int(icmaxr) - Int(icminr)) / 4, 0)
        ZClrCnt = Math.Round((Int(icmaxg) - Int(icming)) / 4, 0)
        XClrCnt = Math.Round((Int(icmaxb) - Int(icminb)) / 4, 0)

        sData = ""
        For i = 0 To 4
            sData = sData & "Color " & i + 1 & "," & icminr + (i * YClrCnt) & "," & icming + (i * ZClrCnt) & "," & icminb + (i * XClrCnt) & vbCrLf
        Next i
        sData = sData & vbCrLf

        defsge = Math.Round((inp_width / 2), 2)
        sr = defsge * -1

        exes = Math.Round((inp_height / 2), 2)
        eso = exes * -1

        sPoints = ""
        sPoints = sPoints & ";R = Right, L = Left, F = Front, B = Back; T = Top" & vbCrLf
        sPoints = sPoints & "Data " & 0 + ioffx & "," & exes + ioffy & "," & 0 + ioffz & "   ;Top " & vbCrLf
        sPoints = sPoints & "Data " & sr + ioffx & "," & eso + ioffy & "," & defsge + ioffz & "   ;Left/Front" & vbCrLf
        sPoints = sPoints & "Data " & defsge + ioffx & "," & eso + ioffy & "," & defsge + ioffz & "   ;Right/Front" & vbCrLf
        sPoints = sPoints & "Data " & sr + ioffx & "," & eso + ioffy & "," & sr + ioffz & "   ;Left/Backk" & vbCrLf
        sPoints = sPoints & "Data " & defsge + ioffx & "," & eso + ioffy & "," & sr + ioffz & "   ;Right/Back " & vbCrLf
        sPoints = sPoints & vbCrLf

        ' Each side face repeats the apex, point 0, as its first and last corner, making a
        ' triangle in the four-corner Poly format. The base uses color 5.
        sPoly = "Poly 3,4,2,1,5," & ialpha & "," & ishadow & "   ;Base" & vbCrLf
        sPoly = sPoly & "Poly 0,2,1,0,1," & ialpha & "," & ishadow & "   ;Front" & vbCrLf
        sPoly = sPoly & "Poly 0,1,3,0,2," & ialpha & "," & ishadow & "   ;Left" & vbCrLf
        sPoly = sPoly & "Poly 0,4,2,0,3," & ialpha & "," & ishadow & "   ;Right" & vbCrLf
        sPoly = sPoly & "Poly 0,4,3,0,4," & ialpha & "," & ishadow & "   ;Back" & vbCrLf
        sPoly = sPoly & vbCrLf

        sRes = sHd & sData & sPoints & sPoly
        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Builds a closed cylinder over the x-y circle of radius inp_radiusa, from z = 0 to
    ''' inp_height, with inp_segma sides. Point 0 is the bottom centre and point 2*inp_segma+1 the
    ''' top centre. In between, rim points are written four at a time for each pair of adjacent
    ''' circle positions. Each side segment yields a side quad plus a bottom and a top triangle,
    ''' 3*inp_segma surfaces in all. The header is built last but placed first in the output.
    ''' </summary>
    Private Sub GenerateCylinder()
        Dim i As Integer
        Dim Seg As Object
        Dim theta As Object
        Dim xcr(), ycr() As Double
        Dim Pcnt, csr As Integer
        Dim BotX, BotY, BotZ, BotX2, BotY2, BotZ2 As Double
        Dim TopX, TopY, TopZ, TopX2, TopY2, TopZ2 As Double
        Dim BotPt, BotPt2, TopPt, TopPt2, PrevBot, PrevTop As Integer
        Dim sPOrdinate, sCpoly, sCpoly2 As String
        Dim coloramt, colCnt, bFlip, col00n, sngAdj, inc, iColor As Integer
        Dim bFlipColor As Boolean
        Dim sRes, sHd As String
        Dim FistColYSpace, FistColXSpace, FistColZSpace As Object

        ReDim xcr(inp_segma)
        ReDim ycr(inp_segma)
        sPOrdinate = ""
        sCpoly2 = ""

        colCnt = 0
        col00n = 1
        bFlip = 1

        ' Schemas 1 and 2 use two colors, the minimum and the maximum. Schemas 3 and 4 use a
        ' gradient of Int(inp_segma/2)+1 colors starting at the minimum.
        If iCschema = 1 Or iCschema = 2 Then

            coloramt = 2
            sCpoly = ""
            sCpoly = sCpoly & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
            sCpoly = sCpoly & "Color 2," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf & vbCrLf
        End If
        If iCschema = 3 Or iCschema = 4 Then

            coloramt = Int(inp_segma / 2) + 1
            ' Step between gradient colors. With 4 sides there are 3 colors, and red 100 to 255
            ' steps by Math.Round(77.5) = 78.
            FistColXSpace = Math.Round((Int(icmaxr) - Int(icminr)) / (coloramt - 1), 0)
            FistColYSpace = Math.Round((Int(icmaxg) - Int(icming)) / (coloramt - 1), 0)
            FistColZSpace = Math.Round((Int(icmaxb) - Int(icminb)) / (coloramt - 1), 0)

            sCpoly = ""

            For Seg = 0 To coloramt - 1
                sCpoly = sCpoly & "Color " & Seg + 1 & "," & icminr + (Seg * FistColXSpace) & "," & icming + (Seg * FistColYSpace) & "," & icminb + (Seg * FistColZSpace) & vbCrLf
            Next Seg
            sCpoly = sCpoly & vbCrLf
        End If

        ' inp_segma+1 circle positions are computed; the last equals the first.
        For Seg = 0 To inp_segma
            theta = 2 * PI * Seg / inp_segma
            xcr(Seg) = Math.Sin(theta) * inp_radiusa
            ycr(Seg) = Math.Cos(theta) * inp_radiusa
            My.Application.DoEvents()
        Next Seg

        ' Pcnt is the top centre's index. With inp_segma = 4 it is 9, giving 10 points.
        Pcnt = (inp_segma * 2) + 1
        csr = inp_segma - 1

        ' The loop walks circle positions two at a time, up to csr. An even inp_segma makes csr
        ' odd, so it is lowered by one and every position is paired. An odd inp_segma leaves the
        ' last position unpaired, which bFlipColor marks. For 4 sides csr = 2; for 5 sides csr =
        ' 4, with position 4 single.
        If csr / 2 = Int(csr / 2) Then
            bFlipColor = True
        Else
            csr = csr - 1
            bFlipColor = False
        End If

        Seg = 0
        sPOrdinate = sPOrdinate & DataPoints(0, 0, 0)
        Seg = Seg + 1
        ' For 4 sides, i = 0 writes bottom 0, bottom 1, top 0 and top 1 as points 1 to 4, and i =
        ' 2 writes points 5 to 8 for positions 2 and 3.
        For i = 0 To csr Step 2
            BotX = xcr(i)
            BotY = ycr(i)
            BotZ = 0
            BotPt = Seg
            sPOrdinate = sPOrdinate & DataPoints(BotX, BotY, BotZ)   'side bottom (x  z)
            Seg = Seg + 1

            If i < csr Or (i = csr And bFlipColor = False) Then
                BotX2 = xcr(i + 1)
                BotY2 = ycr(i + 1)
                BotZ2 = 0
                BotPt2 = Seg
                sPOrdinate = sPOrdinate & DataPoints(BotX2, BotY2, BotZ2)  'side bottom (x1 z1)
                Seg = Seg + 1
            End If

            TopX = xcr(i)
            TopY = ycr(i)
            TopZ = inp_height
            TopPt = Seg
            sPOrdinate = sPOrdinate & DataPoints(TopX, TopY, TopZ)   'side top (x  z)
            Seg = Seg + 1
            If i < csr Or (i = csr And bFlipColor = False) Then

                TopX2 = xcr(i + 1)
                TopY2 = ycr(i + 1)
                TopZ2 = inp_height
                TopPt2 = Seg
                sPOrdinate = sPOrdinate & DataPoints(TopX2, TopY2, TopZ2) ' side top (x1 z1)
                Seg = Seg + 1
            End If

            ' From the second pass on, the segment from the previous pass's last position to
            ' position i is closed first. The previous pair's second points lie four indices back.
            ' For the unpaired last position they are TopPt-4 and BotPt-1: with 5 sides, i = 4
            ' gives bottom 9 and top 10, joined to 6 and 8.
            If i > 0 Then

                If (i < csr Or (i = csr And bFlipColor = False)) Then
                    PrevBot = BotPt2 - 4
                    PrevTop = TopPt2 - 4
                Else
                    PrevBot = TopPt - 4
                    PrevTop = BotPt - 1
                End If
                ' Schema 1: connecting sides take color 2 (1 when reaching the unpaired last
                ' position) and in-pair sides take color 1. Bottom triangles use 1 and top
                ' triangles 2. Schema 2: sides 2, both caps 1.
                Select Case iCschema
                    Case 1
                        If (i < csr Or (i = csr And bFlipColor = False)) Then
                            sngAdj = 2
                        Else
                            sngAdj = 1
                        End If
                        inc = 1
                        iColor = 2
                    Case 2
                        sngAdj = 2
                        inc = 1
                        iColor = 1
                    ' Schema 3 steps colCnt twice per pass, counting up to coloramt and then back
                    ' down. The first value is kept in col00n for the in-pair segment that
                    ' follows, and the second colors this connecting segment.
                    Case 3
                        If colCnt = coloramt Then
                            bFlip = -1  'reverse at the end of longitude
                        End If
                        If bFlip = 1 Then
                            colCnt = colCnt + 1
                        Else
                            colCnt = colCnt - 1
                        End If
                        col00n = colCnt
                        If colCnt = coloramt Then
                            bFlip = -1  'reverse at the end of longitude
                        End If
                        If bFlip = 1 Then
                            colCnt = colCnt + 1
                        Else
                            colCnt = colCnt - 1
                        End If
                        sngAdj = colCnt
                        inc = colCnt
                        iColor = colCnt
                    Case 4
                        If colCnt = coloramt Then
                            bFlip = -1  'reverse at the end of longitude
                        End If
                        If bFlip = 1 Then
                            colCnt = colCnt + 1
                        Else
                            colCnt = colCnt - 1
                        End If
                        sngAdj = colCnt
                        inc = colCnt
                        iColor = colCnt
                End Select

                ' Side quad first, then the bottom triangle to point 0 and the top triangle to
                ' Pcnt, each repeating the centre to fill four corners.
                sCpoly2 = sCpoly2 & PolyGons(PrevBot, BotPt, TopPt, PrevTop, sngAdj, 0)
                sCpoly2 = sCpoly2 & PolyGons(0, PrevBot, BotPt, 0, inc, 0)
                sCpoly2 = sCpoly2 & PolyGons(Pcnt, PrevTop, TopPt, Pcnt, iColor, 0)
            End If
            ' Segment inside the pair, from position i to i+1. It is skipped for the unpaired last
            ' position.
            If i < csr Or (i = csr And bFlipColor = False) Then
                Select Case iCschema
                    Case 1
                        sngAdj = 1
                        inc = 1
                        iColor = 2
                    Case 2
                        sngAdj = 2
                        inc = 1
                        iColor = 1
                    Case 3
                        sngAdj = col00n
                        inc = col00n
                        iColor = col00n
                        ' col00n is cleared once used, which tells the closing segment below to
                        ' step colCnt again instead of reusing it.
                        col00n = 0
                    Case 4
                        If colCnt = coloramt Then
                            bFlip = -1  'reverse at the end of longitude
                        End If
                        If bFlip = 1 Then
                            colCnt = colCnt + 1
                        Else
                            colCnt = colCnt - 1
                        End If
                        sngAdj = colCnt
                        inc = colCnt
                        iColor = colCnt
                End Select
                sCpoly2 = sCpoly2 & PolyGons(BotPt, BotPt2, TopPt2, TopPt, sngAdj, 0)
                sCpoly2 = sCpoly2 & PolyGons(0, BotPt, BotPt2, 0, inc, 0)
                sCpoly2 = sCpoly2 & PolyGons(Pcnt, TopPt2, TopPt, Pcnt, iColor, 0)
            End If
            My.Application.DoEvents()
        Next i

        ' Top centre, at index Pcnt.
        sPOrdinate = sPOrdinate & DataPoints(0, 0, inp_height)

        Select Case iCschema
            Case 1
                If bFlipColor = True Then
                    sngAdj = 1
                Else
                    sngAdj = 2
                End If
                inc = 1
                iColor = 2
            Case 2
                sngAdj = 2
                inc = 1
                iColor = 1
            Case 3
                If col00n = 0 Then
                    If colCnt = coloramt Then
                        bFlip = -1  'reverse at the end of longitude
                    End If
                    If colCnt = 1 Then
                        bFlip = 1   'reverse at the end of longitude
                    End If
                    If bFlip = 1 Then
                        colCnt = colCnt + 1
                    Else
                        colCnt = colCnt - 1
                    End If
                Else
                    colCnt = col00n
                End If
                sngAdj = colCnt
                inc = colCnt
                iColor = colCnt
            Case 4
                If colCnt = coloramt Then
                    bFlip = -1  'reverse at the end of longitude
                End If
                If bFlip = 1 Then
                    colCnt = colCnt + 1
                Else
                    colCnt = colCnt - 1
                End If
                sngAdj = colCnt
                inc = colCnt
                iColor = colCnt
        End Select

        ' Closing segment from the last written position back to circle position 0, whose bottom
        ' and top points are 1 and 3. With 4 sides it joins 6 and 8 to 1 and 3; with 5 sides it
        ' joins 9 and 10.
        If bFlipColor = True Then
            sCpoly2 = sCpoly2 & PolyGons(BotPt, 1, 3, TopPt, sngAdj, 0)
            sCpoly2 = sCpoly2 & PolyGons(0, 1, BotPt, 0, inc, 0)
            sCpoly2 = sCpoly2 & PolyGons(Pcnt, 3, TopPt, Pcnt, iColor, 0)
        Else
            sCpoly2 = sCpoly2 & PolyGons(BotPt2, 1, 3, TopPt2, sngAdj, 0)
            sCpoly2 = sCpoly2 & PolyGons(0, 1, BotPt2, 0, inc, 0)
            sCpoly2 = sCpoly2 & PolyGons(Pcnt, 3, TopPt2, Pcnt, iColor, 0)
        End If

        sHd = ""
        sHd = sHd & "FX=3DVEctor" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors = " & coloramt & vbCrLf
        sHd = sHd & "Points = " & Pcnt + 1 & vbCrLf
        sHd = sHd & "Surfaces = " & inp_segma * 3 & vbCrLf & vbCrLf

        sRes = sHd & sCpoly & sPOrdinate & sCpoly2

        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))

    End Sub
    ''' <summary>
    ''' Builds a cone whose tip is point 0 at the origin and whose base is a disc at z = inp_height
    ''' around point 1. The inp_segma rim points start at index 2. Each rim segment gives a side
    ''' triangle, in color 1 or 2 by parity, and a base triangle in color 3 with shade 0.
    ''' </summary>
    Private Sub GenerateCone()
        Dim theta As Object
        Dim xcr(), ycr() As Double
        Dim csrc, iColor As Integer
        Dim Seg, fsr, tsr, zsr, bsr As Object
        Dim sPOrdinate, sCpoly, sHd, sRes As String

        ReDim xcr(inp_segma)
        ReDim ycr(inp_segma)
        sCpoly = ""
        sPOrdinate = ""
        sHd = ""

        For Seg = 0 To inp_segma
            theta = 2 * PI * Seg / inp_segma
            xcr(Seg) = Math.Sin(theta) * inp_radiusa
            ycr(Seg) = Math.Cos(theta) * inp_radiusa  'x, y circle
            My.Application.DoEvents()
        Next Seg

        csrc = 0
        sPOrdinate = sPOrdinate & DataPoints(0, 0, 0) 'base
        csrc = csrc + 1
        sPOrdinate = sPOrdinate & DataPoints(0, 0, inp_height) 'point up
        csrc = csrc + 1

        For Seg = 0 To inp_segma - 1
            fsr = xcr(Seg)
            tsr = ycr(Seg)
            zsr = inp_height
            bsr = csrc
            sPOrdinate = sPOrdinate & DataPoints(fsr, tsr, zsr)
            csrc = csrc + 1

            ' Despite its name, iColor holds the next rim point's index here, wrapping to 2 after
            ' the last point.
            If Seg = inp_segma - 1 Then
                iColor = 2
            Else
                iColor = csrc
            End If
            If Seg / 2 = Int(Seg / 2) Then
                col = 1
            Else
                col = 2
            End If
            sCpoly = sCpoly & PolyGons(0, bsr, iColor, 0, col, 0)
            ' Passing -1 as NoAlpha makes PolyGons write shade 0 for the base triangles.
            sCpoly = sCpoly & PolyGons(1, bsr, iColor, 1, 3, -1)
            My.Application.DoEvents()
        Next Seg

        sHd = sHd & "FX=3DVEctor" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors = 3" & vbCrLf
        sHd = sHd & "Points = " & inp_segma + 2 & vbCrLf
        sHd = sHd & "Surfaces = " & inp_segma * 2 & vbCrLf & vbCrLf

        sHd = sHd & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
        ' Color 2 is midway between the limits: red 255 and 100 give 255 - Int(77.5) = 178.
        sHd = sHd & "Color 2," & icmaxr - Int((icmaxr - icminr) / 2) & "," & icmaxg - Int((icmaxg - icming) / 2) & "," & icmaxb - Int((icmaxb - icminb) / 2) & vbCrLf
        sHd = sHd & "Color 3," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf & vbCrLf

        sRes = sHd & sPOrdinate & vbCrLf & sCpoly

        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes a fixed eight-faced gem. A square of side inp_width lies in the x = 0 plane, with two
    ''' tips at ±inp_height/2 on the x axis. Each tip joins the four square edges with triangles in
    ''' alternating colors.
    ''' </summary>
    Private Sub GenerateGem()
        Dim sRes As String
        Dim RegularShapeDataPoints As String
        Dim RegularShapePolyGons As String
        Dim RegularShapeHead As String

        RegularShapeDataPoints = ""
        RegularShapePolyGons = ""
        RegularShapeHead = ""
        RegularShapeHead = RegularShapeHead & "FX=3DVEctor" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Name=" & sobjname & vbCrLf
        RegularShapeHead = RegularShapeHead & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Colors = 2" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Points = 6" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Surfaces = 8" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 2," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, inp_width / 2, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, inp_width / 2, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, inp_width / 2 * -1, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, inp_width / 2 * -1, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_height / 2 * -1, 0, 0)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_height / 2, 0, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(4, 0, 1, 4, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(4, 1, 2, 4, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(4, 2, 3, 4, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(4, 3, 0, 4, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(5, 0, 1, 5, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(5, 1, 2, 5, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(5, 2, 3, 5, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(5, 3, 0, 5, 1, 0)
        sRes = RegularShapeHead & RegularShapeDataPoints & RegularShapePolyGons

        WriteOutFile(sout2, sRes, Replace(RegularShapeHead, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes the eight corners of a cube of edge inp_width and six tips on the axes, inp_height +
    ''' inp_width/2 from the centre. Each tip joins the four edges of the cube face it faces, 24
    ''' triangles in all, and the cube faces themselves are not written. Points 8 to 13 are the -x,
    ''' +x, -y, +y, -z and +z tips.
    ''' </summary>
    Private Sub GenerateStar()
        Dim sRes As String
        Dim RegularShapeDataPoints As String
        Dim RegularShapePolyGons As String
        Dim RegularShapeHead As String

        RegularShapeDataPoints = ""
        RegularShapePolyGons = ""
        RegularShapeHead = ""
        RegularShapeHead = RegularShapeHead & "FX=3DVEctor" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Name=" & sobjname & vbCrLf
        RegularShapeHead = RegularShapeHead & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Colors = 2" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Points = 14" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Surfaces = 24" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 2," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2 * -1, inp_width / 2, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2, inp_width / 2, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2, inp_width / 2 * -1, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2 * -1, inp_width / 2 * -1, inp_width / 2 * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2 * -1, inp_width / 2, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2, inp_width / 2, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2, inp_width / 2 * -1, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(inp_width / 2 * -1, inp_width / 2 * -1, inp_width / 2)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints((inp_height + (inp_width / 2)) * -1, 0, 0)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints((inp_height + (inp_width / 2)), 0, 0)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, (inp_height + (inp_width / 2)) * -1, 0)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, inp_height + (inp_width / 2), 0)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, 0, (inp_height + (inp_width / 2)) * -1)
        RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(0, 0, inp_height + (inp_width / 2))

        ' Tip 8 sits over the x = -inp_width/2 face, whose corners are 0, 4, 7 and 3. Each later
        ' group of four does the same for the next tip.
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(8, 0, 4, 8, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(8, 4, 7, 8, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(8, 7, 3, 8, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(8, 3, 0, 8, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(9, 5, 1, 9, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(9, 1, 2, 9, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(9, 2, 6, 9, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(9, 6, 5, 9, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(10, 2, 6, 10, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(10, 6, 7, 10, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(10, 7, 3, 10, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(10, 3, 2, 10, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(11, 0, 1, 11, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(11, 1, 5, 11, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(11, 5, 4, 11, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(11, 4, 0, 11, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(12, 0, 1, 12, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(12, 1, 2, 12, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(12, 2, 3, 12, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(12, 3, 0, 12, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(13, 4, 5, 13, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(13, 5, 6, 13, 1, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(13, 6, 7, 13, 2, 0)
        RegularShapePolyGons = RegularShapePolyGons & PolyGons(13, 7, 4, 13, 1, 0)
        sRes = RegularShapeHead & RegularShapeDataPoints & RegularShapePolyGons

        WriteOutFile(sout2, sRes, Replace(RegularShapeHead, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes a flat grid of inp_segma by inp_segmb cells of size inp_width in the z = 0 plane,
    ''' centred on the offset point. It emits (inp_segma+1)*(inp_segmb+1) points in row order and
    ''' one quad per cell in a two-color checkerboard.
    ''' </summary>
    Private Sub GenerateGrid()
        Dim RegularShapeDataPoints As String
        Dim RegularShapePolyGons As String
        Dim RegularShapeHead As String
        Dim sRes As String
        Dim GridCnt, GridShapeCnt, LinePntCnt As Integer
        Dim c1, c2, c3 As Double

        RegularShapeDataPoints = ""
        RegularShapePolyGons = ""
        RegularShapeHead = ""
        RegularShapeHead = RegularShapeHead & "FX=3DVEctor" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Name=" & sobjname & vbCrLf
        RegularShapeHead = RegularShapeHead & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Colors = 2" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Points = " & ((inp_segma + 1) * (inp_segmb + 1)) & vbCrLf
        RegularShapeHead = RegularShapeHead & "Surfaces = " & inp_segma * inp_segmb & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 1," & icminr & "," & icming & "," & icminb & vbCrLf
        RegularShapeHead = RegularShapeHead & "Color 2," & icmaxr & "," & icmaxg & "," & icmaxb & vbCrLf

        ' Start corner: with 4 cells of 50 across, c1 = -100 and x runs from -100 to 100.
        c1 = Math.Round(inp_segma * inp_width / 2, 2) * -1
        c2 = c1
        c3 = Math.Round(inp_segmb * inp_width / 2, 2) * -1

        For GridShapeCnt = 0 To inp_segmb
            ' Each row starts its toggle on the opposite value from the previous row, and the
            ' toggle flips after every point. Row 1 starts at 1 and gives cells 1, 2, ...; row 2
            ' starts at 0 and gives 2, 1, ....
            If GridShapeCnt / 2 = Int(GridShapeCnt / 2) Then
                LinePntCnt = 0
            Else
                LinePntCnt = 1
            End If
            For GridCnt = 0 To inp_segma
                RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(c1, c3, 0)
                c1 = c1 + inp_width
                If GridCnt > 0 And GridShapeCnt > 0 Then
                    ' Cell corners: the previous row at GridCnt-1 and GridCnt, then this row at
                    ' GridCnt and GridCnt-1. Each row is inp_segma+1 points long.
                    RegularShapePolyGons = RegularShapePolyGons & PolyGons(((GridShapeCnt - 1) * (inp_segma + 1)) + GridCnt - 1, ((GridShapeCnt - 1) * (inp_segma + 1)) + GridCnt, ((GridShapeCnt) * (inp_segma + 1)) + GridCnt, ((GridShapeCnt) * (inp_segma + 1)) + GridCnt - 1, LinePntCnt + 1, 0)
                End If
                LinePntCnt = Math.Abs(LinePntCnt - 1)
            Next GridCnt
            c3 = c3 + inp_width
            c1 = c2
            My.Application.DoEvents()
        Next GridShapeCnt
        sRes = RegularShapeHead & RegularShapeDataPoints & RegularShapePolyGons
        WriteOutFile(sout2, sRes, Replace(RegularShapeHead, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes a gear with inp_segma teeth as a prism of depth inp_width. Each tooth adds four front
    ''' points at z = 0 and four back points at z = inp_width. It also adds six quads: front face,
    ''' back face, root face, top land and two flanks. The root radius is inp_radiusb and the tip
    ''' radius inp_radiusa, both multiplied by inp_amp.
    ''' </summary>
    Private Sub GenerateCog()
        gbObjToolRunning = True
        Dim subSegs, NoAlpha, NoShade, iCnt, bCnt, cCnt, coloramt, YClrCnt, XClrCnt As Integer
        Dim j, h, RadA, gradwidth, iAmp As Double
        Dim sRes, RegularShapeDataPoints, RegularShapePolyGons, RegularShapeHead As String

        NoShade = ishadow
        NoAlpha = ialpha
        h = inp_radiusb
        RadA = inp_radiusa
        subSegs = inp_segma
        ' j is inp_segmb scaled by PI/180 and used as a fraction of one tooth period: the tip runs
        ' from cCnt+j to cCnt+0.5-j. inp_segmb = 10 gives j of about 0.175 and a tip spanning
        ' about 0.15 of the period.
        j = inp_segmb * PI / 180
        gradwidth = inp_width
        iAmp = inp_amp

        iCnt = 0
        h = h * iAmp
        RadA = RadA * iAmp

        RegularShapeHead = ""
        sRes = ""
        RegularShapeDataPoints = ""
        RegularShapePolyGons = ""
        RegularShapeHead = ""
        RegularShapeHead = RegularShapeHead & "FX=3DVector" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Name=" & sobjname & vbCrLf
        RegularShapeHead = RegularShapeHead & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        RegularShapeHead = RegularShapeHead & "Colors = 6" & vbCrLf
        RegularShapeHead = RegularShapeHead & "Points = " & (8 * subSegs) & vbCrLf
        RegularShapeHead = RegularShapeHead & "Surfaces = " & (6 * subSegs) & vbCrLf & vbCrLf
        ' Six colors starting at the minimum, in steps of a sixth of the range. Red 100 to 255
        ' gives 100, 126, ..., 230.
        coloramt = Math.Round((Int(icmaxr) - Int(icminr)) / 6, 0)
        YClrCnt = Math.Round((Int(icmaxg) - Int(icming)) / 6, 0)
        XClrCnt = Math.Round((Int(icmaxb) - Int(icminb)) / 6, 0)

        For bCnt = 0 To 5
            RegularShapeHead = RegularShapeHead & "Color " & bCnt + 1 & "," & icminr + (bCnt * coloramt) & "," & icming + (bCnt * YClrCnt) & "," & icminb + (bCnt * XClrCnt) & vbCrLf
        Next bCnt

        For cCnt = 0 To subSegs - 1
            ' Front points per tooth, in angular order: root start at radius h, tip start and tip
            ' end at RadA, then root end at h. Together they cover half of the tooth period.
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * cCnt / subSegs) * h, Math.Sin(2 * PI * cCnt / subSegs) * h, 0)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + j) / subSegs) * RadA, Math.Sin(2 * PI * (cCnt + j) / subSegs) * RadA, 0)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + 0.5 - j) / subSegs) * RadA, Math.Sin(2 * PI * (cCnt + 0.5 - j) / subSegs) * RadA, 0)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + 0.5) / subSegs) * h, Math.Sin(2 * PI * (cCnt + 0.5) / subSegs) * h, 0)
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt, iCnt + 1, iCnt + 2, iCnt + 3, 1, 0)
            iCnt = iCnt + 4
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * cCnt / subSegs) * h, Math.Sin(2 * PI * cCnt / subSegs) * h, gradwidth)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + j) / subSegs) * RadA, Math.Sin(2 * PI * (cCnt + j) / subSegs) * RadA, gradwidth)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + 0.5 - j) / subSegs) * RadA, Math.Sin(2 * PI * (cCnt + 0.5 - j) / subSegs) * RadA, gradwidth)
            RegularShapeDataPoints = RegularShapeDataPoints & DataPoints(Math.Cos(2 * PI * (cCnt + 0.5) / subSegs) * h, Math.Sin(2 * PI * (cCnt + 0.5) / subSegs) * h, gradwidth)
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt, iCnt + 1, iCnt + 2, iCnt + 3, 2, 0)
            ' iCnt now points at the back points, so iCnt-4 to iCnt-1 are the matching front
            ' points. This quad joins the two root points (color 3), and the next quad joins the
            ' two tip points (color 4).
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt, iCnt + 3, iCnt - 1, iCnt - 4, 3, 0)
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt + 1, iCnt + 2, iCnt - 2, iCnt - 3, 4, 0)
            ' PolyGons reads the ialpha and ishadow fields, so the two flank quads get alpha
            ' lowered by 30 and shade raised by 5. The fields are restored right after.
            ialpha = NoAlpha - 30
            ishadow = NoShade + 5
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt + 2, iCnt + 3, iCnt - 1, iCnt - 2, 5, 0)
            RegularShapePolyGons = RegularShapePolyGons & PolyGons(iCnt, iCnt + 1, iCnt - 3, iCnt - 4, 6, 0)
            ialpha = NoAlpha
            ishadow = NoShade
            iCnt = iCnt + 4
            My.Application.DoEvents()
        Next cCnt

        RegularShapeHead = RegularShapeHead & vbCrLf
        RegularShapeDataPoints = RegularShapeDataPoints & vbCrLf
        RegularShapePolyGons = RegularShapePolyGons & vbCrLf
        sRes = RegularShapeHead & RegularShapeDataPoints & RegularShapePolyGons

        WriteOutFile(sout2, sRes, Replace(RegularShapeHead, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes one of four fixed solids, chosen by inp_segma 1 to 4, from hard-coded point and
    ''' surface lists scaled by inp_width. Half and quarter widths are first rounded to whole
    ''' numbers. Any other inp_segma writes a header with zero counts and no Color, Data or Poly
    ''' lines.
    ''' </summary>
    Private Sub GenerateParallelohedron()
        Dim Parallelohedrontotaldata, totalcolors, Parallelohedrontotalsurfaces, im As Integer
        Dim coloramt, YClrCnt, XClrCnt As Double
        Dim width, widthd, widthm, heights, heightm, heighth, heighthm As Integer
        Dim height, heightd As Double
        Dim sHd, sData, sPLyGns As String
        Dim sRes As String

        Parallelohedrontotaldata = 0
        Parallelohedrontotalsurfaces = 0
        width = Math.Round(inp_width / 2, 0)
        widthd = 0
        widthm = Math.Round(inp_width / 2, 0) * -1

        Select Case inp_segma
            ' The hexagon's half height is sqrt(3)/2*inp_width/2, and a quarter width is used for
            ' the other hexagon corners and for the depth. With inp_width = 100 these are 43 and
            ' 25.
            Case 1
                height = (Math.Sqrt(3) / 2) * inp_width
                heightd = inp_width / 2
                heights = Math.Round(height / 2, 0)
                heightm = Math.Round(height / 2, 0) * -1
                heighth = Math.Round(heightd / 2, 0)
                heighthm = Math.Round(heightd / 2, 0) * -1
                Parallelohedrontotaldata = 12
                Parallelohedrontotalsurfaces = 12
                totalcolors = 3
            Case 2
                height = inp_width / 2
                heights = Math.Round(height / 2, 0)
                heightm = Math.Round(height / 2, 0) * -1
                Parallelohedrontotaldata = 24
                Parallelohedrontotalsurfaces = 30
                totalcolors = 4
            Case 3
                height = inp_width / 2
                heights = Math.Round(height / 2, 0)
                heightm = Math.Round(height / 2, 0) * -1
                Parallelohedrontotaldata = 14
                Parallelohedrontotalsurfaces = 12
                totalcolors = 4
            Case 4
                height = inp_width / 2
                heightd = 1.5 * inp_width
                heights = Math.Round(height / 2, 0)
                heightm = Math.Round(height / 2, 0) * -1
                heighth = Math.Round(heightd / 2, 0)
                heighthm = Math.Round(heightd / 2, 0) * -1
                Parallelohedrontotaldata = 18
                Parallelohedrontotalsurfaces = 20
                totalcolors = 4
        End Select

        sHd = ""
        sRes = ""
        sData = ""
        sPLyGns = ""
        sHd = ""

        sHd = sHd & "FX=Vector" & vbCrLf
        sHd = sHd & "Name=" & sobjname & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors = " & totalcolors & vbCrLf
        sHd = sHd & "Points = " & Parallelohedrontotaldata & vbCrLf
        sHd = sHd & "Surfaces = " & Parallelohedrontotalsurfaces & vbCrLf & vbCrLf

        ' Gradient steps of range/totalcolors from the minimum, so the last color stays below the
        ' maximum. With 4 colors, red 100 to 255 gives 100, 139, 178, 217.
        coloramt = Math.Round((Int(icmaxr) - Int(icminr)) / (totalcolors), 0)
        YClrCnt = Math.Round((Int(icmaxg) - Int(icming)) / (totalcolors), 0)
        XClrCnt = Math.Round((Int(icmaxb) - Int(icminb)) / (totalcolors), 0)

        For im = 0 To totalcolors - 1
            sHd = sHd & "Color " & im + 1 & "," & icminr + (im * coloramt) & "," & icming + (im * YClrCnt) & "," & icminb + (im * XClrCnt) & vbCrLf
        Next im

        Select Case inp_segma
            ' Hexagonal prism: with inp_width = 100 the hexagon corners are (±43, ±25) and (0,
            ' ±50), extruded from z = -25 to 25.
            Case 1
                sData = sData & DataPoints(heights, heighth, heighthm)
                sData = sData & DataPoints(widthd, width, heighth)
                sData = sData & DataPoints(heightm, heighth, heighthm)
                sData = sData & DataPoints(heightm, heighthm, heighth)
                sData = sData & DataPoints(widthd, widthm, heighth)
                sData = sData & DataPoints(widthd, widthm, heighthm)
                sData = sData & DataPoints(heightm, heighth, heighth)
                sData = sData & DataPoints(heights, heighth, heighth)
                sData = sData & DataPoints(widthd, width, heighthm)
                sData = sData & DataPoints(heightm, heighthm, heighthm)
                sData = sData & DataPoints(heights, heighthm, heighthm)
                sData = sData & DataPoints(heights, heighthm, heighth)
                ' Six side quads in color 3. Then each end hexagon is written as two triangles and
                ' a quad, the +z end in color 1 and the -z end in color 2.
                sPLyGns = sPLyGns & PolyGons(0, 7, 11, 10, 3, 0)
                sPLyGns = sPLyGns & PolyGons(1, 8, 0, 7, 3, 0)
                sPLyGns = sPLyGns & PolyGons(2, 6, 1, 8, 3, 0)
                sPLyGns = sPLyGns & PolyGons(3, 9, 2, 6, 3, 0)
                sPLyGns = sPLyGns & PolyGons(4, 5, 9, 3, 3, 0)
                sPLyGns = sPLyGns & PolyGons(5, 10, 11, 4, 3, 0)

                sPLyGns = sPLyGns & PolyGons(6, 1, 3, 6, 1, 0)
                sPLyGns = sPLyGns & PolyGons(1, 7, 4, 3, 1, 0)
                sPLyGns = sPLyGns & PolyGons(7, 11, 4, 7, 1, 0)

                sPLyGns = sPLyGns & PolyGons(2, 8, 9, 2, 2, 0)
                sPLyGns = sPLyGns & PolyGons(8, 0, 5, 9, 2, 0)
                sPLyGns = sPLyGns & PolyGons(0, 10, 5, 0, 2, 0)
            ' Truncated octahedron: the 24 points are the permutations of (±w/2, 0, ±w/4). Its 30
            ' surfaces are the six square faces plus each of the eight hexagons split into three.
            Case 2

                sData = sData & DataPoints(width, widthd, heightm)
                sData = sData & DataPoints(widthm, heightm, widthd)
                sData = sData & DataPoints(widthd, heights, widthm)
                sData = sData & DataPoints(heightm, widthd, width)
                sData = sData & DataPoints(heights, width, widthd)
                sData = sData & DataPoints(widthd, widthm, heights)
                sData = sData & DataPoints(heightm, widthm, widthd)
                sData = sData & DataPoints(heightm, width, widthd)
                sData = sData & DataPoints(widthd, heights, width)
                sData = sData & DataPoints(width, heights, widthd)
                sData = sData & DataPoints(heights, widthd, width)
                sData = sData & DataPoints(heights, widthm, widthd)

                sData = sData & DataPoints(heightm, widthd, widthm)
                sData = sData & DataPoints(heights, widthd, widthm)
                sData = sData & DataPoints(width, heightm, widthd)
                sData = sData & DataPoints(widthm, widthd, heights)
                sData = sData & DataPoints(widthd, heightm, width)
                sData = sData & DataPoints(widthd, width, heights)
                sData = sData & DataPoints(widthm, heights, widthd)
                sData = sData & DataPoints(width, widthd, heights)
                sData = sData & DataPoints(widthd, heightm, widthm)
                sData = sData & DataPoints(widthd, widthm, heightm)
                sData = sData & DataPoints(widthm, widthd, heightm)
                sData = sData & DataPoints(widthd, width, heightm)

                sPLyGns = sPLyGns & PolyGons(0, 14, 19, 9, 3, 0)
                sPLyGns = sPLyGns & PolyGons(1, 15, 18, 22, 4, 0)
                sPLyGns = sPLyGns & PolyGons(2, 12, 20, 13, 3, 0)
                sPLyGns = sPLyGns & PolyGons(3, 16, 10, 8, 4, 0)
                sPLyGns = sPLyGns & PolyGons(4, 17, 7, 23, 3, 0)
                sPLyGns = sPLyGns & PolyGons(5, 6, 21, 11, 4, 0)

                sPLyGns = sPLyGns & PolyGons(3, 16, 5, 3, 1, 0)
                sPLyGns = sPLyGns & PolyGons(3, 5, 6, 15, 1, 0)
                sPLyGns = sPLyGns & PolyGons(6, 1, 15, 6, 1, 0)
                sPLyGns = sPLyGns & PolyGons(3, 15, 18, 3, 2, 0)
                sPLyGns = sPLyGns & PolyGons(3, 18, 7, 8, 2, 0)

                sPLyGns = sPLyGns & PolyGons(7, 17, 8, 7, 2, 0)
                sPLyGns = sPLyGns & PolyGons(8, 17, 4, 8, 1, 0)
                sPLyGns = sPLyGns & PolyGons(8, 4, 9, 10, 1, 0)

                sPLyGns = sPLyGns & PolyGons(9, 19, 10, 9, 1, 0)
                sPLyGns = sPLyGns & PolyGons(10, 19, 14, 10, 2, 0)
                sPLyGns = sPLyGns & PolyGons(10, 14, 11, 16, 2, 0)
                sPLyGns = sPLyGns & PolyGons(11, 5, 16, 11, 2, 0)

                sPLyGns = sPLyGns & PolyGons(12, 20, 21, 12, 1, 0)
                sPLyGns = sPLyGns & PolyGons(12, 21, 6, 22, 1, 0)
                sPLyGns = sPLyGns & PolyGons(6, 1, 22, 6, 1, 0)
                sPLyGns = sPLyGns & PolyGons(12, 22, 18, 12, 2, 0)
                sPLyGns = sPLyGns & PolyGons(12, 18, 7, 2, 2, 0)
                sPLyGns = sPLyGns & PolyGons(7, 23, 2, 7, 2, 0)
                sPLyGns = sPLyGns & PolyGons(2, 23, 4, 2, 1, 0)
                sPLyGns = sPLyGns & PolyGons(2, 4, 9, 13, 1, 0)
                sPLyGns = sPLyGns & PolyGons(9, 0, 13, 9, 1, 0)
                sPLyGns = sPLyGns & PolyGons(13, 0, 14, 13, 2, 0)
                sPLyGns = sPLyGns & PolyGons(13, 14, 11, 20, 2, 0)
                sPLyGns = sPLyGns & PolyGons(11, 21, 20, 11, 2, 0)

            ' Rhombic dodecahedron: six points at ±w/2 on the axes and eight at (±w/4, ±w/4,
            ' ±w/4), joined by twelve rhombi in colors 1 to 4.
            Case 3
                sData = sData & DataPoints(width, widthd, widthd)
                sData = sData & DataPoints(widthd, widthd, width)
                sData = sData & DataPoints(widthd, widthd, widthm)
                sData = sData & DataPoints(widthd, width, widthd)
                sData = sData & DataPoints(widthd, widthm, widthd)
                sData = sData & DataPoints(heights, heights, heightm)
                sData = sData & DataPoints(heights, heightm, heights)
                sData = sData & DataPoints(heightm, heightm, heights)
                sData = sData & DataPoints(heightm, heights, heightm)
                sData = sData & DataPoints(heights, heights, heights)
                sData = sData & DataPoints(heightm, heights, heights)
                sData = sData & DataPoints(heightm, heightm, heightm)
                sData = sData & DataPoints(heights, heightm, heightm)
                sData = sData & DataPoints(widthm, widthd, widthd)

                sPLyGns = sPLyGns & PolyGons(0, 5, 2, 12, 1, 0)
                sPLyGns = sPLyGns & PolyGons(0, 6, 1, 9, 2, 0)
                sPLyGns = sPLyGns & PolyGons(1, 7, 13, 10, 3, 0)
                sPLyGns = sPLyGns & PolyGons(2, 8, 13, 11, 4, 0)
                sPLyGns = sPLyGns & PolyGons(3, 5, 0, 9, 1, 0)
                sPLyGns = sPLyGns & PolyGons(3, 9, 1, 10, 2, 0)
                sPLyGns = sPLyGns & PolyGons(3, 10, 13, 8, 3, 0)
                sPLyGns = sPLyGns & PolyGons(3, 8, 2, 5, 4, 0)
                sPLyGns = sPLyGns & PolyGons(4, 11, 13, 7, 1, 0)
                sPLyGns = sPLyGns & PolyGons(4, 12, 2, 11, 2, 0)
                sPLyGns = sPLyGns & PolyGons(4, 6, 0, 12, 3, 0)
                sPLyGns = sPLyGns & PolyGons(4, 7, 1, 6, 4, 0)

            ' 18 points: four at ±w/2 on x and y, paired at z = ±w/4; two at ±3w/4 on z; and eight
            ' box corners at (±w/4, ±w/4, ±w/2). They are joined by 20 surfaces.
            Case 4 'The wide one!
                sData = sData & DataPoints(width, widthd, heightm)
                sData = sData & DataPoints(width, widthd, heights)
                sData = sData & DataPoints(widthd, widthd, heighth)
                sData = sData & DataPoints(widthd, widthd, heighthm)
                sData = sData & DataPoints(widthd, widthm, heights)
                sData = sData & DataPoints(widthd, width, heights)
                sData = sData & DataPoints(widthd, widthm, heightm)
                sData = sData & DataPoints(widthd, width, heightm)
                sData = sData & DataPoints(heightm, heightm, width)
                sData = sData & DataPoints(heightm, heightm, widthm)
                sData = sData & DataPoints(heightm, heights, width)
                sData = sData & DataPoints(heightm, heights, widthm)
                sData = sData & DataPoints(heights, heights, width)
                sData = sData & DataPoints(heights, heights, widthm)
                sData = sData & DataPoints(heights, heightm, width)
                sData = sData & DataPoints(heights, heightm, widthm)
                sData = sData & DataPoints(widthm, widthd, heightm)
                sData = sData & DataPoints(widthm, widthd, heights)

                sPLyGns = sPLyGns & PolyGons(0, 13, 3, 15, 1, 0)
                sPLyGns = sPLyGns & PolyGons(1, 14, 2, 12, 2, 0)
                sPLyGns = sPLyGns & PolyGons(2, 8, 17, 10, 1, 0)
                sPLyGns = sPLyGns & PolyGons(3, 11, 16, 9, 2, 0)
                sPLyGns = sPLyGns & PolyGons(4, 8, 2, 14, 1, 0)
                sPLyGns = sPLyGns & PolyGons(5, 12, 2, 10, 2, 0)
                sPLyGns = sPLyGns & PolyGons(6, 15, 3, 9, 1, 0)
                sPLyGns = sPLyGns & PolyGons(7, 11, 3, 13, 2, 0)
                sPLyGns = sPLyGns & PolyGons(16, 6, 9, 16, 3, 0)
                sPLyGns = sPLyGns & PolyGons(4, 6, 16, 17, 3, 0)
                sPLyGns = sPLyGns & PolyGons(8, 17, 4, 8, 3, 0)
                sPLyGns = sPLyGns & PolyGons(5, 10, 17, 5, 4, 0)
                sPLyGns = sPLyGns & PolyGons(16, 17, 5, 7, 4, 0)
                sPLyGns = sPLyGns & PolyGons(16, 11, 7, 16, 4, 0)

                sPLyGns = sPLyGns & PolyGons(1, 5, 12, 1, 3, 0)
                sPLyGns = sPLyGns & PolyGons(1, 5, 7, 0, 3, 0)
                sPLyGns = sPLyGns & PolyGons(7, 0, 13, 7, 3, 0)
                sPLyGns = sPLyGns & PolyGons(0, 6, 15, 0, 4, 0)
                sPLyGns = sPLyGns & PolyGons(1, 0, 6, 4, 4, 0)
                sPLyGns = sPLyGns & PolyGons(1, 14, 4, 1, 4, 0)

        End Select

        sHd = sHd & vbCrLf
        sData = sData & vbCrLf
        sPLyGns = sPLyGns & vbCrLf
        sRes = sHd & sData & sPLyGns

        WriteOutFile(sout2, sRes, Replace(sHd, vbCrLf, "<br>"))
    End Sub
    ''' <summary>
    ''' Writes sRes to strOutFile through Interfaces.WriteFile and reports the result on
    ''' ResponseMessage. When ForceOverwrite is set, the write's result is ignored and nothing is
    ''' reported. Otherwise it appends the header text in sMsg in grey, then the saved name, any
    ''' message the write returned, and a Done line.
    ''' </summary>
    Private Sub WriteOutFile(ByVal strOutFile As String, ByVal sRes As String, Optional ByVal sMsg As String = "")
        Dim retval(2) As String
        If ForceOverwrite Then
            Interfaces.WriteFile(strOutFile, sRes, ForceOverwrite)
        Else
            ' Formats the header for HTML: doubled breaks collapse to one and each break is
            ' followed by an indent. Only the exact text FX=Vector<br> is dropped, so headers
            ' starting FX=3DVector stay visible.
            If sMsg <> "" Then
                sMsg = Replace(sMsg, "<br><br>", "<br>")
                sMsg = Replace(sMsg, "<br>", "<br>&nbsp;&nbsp;&nbsp;")
                sMsg = Replace(sMsg, "FX=Vector<br>", "")
                ResponseMessage = ResponseMessage & "<font color=""#666666"">" & sMsg & "</font><br>" & vbCrLf
            End If
            ' The code reads element 1 as the saved location and shows element 2 whenever element
            ' 0 is not "0".
            retval = Interfaces.WriteFile(strOutFile, sRes, ForceOverwrite)
            If retval(1) <> "" Then
                ResponseMessage = ResponseMessage & "<b>" & ObjectTypeName & "</b> Created and saved as:<br>" & retval(1) & "<br>" & vbCrLf
            End If
            If retval(0) <> "0" Then
                ResponseMessage = ResponseMessage & retval(2) & "<br>" & vbCrLf
            End If
            ResponseMessage = ResponseMessage & "<p><font size=+2><b>Done!</b></font></p>" & vbCrLf
        End If
    End Sub
    ''' <summary>
    ''' Writes one quad into column CntPolyV of aPly and returns the same array. The corners are
    ''' stored as P1V, P2V, P4V, P3V, so the last two arrive in reverse walking order; color, alpha
    ''' and shade follow.
    ''' </summary>
    Private Function UpdatePoly(ByVal P1V As Integer, ByVal P2V As Integer, ByVal P3V As Integer, ByVal P4V As Integer, ByVal iColorV As Integer, ByVal iAlphaV As Integer, ByVal iShadeV As Integer, ByVal CntPolyV As Integer, ByRef aPly As Integer(,)) As Integer(,)
        aPly(0, CntPolyV) = P1V
        aPly(1, CntPolyV) = P2V
        aPly(2, CntPolyV) = P4V
        aPly(3, CntPolyV) = P3V
        aPly(4, CntPolyV) = iColorV
        aPly(5, CntPolyV) = iAlphaV
        aPly(6, CntPolyV) = iShadeV
        Return aPly
    End Function
    ''' <summary>
    ''' Stores the point at longitude a1a and polar angle b1a, both in degrees, on a sphere of
    ''' radius RSpSize. It uses x = r sin(lon) sin(polar), y = r cos(lon) sin(polar) and z = r
    ''' cos(polar), rounded to 2 places. The x and z offsets are subtracted and the y offset added.
    ''' With r = 100 and both angles 90, the point is (100 - HXPosOff, KYPosOff, -zPosOff).
    ''' </summary>
    Private Function UpdateData(ByVal a1a As Double, ByVal b1a As Double, ByVal nDPCnt As Integer, ByVal RSpSize As Double, ByVal HXPosOff As Double, ByVal KYPosOff As Double, ByVal zPosOff As Double, ByRef aDta As Double(,)) As Double(,)
        aDta(0, nDPCnt) = Math.Round((RSpSize * Math.Sin(a1a / 180 * PI) * Math.Sin(b1a / 180 * PI)) - HXPosOff, 2)
        aDta(1, nDPCnt) = Math.Round((RSpSize * Math.Cos(a1a / 180 * PI) * Math.Sin(b1a / 180 * PI)) + KYPosOff, 2)
        aDta(2, nDPCnt) = Math.Round(RSpSize * Math.Cos(b1a / 180 * PI) - zPosOff, 2)
        Return aDta

    End Function
    ''' <summary>
    ''' Fills aCol with ColCnt colors stored as red, green and blue rows. Schema 1 runs from the
    ''' maximum at index 0 to the minimum at the last index, with middle entries stepping down by
    ''' round((max-min)/ColCnt). Schema 4 puts the minimum first and the maximum last, with the
    ''' middle entries rising. Any other schema writes only indices 0 and 1, maximum then minimum.
    ''' </summary>
    Private Function GenerateColors(ByVal RMax As Integer, ByVal GMax As Integer, ByVal BMax As Integer, ByVal RMin As Integer, ByVal GMin As Integer, ByVal BMin As Integer, ByVal ColCnt As Integer, ByRef aCol As Integer(,), ByVal cschema As Integer) As Integer(,)
        Dim CalcColorLengthR, CalcColorLengthG, CalcColorLengthB As Integer
        Dim k As Integer
        Dim si As Integer
        Select Case cschema
            Case 1
                ' Example for schema 1: red 255 to 100 with ColCnt 3 gives a step of round(51.67)
                ' = 52, so 255, 203, 100. The last value is set directly, so the final step can
                ' differ from the others.
                CalcColorLengthR = Math.Round((RMax - RMin) / ColCnt, 0)
                CalcColorLengthG = Math.Round((GMax - GMin) / ColCnt, 0)
                CalcColorLengthB = Math.Round((BMax - BMin) / ColCnt, 0)
                aCol(0, 0) = RMax
                aCol(1, 0) = GMax
                aCol(2, 0) = BMax
                aCol(0, ColCnt - 1) = RMin
                aCol(1, ColCnt - 1) = GMin
                aCol(2, ColCnt - 1) = BMin
                For k = 1 To ColCnt - 2
                    aCol(0, k) = RMax - (k * CalcColorLengthR)
                    aCol(1, k) = GMax - (k * CalcColorLengthG)
                    aCol(2, k) = BMax - (k * CalcColorLengthB)
                Next k
            Case 4
                CalcColorLengthR = Math.Round((RMax - RMin) / ColCnt, 0)
                CalcColorLengthG = Math.Round((GMax - GMin) / ColCnt, 0)
                CalcColorLengthB = Math.Round((BMax - BMin) / ColCnt, 0)
                aCol(0, 0) = RMin
                aCol(1, 0) = GMin
                aCol(2, 0) = BMin
                aCol(0, ColCnt - 1) = RMax
                aCol(1, ColCnt - 1) = GMax
                aCol(2, ColCnt - 1) = BMax
                si = 0
                ' The middle entries are filled from index 1 upward while k counts down, so they
                ' rise. Red 255 to 100 with 4 colors gives 100, 177, 216, 255.
                For k = ColCnt - 2 To 1 Step -1
                    si = si + 1
                    aCol(0, si) = RMax - (k * CalcColorLengthR)
                    aCol(1, si) = GMax - (k * CalcColorLengthG)
                    aCol(2, si) = BMax - (k * CalcColorLengthB)
                Next k
            Case Else
                aCol(0, 0) = RMax
                aCol(1, 0) = GMax
                aCol(2, 0) = BMax
                aCol(0, 1) = RMin
                aCol(1, 1) = GMin
                aCol(2, 1) = BMin
        End Select
        Return aCol
    End Function
    ''' <summary>
    ''' Formats the arrays into object text: a header with the three counts, Color lines numbered
    ''' from 1, and Data lines for the first VerCnt points. Poly lines follow for the first PlyCnt
    ''' quads, whose corners index Data lines from 0, and each block ends with a blank line. It also
    ''' stores the header in the sHd field, which the sphere and Torus2 generators pass to
    ''' WriteOutFile.
    ''' </summary>
    Private Function PrepareVOBJFile(ByVal sNme As String, ByVal ColCnt As Integer, ByVal VerCnt As Integer, ByVal PlyCnt As Integer, ByVal aCol As Integer(,), ByVal aDta As Double(,), ByVal aPly As Integer(,)) As String
        Dim k As Integer
        Dim sData As String = ""
        sHd = ""
        Dim sPolys As String = ""
        Dim sColors As String = ""
        Dim sRet As String

        sHd = ""
        sHd = sHd & "FX=3DVector" & vbCrLf
        sHd = sHd & "Name=" & sNme & vbCrLf
        sHd = sHd & ";Generated with the OSDM Vector Object Generator by Kit/DMZ (kitdmz.example)" & vbCrLf & vbCrLf
        sHd = sHd & "Colors=" & ColCnt & vbCrLf
        sHd = sHd & "Points=" & VerCnt & vbCrLf
        sHd = sHd & "Surfaces=" & PlyCnt & vbCrLf & vbCrLf

        For k = 0 To ColCnt - 1
            sColors = sColors & "Color " & k + 1 & "," & aCol(0, k) & "," & aCol(1, k) & "," & aCol(2, k) & vbCrLf
        Next k
        My.Application.DoEvents()

        For k = 0 To VerCnt - 1
            sData = sData & "Data " & aDta(0, k) & "," & aDta(1, k) & "," & aDta(2, k) & vbCrLf
        Next k
        My.Application.DoEvents()

        For k = 0 To PlyCnt - 1
            sPolys = sPolys & "Poly " & aPly(0, k) & "," & aPly(1, k) & "," & aPly(2, k) & "," & aPly(3, k) & "," & aPly(4, k) & "," & aPly(5, k) & "," & aPly(6, k) & vbCrLf
        Next k
        My.Application.DoEvents()
        sRet = sHd & sColors & vbCrLf & sData & vbCrLf & sPolys & vbCrLf
        Return sRet
    End Function
    ''' <summary>
    ''' Formats one Data line, adding the offsets to each coordinate and rounding the sums to 2
    ''' places.
    ''' </summary>
    Private Function DataPoints(ByVal x As Double, ByVal y As Double, ByVal z As Double) As String
        Dim s As String
        s = "Data " & Math.Round(ioffx + x, 2) & "," & _
        Math.Round(ioffy + y, 2) & "," & _
        Math.Round(ioffz + z, 2) & _
        vbCrLf
        Return s
    End Function
    ''' <summary>
    ''' Formats one Poly line with the given corners and color and the current ialpha field. A
    ''' nonzero NoAlpha argument sets the shade to 0 instead of ishadow; despite its name, it leaves
    ''' the alpha unchanged.
    ''' </summary>
    Private Function PolyGons(ByVal P1 As Integer, ByVal P2 As Integer, ByVal P3 As Integer, ByVal P4 As Integer, ByVal col As Integer, ByVal NoAlpha As Integer) As String
        Dim NoShade As Integer
        Dim s As String
        If NoAlpha = 0 Then
            NoShade = ishadow
        Else
            NoShade = 0
        End If
        s = "Poly " & P1 & "," & P2 & "," & P3 & "," & P4 & "," & col & "," & ialpha & "," & NoShade & vbCrLf
        Return s
    End Function
End Class
End Namespace
