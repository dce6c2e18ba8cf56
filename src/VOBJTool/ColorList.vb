' Collects colors given as fractions of 1 and stores them scaled to whole 0–255 values, with a
' text table dump for debugging. The array always keeps one blank slot past Count: New creates
' slot 0, and each Add fills slot Count and then grows the array by one, so Add cannot be used
' after Terminate.
Option Compare Text
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace VOBJTool
Public Class ColorList
    Public Count As Integer = 0
    Public Colors() As Structures.RGBColorDBL

    Public Sub New()
        ReDim Colors(0)
        Colors(0) = New Structures.RGBColorDBL
    End Sub

    Public Sub Terminate()
        Colors = Nothing
    End Sub

    Public Sub Add(ByVal R As Double, ByVal G As Double, ByVal B As Double)
        ' Values are neither clamped nor checked. For example, 0.5 gives 127.5, which Math.Round
        ' turns into 128 because its default rounding goes to the even number, and 1.2 gives 306.
        Colors(Count).R = Math.Round(255 * CDbl(R), 0)
        Colors(Count).G = Math.Round(255 * CDbl(G), 0)
        Colors(Count).B = Math.Round(255 * CDbl(B), 0)
        Count += 1
        ' After the first Add, Count is 1 and the array spans indexes 0 to 1, with slot 1 blank
        ' and ready.
        ReDim Preserve Colors(Count)
        Colors(Count) = New Structures.RGBColorDBL
    End Sub


    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim S As String = ""

        Try
            S = S & Space(iIndent) & "Count=" & Count.ToString & VB.vbNewLine
            S = S & Space(iIndent) & VB.vbNewLine
            S = S & Space(iIndent) & "Colors:" & VB.vbNewLine
            S = S & Space(iIndent) & "#    |    R|    G|    B" & VB.vbNewLine
            ' The 23 dashes match the header width: four 5-character columns and three bars.
            S = S & Space(iIndent) & Replace(Space(23), " ", "-") & VB.vbNewLine
            If Count = 0 Then
                S = S & Space(iIndent) & "no-data" & VB.vbNewLine
            Else
                Dim X As Integer
                For X = 0 To Count - 1
                    S = S & Space(iIndent) & Left(X.ToString & Space(5), 5) & "|"
                    ' Right keeps only the last 5 characters, so wider values lose their leading
                    ' characters.
                    S = S & Right(Space(5) & Colors(X).R.ToString, 5) & "|"
                    S = S & Right(Space(5) & Colors(X).G.ToString, 5) & "|"
                    S = S & Right(Space(5) & Colors(X).B.ToString, 5) & VB.vbNewLine
                Next
            End If
        Catch ex As Exception
            ' On failure, the text built so far is still returned.
            Console.WriteLine("Error During DebugDump of ColorList")
        End Try

        Return S
    End Function

End Class
End Namespace
