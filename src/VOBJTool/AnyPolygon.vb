' Holds one polygon's vertex indices and coordinates together with its display attributes, and
' keeps the Points and Coords arrays sized to NumPoints whenever the count is set.
Imports VOBJTool.Structures

Namespace VOBJTool
'
' ******* Objects ************
'
Public Class AnyPolygon
    Private NumberOfPoints As Integer = 0
    ''' <summary>
    ''' Setting the count ReDims both arrays to upper bound Value, so each holds Value+1 slots;
    ''' slots from the old count up to Value get a fresh Vertex and index 0.
    ''' </summary>
    Public Property NumPoints() As Integer
        Get
            Return NumberOfPoints
        End Get
        Set(ByVal Value As Integer)
            If Value <> NumberOfPoints Then
                ReDim Preserve Points(Value)
                ReDim Preserve Coords(Value)
            End If
            If Value > NumberOfPoints Then
                For I As Integer = NumberOfPoints To Value
                    Coords(I) = New Vertex
                    Points(I) = 0
                Next
            End If
            NumberOfPoints = Value
        End Set
    End Property
    ' Points
    Public Points() As Integer
    ' Vertex Coords
    Public Coords() As Vertex
    Public Comment As String = ""
    Public ColorID As Integer = 0
    Public Alpha As Integer = 255
    Public Shadow As Integer = 10
    Public MatName As String = ""
    Public Color As New OColor
    Public Ignore As Integer = 0
    '
    ' Constructors
    '
    Public Sub New()
        ReDim Points(NumberOfPoints)
        ReDim Coords(NumberOfPoints)
        Points(NumberOfPoints) = Nothing
        Coords(NumberOfPoints) = New Vertex
    End Sub

    ''' <summary>
    ''' Drops the Color and Coords references, while Points stays allocated.
    ''' </summary>
    Public Sub Terminate()
        Color = Nothing
        Coords = Nothing
    End Sub
End Class

End Namespace
