Imports System.Reflection
Imports System.Threading

''' <summary>
''' The three Excel panels. Their workbooks have no extension: that passes the extension checks
''' (whose texts are hidden) and reaches the OLE DB stand-in, which fails to open, so the sheet
''' lists stay empty and no sheet is read.
''' </summary>
<Collection("Form")>
Public Class ExcelPanelTests

    ''' <summary>
    ''' This holds the one shared host form, read once when the class is first used.
    ''' </summary>
    Private Shared ReadOnly F As frmMain = FormHost.Form

    ''' <summary>
    ''' Engine reads a private field of frmMain by name. It lets the tests check what the panel
    ''' handed to the engine the run configured.
    ''' </summary>
    Private Shared Function Engine(ByVal name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(F)
    End Function

    Private Shared Function NewWorkbook(ByVal folder As String) As String
        ' The file "book" has no extension and holds just "x", so it cannot be opened as a
        ' workbook.
        Dim path As String = IO.Path.Combine(folder, "book")
        IO.File.WriteAllText(path, "x")
        Return path
    End Function

    ''' <summary>
    ''' Lists the file as the panel's Select Files does, then answers the failure box that the
    ''' sheet loader shows for a workbook it cannot open.
    ''' </summary>
    Private Shared Sub ListFile(ByVal addMethod As String, ByVal path As String)
        FormHost.OnUi(Sub() FormHost.CallPrivate(addMethod, New Object() {New String() {path}}))
        ' The loop checks every 100 ms, for up to 10 seconds, for a modal form other than F. It
        ' answers the first one with OK and stops; if none appears, it simply ends when the time
        ' runs out.
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            Thread.Sleep(100)
            ' Application.OpenForms is read on the UI thread because the form collection belongs
            ' to it.
            If FormHost.OnUi(Function() Application.OpenForms.Cast(Of Form).Any(Function(x) x IsNot F AndAlso x.Modal)) Then
                FormHost.AnswerDialogs(DialogResult.OK)
                Exit Do
            End If
        Loop While DateTime.Now < until
    End Sub

    Private Shared Function PanelAndBarEnabled(ByVal panel As Panel) As Boolean
        ' This is true only when both the panel and the bar are enabled again, which shows the run
        ' handed control back to the user.
        Return FormHost.OnUi(Function() panel.Enabled AndAlso CType(F.lbrMain, Control).Enabled)
    End Function

    <Fact>
    Public Sub ConvertRunGivesThePanelChoicesToTheExporterAndResetClears()
        Dim folder As String = FormHost.NewFolder()
        Dim book As String = NewWorkbook(folder)
        FormHost.SelectTask("Excel to CSV/TXT")
        ListFile("AddWorkbooksE1", book)
        FormHost.OnUi(Sub()
                          ' Each index chosen below is matched by an assertion after Run.
                          ' Delimiter 5 means Custom, with "#" taken from the text box; line break
                          ' 1 means Lf; header 1 means NamedColumns; enclosure 1 means AsNeeded;
                          ' enclosure character 1 means SingleQuote; and escape 1 means Backslash.
                          F.cboE1DelimitChar.SelectedIndex = 5
                          F.txtE1CustomDelimitChar.Text = "#"
                          F.cboE1Linefeed.SelectedIndex = 1
                          F.chkE1Header.Checked = True
                          F.cboE1Header.SelectedIndex = 1
                          F.cboE1FieldEnclosure.SelectedIndex = 1
                          F.cboE1FieldEnclosureChar.SelectedIndex = 1
                          F.cboE1EscapeEnclosureChar.SelectedIndex = 1
                          F.optE1ConvertToTXT.Checked = True
                          ' The folder is typed with a trailing "\", but OutputFolder is expected
                          ' without it, so the run drops that last character.
                          F.txtE1OutputFolder.Text = folder & "\"
                      End Sub)
        FormHost.Run()

        Dim x As SpreadsheetToCsvExporter = CType(Engine("_excelConverter"), SpreadsheetToCsvExporter)
        Assert.Equal(New Object() {book}, x.Files.ToArray())
        Assert.True(x.ScanSources)
        Assert.Equal(folder, x.OutputFolder)
        Assert.Equal(AppUtils.DataSpec.NamedColumns, x.FormatMode)
        Assert.Equal(AppUtils.FilterKind2.Custom, x.DelimiterChoice)
        Assert.Equal("#", x.Delimiter)
        Assert.Equal(AppUtils.EditionKind.Lf, x.LineBreakChoice)
        Assert.Equal(AppUtils.QuoteKind.AsNeeded, x.QuoteMode)
        Assert.Equal(AppUtils.ScopeKind.SingleQuote, x.QualifierChoice)
        Assert.Equal(AppUtils.GroupKind.Backslash, x.EscapeChoice)
        Assert.Equal(AppUtils.OutputFormat.TXT, x.OutputFormat)
        Assert.True(PanelAndBarEnabled(F.pnlE1ExcelConvertToCsv))

        FormHost.Reset()
        ' After Reset, the panel is back to its defaults: CSV is chosen, the header box is cleared
        ' with its list disabled, delimiter index 0 is selected and the custom delimiter box is
        ' hidden.
        Assert.True(FormHost.OnUi(Function() F.dgvE1Files.Rows.Count = 0 AndAlso F.txtE1OutputFolder.Text = "" _
            AndAlso F.optE1ConvertToCSV.Checked AndAlso Not F.chkE1Header.Checked AndAlso Not F.cboE1Header.Enabled _
            AndAlso F.cboE1DelimitChar.SelectedIndex = 0 AndAlso Not F.txtE1CustomDelimitChar.Visible))
    End Sub

    <Fact>
    Public Sub MergeRunGivesThePanelChoicesToTheMergerAndEnds()
        Dim folder As String = FormHost.NewFolder()
        Dim book As String = NewWorkbook(folder)
        FormHost.SelectTask("Merge Excel to CSV/TXT")
        ListFile("AddWorkbooksE2", book)
        FormHost.OnUi(Sub()
                          ' Index 2 of the delimiter list gives the tab that the Delimiter
                          ' assertion expects.
                          F.cboE2DelimitChar.SelectedIndex = 2
                          F.chkE2Header.Checked = True
                          F.txtE2OutputFolder.Text = folder
                      End Sub)
        FormHost.Run()

        Dim x As ExcelMerger = CType(Engine("_excelMerger"), ExcelMerger)
        Assert.Equal(New Object() {book}, x.Files.ToArray())
        Assert.Equal(folder, x.OutputFolder)
        Assert.Equal(vbTab, x.Delimiter)
        Assert.Equal(AppUtils.DataSpec.WithHeader, x.FormatMode)
        Assert.True(PanelAndBarEnabled(F.pnlE2ExcelMergeToCsv))
        ' No sheet could be read, so no merged file was created.
        Assert.Equal(New String() {book}, IO.Directory.GetFiles(folder))
        FormHost.Reset()
    End Sub

    <Fact>
    Public Sub MergeNeverOverwritesAnExistingFile()
        Dim folder As String = FormHost.NewFolder()
        Dim book As String = NewWorkbook(folder)
        ' Merged.txt and Merged(1).txt are already taken, so the merger must pick Merged(2).txt
        ' and leave the old files as they are.
        IO.File.WriteAllText(IO.Path.Combine(folder, "Merged.txt"), "old")
        IO.File.WriteAllText(IO.Path.Combine(folder, "Merged(1).txt"), "old")
        FormHost.SelectTask("Merge Excel to CSV/TXT")
        ListFile("AddWorkbooksE2", book)
        FormHost.OnUi(Sub()
                          F.optE2MergeToTXT.Checked = True
                          F.txtE2OutputFolder.Text = folder
                      End Sub)
        FormHost.Run()

        Dim log As String = FormHost.OnUi(Function() F.txtConsoleDisplay.Text)
        ' The log names the file actually chosen, which is the first free numbered name.
        Assert.Contains(IO.Path.Combine(folder, "Merged(2).txt"), log)
        Assert.Equal("old", IO.File.ReadAllText(IO.Path.Combine(folder, "Merged.txt")))
        FormHost.Reset()
    End Sub

    <Fact>
    Public Sub AnalysisRunGivesThePanelChoicesToTheReportExporter()
        Dim folder As String = FormHost.NewFolder()
        Dim book As String = NewWorkbook(folder)
        Dim report As String = IO.Path.Combine(folder, "report.csv")
        FormHost.SelectTask("Excel analysis")
        ' The sheet list is hidden until analyse-sheets index 1 is chosen; that choice shows the
        ' list and its add button.
        Assert.False(FormHost.OnUi(Function() F.lstE3AllSheets.Visible))
        FormHost.OnUi(Sub() F.cboE3AnalyseSheets.SelectedIndex = 1)
        Assert.True(FormHost.OnUi(Function() F.lstE3AllSheets.Visible AndAlso F.cmdE3AddCommonSheet.Visible))
        ListFile("AddWorkbooksE3", book)
        FormHost.OnUi(Sub()
                          ' The choice goes back to index 0 before Run, and with it
                          ' _scanFileSheets is expected to be True.
                          F.cboE3AnalyseSheets.SelectedIndex = 0
                          F.cboE3ExcelFileType.SelectedIndex = 2
                          F.chkE3Header.Checked = True
                          F.optE3SaveReportToCsv.Checked = True
                          F.txtE3ReportFilePath.Text = report
                      End Sub)
        FormHost.Run()

        Dim x As ReportExporter = CType(Engine("_reportExporter"), ReportExporter)
        Assert.Equal(New Object() {book}, x._sourceFiles.ToArray())
        Assert.True(x._scanFileSheets)
        Assert.Equal(AppUtils.DataSpec.Whole, x._outputMode)
        Assert.Equal(ReportExporter.ReportAction.ByFileName, x._postAction)
        Assert.Equal(report, x._outputPath)
        ' The report file is written even though no sheet could be read.
        Assert.True(IO.File.Exists(report))
        Assert.True(PanelAndBarEnabled(F.pnlE3ExcelAnalysis))

        FormHost.Reset()
        ' Reset goes back to showing the report directly, which disables the report path box.
        Assert.True(FormHost.OnUi(Function() F.dgvE3Files.Rows.Count = 0 AndAlso F.optE3ShowReportDirectly.Checked _
            AndAlso Not F.txtE3ReportFilePath.Enabled))
    End Sub

End Class
