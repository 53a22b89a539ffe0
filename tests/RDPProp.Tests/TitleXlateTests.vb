Imports RDPProp

Public Class TitleXlateTests
    <Fact>
    Public Sub P6_ParseFillsCodesAndCutsToLength()
        Dim d As New TitleXlate.TitleData("Web", "srv1", "bob", 3390, Enums.RDPAuthLevel.Require)
        ' Doubled %% yields one %; unknown %x and a trailing % stay literal; length 0 means no
        ' cut.
        Assert.Equal("Web on srv1:3390 bob [TLS] 100% %x %", TitleXlate.Parse("%D on %r:%P %U [%t] 100%% %x %", d, 0))
        ' Length 8 keeps "Web on s", then appends "...".
        Assert.Equal("Web on s...", TitleXlate.Parse("%D on %R:%P", d, 8))
    End Sub
End Class
