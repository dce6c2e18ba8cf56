' Stores a growing list of X, Y, Z points and renders them as an indented table for debugging. The
' array keeps one blank slot past Count: New sizes it to index 0, and Add writes into slot Count
' and then extends the array by one, so slots 0 to Count-1 hold data. Terminate drops the array,
' and Add cannot be used after it.
Option Compare Text
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace VOBJTool
Public Class CoordsList
    Public Count As Integer = 0
    Public Coords() As Structures.Vector

    Public Sub Terminate()
        Coords = Nothing
    End Sub

    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        ' Coordinates are stored exactly as given, with no scaling.
        Coords(Count).X = X
        Coords(Count).Y = Y
        Coords(Count).Z = Z
        Count += 1
        ReDim Preserve Coords(Count)
        Coords(Count) = New Structures.Vector
    End Sub


    Public Sub New()
        Count = 0
        ReDim Coords(Count)
    End Sub


    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim S As String = ""

        Try
            S = S & Space(iIndent) & "Count=" & Count.ToString & VB.vbNewLine
            S = S & Space(iIndent) & VB.vbNewLine
            S = S & Space(iIndent) & "Coords:" & VB.vbNewLine
            S = S & Space(iIndent) & "#         |               X|               Y|               Z" & VB.vbNewLine
            ' The 61 dashes equal the 10-character index column plus three 16-character value
            ' columns and three bars.
            S = S & Space(iIndent) & Replace(Space(61), " ", "-") & VB.vbNewLine
            If Count = 0 Then
                S = S & Space(iIndent) & "no-data" & VB.vbNewLine
            Else
                Dim X As Integer
                For X = 0 To Count - 1
                    S = S & Space(iIndent) & Left(X.ToString & Space(10), 10) & "|"
                    ' Each value is right-justified in 16 characters; Right keeps only the last 16
                    ' characters of longer text.
                    S = S & Right(Space(16) & Coords(X).X.ToString, 16) & "|"
                    S = S & Right(Space(16) & Coords(X).Y.ToString, 16) & "|"
                    S = S & Right(Space(16) & Coords(X).Z.ToString, 16) & VB.vbNewLine
                Next
            End If
        Catch ex As Exception
            Console.WriteLine("Error During DebugDump of CoordsList")
        End Try

        Return S
    End Function

End Class
End Namespace
