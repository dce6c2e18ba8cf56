' Keeps a growable list of colors, turning fractional red, green and blue inputs into rounded
' values on a 0 to 255 scale, and can render the list as an indented text table. The array always
' has one spare, already created element past Count, which the next Add fills.
Option Compare Text
Option Explicit On
Option Strict On

Namespace WindowsApplication1
Public Class ColorList

    Public Count As Integer = 0
    Public Colors(0) As RGBColorDBL

    Public Sub New()
        Colors(0) = New RGBColorDBL
    End Sub

    Public Sub Terminate()
        Colors = Nothing
    End Sub


    Public Sub Add(ByVal R As Double, ByVal G As Double, ByVal B As Double)
        ' Scales by 255 and rounds with Math.Round's default round-to-even rule, so 0.5 gives
        ' 127.5 and then 128; inputs outside 0 to 1 are not clamped.
        Colors(Count).R = Math.Round(255.0R * (CDbl(R)), 0)
        Colors(Count).G = Math.Round(255.0R * (CDbl(G)), 0)
        Colors(Count).B = Math.Round(255.0R * (CDbl(B)), 0)
        Count += 1
        ReDim Preserve Colors(Count)
        Colors(Count) = New RGBColorDBL
    End Sub


    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim sReturn As String = ""
        Dim i As Integer

        sReturn &= Space(iIndent) & "Count=" & Count & vbCrLf
        sReturn &= Space(iIndent) & vbCrLf

        sReturn &= Space(iIndent) & "Colors:" & vbCrLf
        sReturn &= Space(iIndent) & "#    |    R|    G|    B" & vbCrLf
        sReturn &= Space(iIndent) & Replace$(Space(23), " ", "-") & vbCrLf
        If Count = 0 Then
            sReturn &= Space(iIndent) & "no-data" & vbCrLf
        Else
            For i = 0 To Count - 1
                sReturn &= Space(iIndent) & Left$(CStr(i) & Space(5), 5) & "|"
                sReturn &= Right$(Space(5) & CStr(Colors(i).R), 5) & "|"
                sReturn &= Right$(Space(5) & CStr(Colors(i).G), 5) & "|"
                sReturn &= Right$(Space(5) & CStr(Colors(i).B), 5) & vbCrLf
            Next
        End If


        Return sReturn
    End Function


End Class
End Namespace
