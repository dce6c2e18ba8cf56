' Groups the data for one converted object: its name, color set, vertex list, quad and general
' polygon lists, and translation and rotation amounts along X, Y and Z, all public for callers to
' fill.
Option Explicit On
Option Strict On

Namespace WindowsApplication1
Public Class ConvObject

    Public ObjName As String = "Object"

#Region "data lists"
    Public Colors As VOBJColors = New VOBJColors

    Public Vectors As VectorList = New VectorList
    Public Quads As QuadPolyList = New QuadPolyList
    Public Polygons As AnyPolygonList = New AnyPolygonList

    Public TranslateX As Double = 0
    Public TranslateY As Double = 0
    Public TranslateZ As Double = 0
    Public RotateX As Double = 0
    Public RotateY As Double = 0
    Public RotateZ As Double = 0


#End Region

    Public Sub Terminate()
        Colors = Nothing
        Vectors = Nothing
        Quads = Nothing
        Polygons = Nothing
    End Sub

End Class
End Namespace
