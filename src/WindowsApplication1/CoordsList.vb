' Collects X, Y, Z points in an array that grows by one on each Add, and dumps them as a
' fixed-width text table for debugging. Only the first Count entries hold points; the extra
' trailing slot is the one the next Add writes into.
Option Compare Text
Option Explicit On
Option Strict On

Namespace WindowsApplication1
Public Class CoordsList

    Public Count As Integer = 0
    Public Coords(0) As Vector


    Public Sub Terminate()
        Coords = Nothing
    End Sub


    Public Sub Add(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        Coords(Count).X = X
        Coords(Count).Y = Y
        Coords(Count).Z = Z

        Count += 1
        ' Growing to index Count leaves one spare slot, which is then filled with a new Vector so
        ' the next Add can set its fields directly.
        ReDim Preserve Coords(Count)
        Coords(Count) = New Vector
    End Sub


    Public Function DebugDump(ByVal iIndent As Integer) As String
        Dim sReturn As String = ""
        Dim i As Integer

        sReturn &= Space(iIndent) & "Count=" & Count & vbCrLf
        sReturn &= Space(iIndent) & vbCrLf

        sReturn &= Space(iIndent) & "Coords:" & vbCrLf
        sReturn &= Space(iIndent) & "#         |               X|               Y|               Z" & vbCrLf
        sReturn &= Space(iIndent) & Replace$(Space(61), " ", "-") & vbCrLf
        If Count = 0 Then
            sReturn &= Space(iIndent) & "no-data" & vbCrLf
        Else
            For i = 0 To Count - 1
                sReturn &= Space(iIndent) & Left$(CStr(i) & Space(10), 10) & "|"
                sReturn &= Right$(Space(16) & CStr(Coords(i).X), 16) & "|"
                sReturn &= Right$(Space(16) & CStr(Coords(i).Y), 16) & "|"
                sReturn &= Right$(Space(16) & CStr(Coords(i).Z), 16) & vbCrLf
            Next
        End If

        Return sReturn
    End Function


End Class
End Namespace
