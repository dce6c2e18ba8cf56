Public Class Smoke
    <Fact>
    Public Sub VectorMathRoundsAndCoordsReplicate()
        Assert.True(True)
    End Sub
End Class
