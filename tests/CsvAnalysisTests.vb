Imports System.Threading

''' <summary>
''' CSV analysis (pnlC5CsvAnalysis): RunAnalysis, AnalysisJob, the report and the show-report button.
''' </summary>
<Collection("Form")>
Public Class CsvAnalysisTests

    ''' <summary>
    ''' Selects the task, clears the panel as Reset does, lists the files as Select Files does and
    ''' chooses to save the report to reportPath.
    ''' </summary>
    Private Shared Sub Prepare(ByVal reportPath As String, ByVal ParamArray files() As String)
        FormHost.SelectTask("CSV analysis")
        FormHost.Reset(DialogResult.Yes)
        FormHost.OnUi(Sub()
                          FormHost.CallPrivate("AddFiles", New Object() {files})
                          FormHost.Form.optC5SaveReportToCsv.Checked = True
                          FormHost.Form.txtC5ReportFilePath.Text = reportPath
                      End Sub)
    End Sub

    ''' <summary>
    ''' The report's records (the title line left out), split into their fields.
    ''' </summary>
    Private Shared Function ReportLines(ByVal reportPath As String) As List(Of String())
        Dim lines As New List(Of String())
        For Each line As String In File.ReadAllLines(reportPath, AppUtils.GetTextEncoding()).Skip(1)
            Dim fields As New ArrayList
            AppUtils.ExportWriter.SplitRecord(line, ",", """", """", fields)
            lines.Add(CType(fields.ToArray(GetType(String)), String()))
        Next
        Return lines
    End Function

    <Fact>
    Public Sub TwoCifFilesGiveOneReportLineEachAndShowReportOpensIt()
        Dim folder As String = FormHost.NewFolder()
        Dim a As String = Path.Combine(folder, "a.cif")
        Dim b As String = Path.Combine(folder, "b.cif")
        Dim report As String = Path.Combine(folder, "report.csv")
        File.WriteAllText(a, "id,name,value" & vbCrLf & "1,x,10" & vbCrLf & "2,y,20" & vbCrLf & "3,z,30" & vbCrLf)
        File.WriteAllText(b, "k,v" & vbCrLf & "1,2" & vbCrLf & "3,4" & vbCrLf)
        Prepare(report, a, b)
        FormHost.OnUi(Sub() FormHost.Form.chkC5Header.Checked = True)

        ' The report is written in UTF-16 without a byte order mark.
        AppUtils._encodingChoice = AppUtils.EncodingChoice.Unicode
        AppUtils._useByteOrderMark = False
        Try
            FormHost.Run()

            Assert.Equal("No.,File name,File path,Records,Total records,Fields,Field names", File.ReadAllLines(report, AppUtils.GetTextEncoding())(0))
            Dim lines As List(Of String()) = ReportLines(report)
            Assert.Equal(2, lines.Count)
            Assert.Equal(New String() {"1", "a.cif", a, "3", "3", "3", "id,name,value"}, lines(0))
            Assert.Equal(New String() {"2", "b.cif", b, "2", "5", "2", "k,v"}, lines(1))

            ' Show Report reads the saved report back in the output encoding and opens it in frmTable,
            ' one row per file.
            FormHost.Form.BeginInvoke(New Action(Sub() FormHost.Form.cmdC5ShowAnalysisReport.PerformClick()))
            Dim table As frmTable = Nothing
            For i As Integer = 1 To 100
                Thread.Sleep(100)
                table = FormHost.OnUi(Function() Application.OpenForms.OfType(Of frmTable)().FirstOrDefault())
                If table IsNot Nothing Then Exit For
            Next
            Assert.NotNull(table)
            Assert.Equal(2, FormHost.OnUi(Function() table.dgvTable.Rows.Count))
            FormHost.AnswerDialogs(DialogResult.OK)
        Finally
            AppUtils._encodingChoice = AppUtils.EncodingChoice.Utf8
        End Try
    End Sub

    ''' <summary>
    ''' The counts rest on the header choice and the comment marker: comment lines are neither
    ''' records nor the header.
    ''' </summary>
    <Theory>
    <InlineData(False, "", "5", "2", Nothing)>
    <InlineData(False, "#", "3", "2", Nothing)>
    <InlineData(True, "#", "2", "2", "h1,h2")>
    Public Sub HeaderAndCommentLinesDecideTheCounts(ByVal header As Boolean, ByVal comment As String, ByVal records As String, ByVal fieldCount As String, ByVal names As String)
        Dim folder As String = FormHost.NewFolder()
        Dim source As String = Path.Combine(folder, "c.cif")
        Dim report As String = Path.Combine(folder, "report.csv")
        File.WriteAllText(source, "# note" & vbCrLf & "h1,h2" & vbCrLf & "1,2" & vbCrLf & "#c" & vbCrLf & "3,4" & vbCrLf)
        Prepare(report, source)
        FormHost.OnUi(Sub()
                          FormHost.Form.chkC5Header.Checked = header
                          If comment <> String.Empty Then
                              FormHost.Form.cboC5CommentChars.SelectedIndex = 4
                              FormHost.Form.txtC5CommentChars.Text = comment
                          End If
                      End Sub)

        FormHost.Run()

        Dim line As String() = ReportLines(report).Single()
        Assert.Equal(records, line(3))
        Assert.Equal(fieldCount, line(5))
        If names IsNot Nothing Then Assert.Equal(names, line(6))
    End Sub

    ''' <summary>
    ''' "Show the report directly" writes to a path made of a hidden text, which cannot be
    ''' created here: the run says so and ends, with the form enabled again.
    ''' </summary>
    <Fact>
    Public Sub ShowDirectlyEndsTheRunWhenTheReportCannotBeCreated()
        Dim folder As String = FormHost.NewFolder()
        Dim source As String = Path.Combine(folder, "c.cif")
        File.WriteAllText(source, "1,2" & vbCrLf)
        Prepare(String.Empty, source)
        FormHost.OnUi(Sub() FormHost.Form.optC5ShowReportDirectly.Checked = True)

        FormHost.Run()

        Assert.Contains("The report cannot be created", FormHost.OnUi(Function() FormHost.Form.txtConsoleDisplay.Text))
        Assert.True(FormHost.OnUi(Function() FormHost.Form.pnlC5CsvAnalysis.Enabled))
    End Sub

End Class
