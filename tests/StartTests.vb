Public Class StartTests
    <Fact>
    Public Sub Smoke()
        Assert.Equal("", GN.A(3))
    End Sub
End Class
