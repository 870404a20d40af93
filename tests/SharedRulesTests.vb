Public Class SharedRulesTests

    <Fact>
    Public Sub EscapeFieldDoublesTheQualifier()
        Assert.Equal("a""""b", AppUtils.ExportWriter.EscapeField("a""b", """", """", 0))
    End Sub

End Class
