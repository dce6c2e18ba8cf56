' Keeps a growing list of triangles, each given by three vertex indexes, with one blank slot past
' Count: New makes slot 0, and Add fills slot Count and then appends another.
Option Strict On
Option Explicit On
Namespace VOBJTool
Public Class TriList
    'a list of triangles
    Public Triangles() As Structures.Tri
    Public Count As Integer = 0

    Public Sub Terminate()
        Triangles = Nothing
    End Sub

    Public Sub Add(ByVal P1 As Integer, ByVal P2 As Integer, ByVal p3 As Integer)
        Triangles(Count).P1 = P1
        Triangles(Count).P2 = P2
        Triangles(Count).P3 = p3
        Count += 1
        ReDim Preserve Triangles(Count)
        Triangles(Count) = New Structures.Tri()
    End Sub

    Public Sub New()
        Triangles = New Structures.Tri(Count) {}
        Triangles(Count) = New Structures.Tri()
    End Sub
End Class
End Namespace
