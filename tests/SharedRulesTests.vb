''' <summary>
''' These tests write a CSV whose second field is escaped with EscapeField and wrapped in quotes,
''' then read it back with ReadNextRecord and SplitRecord. They check that a field holding both the
''' comma and the quote comes back unchanged. OpenFile must come before the reads, and CloseFile
''' runs even when an assertion fails.
''' </summary>
Public Class SharedRulesTests

    <Fact>
    Public Sub AFieldHoldingTheDelimiterAndTheQualifierIsReadBackWhole()
        Dim path As String = IO.Path.Combine(FormHost.NewFolder(), "q.csv")
        Dim field As String = "a,""b"
        IO.File.WriteAllText(path, "x,""" & AppUtils.ExportWriter.EscapeField(field, """", """", 0) & """" & vbCrLf & "y,z")
        Dim record As String = Nothing
        Dim fields As New ArrayList
        Assert.Equal(AppUtils.ResultCode.Success, AppUtils.ExportWriter.OpenFile(path))
        Try
            Assert.Equal(AppUtils.ResultCode.Success, AppUtils.ExportWriter.ReadNextRecord(AppUtils.DataSpec.Positional, ",", """", """", vbCrLf, True, record))
            AppUtils.ExportWriter.SplitRecord(record, ",", """", """", fields)
        Finally
            AppUtils.ExportWriter.CloseFile()
        End Try
        Assert.Equal(New Object() {"x", field}, fields.ToArray())
    End Sub

End Class
