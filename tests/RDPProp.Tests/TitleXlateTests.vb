Public Class TitleXlateTests
    <Fact>
    Public Sub Placeholder()
        Assert.NotNull(New RDPProp.TitleXlate.TitleData)
    End Sub
End Class
