' Stores triangles as three integer point indexes in an array that always keeps one spare,
' pre-created Tri past Count; Add fills that slot and creates the next one.
Option Explicit On
Option Strict On

Namespace WindowsApplication1
Public Class TriList
    Public Triangles() As Tri
    Public Count As Integer

    Public Sub New()
        Count = 0
        ReDim Triangles(Count)
        Triangles(Count) = New Tri
    End Sub

    Public Sub Terminate()
        Triangles = Nothing
    End Sub

    Public Sub Add(ByVal P1 As Integer, ByVal P2 As Integer, ByVal p3 As Integer)
        Triangles(Count).P1 = P1
        Triangles(Count).P2 = P2
        Triangles(Count).P3 = p3
        Count += 1
        ReDim Preserve Triangles(Count)
        Triangles(Count) = New Tri
    End Sub
End Class
End Namespace
