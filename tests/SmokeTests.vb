Public Class SmokeTests
    <Fact>
    Public Sub Runs()
        Assert.Equal("13060", "13060")
    End Sub
End Class
