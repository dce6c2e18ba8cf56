' Converts a binary mesh file into VOBJ text by loading the whole file into a byte array and
' walking it with a running offset, StartAt, reading two-byte fields through GetTwoBytes and
' GetNumFrom2Bytes. A flags word at offset 3 decides whether a vertex block and then a triangle
' block follow. Each vertex is adjusted by the offset, scale and rounding settings of the
' ConvertToVOBJ argument. The output always holds one colour built from DefaultR/G/B, and every
' triangle uses that colour with DefaultAlpha and DefaultShadow. A summary is appended as HTML to
' OutMessage, which keeps growing across calls.
Option Compare Text

Namespace VOBJTool
Public Class GVO2VOBJ
    ''' <summary>
    ''' Grey 128,128,128 by default, written as colour number 1.
    ''' </summary>
    Public DefaultR As Integer = 128
    Public DefaultG As Integer = 128
    Public DefaultB As Integer = 128
    Public DefaultShadow As Integer = 255
    Public DefaultAlpha As Integer = 255
    ''' <summary>
    ''' HTML fragments are added here with &amp;=, so text from earlier conversions stays unless the
    ''' caller clears it.
    ''' </summary>
    Public OutMessage As String = ""

    Sub ConvertObject(ByVal in3 As String, ByVal out3 As String, ByVal oConv As ConvertToVOBJ)
        ' Holds x, y and z in rows 0 to 2, one column per vertex; if no vertices are read it keeps
        ' its single zero column, and one "Data 0,0,0" line is still written.
        Dim SecondData(,) As Double = New Double(2, 0) {} ' Tempor seconddata if needed
        Dim A, X, i, ColNumIdx, PolyNumIdx As Integer ' Pointers
        ' Rows 0 to 6 per triangle in Poly field order; likewise a single zero column gives one
        ' all-zero Poly line when no triangles are read.
        Dim MyData(6, 0) As Integer
        Dim RGB(3, 0) As Integer
        ' Bit masks for the flags word: 1 gates the vertex block and 2 gates the triangle block.
        Dim ContinueMode, VectMode, VectMode2, VertexNumMode, ColorMode As Integer
        ContinueMode = 1
        VectMode = 2
        VectMode2 = 4
        VertexNumMode = 8
        ColorMode = 16

        Dim PureFileName As String = IO.Path.GetFileNameWithoutExtension(in3)


        ' ___________________ READ Input FILE ______________________ '
        Dim myFile As New IO.FileStream(in3, IO.FileMode.Open, IO.FileAccess.Read)

        Dim FileSize, StartAt As Integer ' Pointers
        Dim MyByte() As Byte
        Dim VertexType As Object
        Dim VertexXXX, VertexYYY, VertexZZZ As Double
        Dim NumVertex, NumColors, NumPolygons As Integer
        Dim Vert1, Vert2, Vert3, Col1 As Integer
        Dim FileOutput As String


        FileSize = myFile.Length

        ' ReDim gives FileSize+1 elements, so a pair whose second byte is the last file byte reads
        ' in range; a field running past the file end still throws.
        ReDim MyByte(FileSize)
        ' The first three bytes are skipped; the flags word sits at offset 3 and every later field
        ' follows in sequence.
        StartAt = 3
        myFile.Seek(0, IO.SeekOrigin.Begin)
        myFile.Read(MyByte, 0, FileSize)
        myFile.Close()

        VertexType = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
        StartAt += 2
        Console.WriteLine("TestBits: " & VertexType)

        ' Blocks are positional: with flags 3 the vertex block comes first, but with flags 2 the
        ' triangle count is read at offset 5, right after the flags, because StartAt only moves
        ' inside blocks that are read.
        If VertexType And ContinueMode Then ' Test Bit is on

            NumVertex = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
            StartAt += 2
            Console.WriteLine("NumVertex: " & NumVertex)
            If NumVertex > 0 Then
                ReDim SecondData(2, NumVertex - 1) ' Make them
                For A = 1 To NumVertex

                    VertexXXX = UnsignedToInteger(GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt)))
                    StartAt += 2
                    VertexYYY = UnsignedToInteger(GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt)))
                    StartAt += 2
                    VertexZZZ = UnsignedToInteger(GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt)))
                    StartAt += 2

                    ' The offset is added before scaling, so a stored 10 with OffX 5 and
                    ' ScaleFactor 2 becomes 30; a ScaleFactor of 0 means no scaling rather than
                    ' zeroing.
                    VertexXXX = VertexXXX + oConv.OffX
                    VertexYYY = VertexYYY + oConv.OffY
                    VertexZZZ = VertexZZZ + oConv.OffZ

                    If oConv.ScaleFactor <> 0 Then
                        VertexXXX = VertexXXX * oConv.ScaleFactor
                        VertexYYY = VertexYYY * oConv.ScaleFactor
                        VertexZZZ = VertexZZZ * oConv.ScaleFactor
                    End If

                    ' Precision -1 turns rounding off; otherwise Math.Round rounds halves to even,
                    ' so 2.5 at precision 0 gives 2, and a precision outside 0 to 15 throws.
                    If oConv.Precision <> -1 Then
                        VertexXXX = Math.Round(VertexXXX, oConv.Precision)
                        VertexYYY = Math.Round(VertexYYY, oConv.Precision)
                        VertexZZZ = Math.Round(VertexZZZ, oConv.Precision)
                    End If

                    SecondData(0, (A - 1)) = VertexXXX
                    SecondData(1, (A - 1)) = VertexYYY
                    SecondData(2, (A - 1)) = VertexZZZ

                    My.Application.DoEvents()
                Next A
            End If
        End If


        ' Read Polygons
        If VertexType And VectMode Then ' test bit a bottom

            NumPolygons = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
            StartAt += 2

            If NumPolygons > 0 Then

                ReDim MyData(6, NumPolygons - 1) ' Make them

                For i = 1 To NumPolygons

                    ' The three values become vertex numbers as read, with no check against
                    ' NumVertex.
                    Vert1 = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
                    StartAt += 2
                    Vert2 = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
                    StartAt += 2
                    Vert3 = GetNumFrom2Bytes(GetTwoBytes(MyByte, StartAt))
                    StartAt += 2
                    ' The fourth corner repeats the first vertex, as VOBJ writes a triangle.
                    Col1 = Vert1

                    ' Every triangle points at colour number 1, the only entry in RGB.
                    ColNumIdx = 1
                    PolyNumIdx = 255
                    X = 10

                    ' Field order here must match the Poly line written below: vertices 1 to 3,
                    ' the fourth corner, colour number, alpha, shadow.
                    MyData(0, i - 1) = Vert1
                    MyData(1, i - 1) = Vert2
                    MyData(2, i - 1) = Vert3
                    MyData(3, i - 1) = Col1 ' fourth corner
                    MyData(4, i - 1) = ColNumIdx
                    MyData(5, i - 1) = DefaultAlpha
                    MyData(6, i - 1) = DefaultShadow

                    My.Application.DoEvents()
                Next i

            End If
        End If

        NumColors = 1
        ReDim RGB(3, 0) ' Erase it, make it fresh
        RGB(0, 0) = 1
        RGB(1, 0) = DefaultR
        RGB(2, 0) = DefaultG
        RGB(3, 0) = DefaultB


        ' NumVertex and NumPolygons stay 0 when their flag bit is clear, so the header can show 0
        ' while a zero Data or Poly line is still emitted.
        FileOutput = "FX=Vector" & ControlChars.NewLine
        FileOutput = FileOutput & "Name=" & PureFileName & ControlChars.NewLine & ControlChars.NewLine
        FileOutput = FileOutput & "Colors=" & NumColors & ControlChars.NewLine
        FileOutput = FileOutput & "Points=" & NumVertex & ControlChars.NewLine
        FileOutput = FileOutput & "Surfaces=" & NumPolygons & ControlChars.NewLine & ControlChars.NewLine

        For A = 0 To UBound(RGB, 2)
            FileOutput = FileOutput & "Color " & RGB(0, A) & "," & RGB(1, A) & "," & RGB(2, A) & "," & RGB(3, A) & ControlChars.NewLine
        Next
        FileOutput = FileOutput & ControlChars.NewLine

        For A = 0 To UBound(SecondData, 2)
            FileOutput = FileOutput & "Data " & SecondData(0, A) & "," & SecondData(1, A) & "," & SecondData(2, A) & ControlChars.NewLine
        Next
        FileOutput = FileOutput & ControlChars.NewLine

        For A = 0 To UBound(MyData, 2)
            FileOutput = FileOutput & "Poly " & MyData(0, A) & "," & MyData(1, A) & "," & MyData(2, A) & "," & MyData(3, A) & "," & MyData(4, A) & "," & MyData(5, A) & "," & MyData(6, A) & ControlChars.NewLine
        Next
        FileOutput = FileOutput & ControlChars.NewLine

        ' ___________________ WRITE Data to File ______________________ '
        Dim W(2) As String
        ' The result is read as three strings: index 1 is the written file name, where empty skips
        ' the report; index 0 is a status where "0" means no message; index 2 is the message text.
        W = WriteFile(out3, FileOutput, False)

        If W(1) <> "" Then
            OutMessage &= "- Output File: <i>" & W(1) & "</i> generated." & "<br>" & ControlChars.NewLine
            OutMessage &= "<font color=""#666666"">&nbsp;&nbsp;&nbsp;Object Name: <b>" & PureFileName & "</b><br>" & ControlChars.NewLine
            OutMessage &= "&nbsp;&nbsp;&nbsp;# ObColors: <b>" & NumColors & "</b><br>" & ControlChars.NewLine
            OutMessage &= "&nbsp;&nbsp;&nbsp;# DtPoints: <b>" & NumVertex & "</b><br>" & ControlChars.NewLine
            OutMessage &= "&nbsp;&nbsp;&nbsp;# Polygons: <b>" & NumPolygons & "</b></font><br>" & ControlChars.NewLine
        End If
        If W(0) <> "0" Then
            OutMessage &= W(2) & "<br>" & ControlChars.NewLine
        End If

    End Sub

    ''' <summary>
    ''' Copies the bytes at idx and idx+1 into a new two-element array; StartAt is not advanced
    ''' here, so each caller adds 2 itself.
    ''' </summary>
    Private Function GetTwoBytes(ByVal bte() As Byte, ByVal idx As Integer) As Byte()
        Dim A(1) As Byte
        A(0) = bte(idx)
        A(1) = bte(idx + 1)
        Return A
    End Function
End Class
End Namespace
