' Groups one object's name, colors, vertices, quad polygons and other polygons with X, Y and Z
' translation and rotation amounts, which all start at zero; Terminate releases the four lists.
Option Strict On
Option Explicit On
Namespace VOBJTool
Public Class ConvObject
    Public ObjName As String = "Object"
    Public Colors As New VOBJColors
    Public Vectors As New VectorList
    Public Quads As New QuadPolyList
    Public Polygons As New AnyPolygonList
    Public TranslateX As Double = 0
    Public TranslateY As Double = 0
    Public TranslateZ As Double = 0
    Public RotateX As Double = 0
    Public RotateY As Double = 0
    Public RotateZ As Double = 0

    Public Sub Terminate()
        Colors = Nothing
        Vectors = Nothing
        Quads = Nothing
        Polygons = Nothing
    End Sub
End Class
End Namespace
