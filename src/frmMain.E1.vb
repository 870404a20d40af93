Partial Public Class frmMain

    ''' <summary>
    ''' Hands this tab's file grid and its own header and sheet-loading callbacks to the shared
    ''' AddWorkbooks; the E2 and E3 tabs call the same helper with theirs.
    ''' </summary>
    Private Sub AddWorkbooksE1(ByVal files As String())
        AddWorkbooks(files, dgvE1Files, AddressOf UpdateFileHeaderE1, AddressOf LoadSheetsE1)
    End Sub

    Private Sub SelectExcelFilesE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1SelectFiles.Click
        Dim files() As String = PickWorkbooks()
        ' An empty array from the picker adds nothing.
        If files.Length > 0 Then AddWorkbooksE1(files)
    End Sub

    Private Sub BrowseOutputFolderE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1OutputFilePath.Click
        PickOutputFolder(txtE1OutputFolder)
    End Sub

    Private Sub OpenOutputFolderE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1ViewOutputFilePath.Click
        OpenTypedFolder(txtE1OutputFolder.Text, False)
    End Sub

    Private Sub ToggleHeaderChoiceE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkE1Header.CheckedChanged
        ' The header combo and its label are usable only while the header box is ticked.
        cboE1Header.Enabled = chkE1Header.Checked
        lblE1Header.Enabled = chkE1Header.Checked
    End Sub

    Private Sub RunConvert()
        Dim outFolder As String = CheckedExcelOutputFolder(dgvE1Files, cboE1ConvertSheets, lstE1TargetCommonSheets, cboE1DelimitChar, txtE1CustomDelimitChar, txtE1OutputFolder, "convert")
        ' A Nothing result ends the run before DisableForRun, so a failed check leaves the panel
        ' usable.
        If outFolder Is Nothing Then Exit Sub

        DisableForRun(pnlE1ExcelConvertToCsv)

        ' A fresh exporter is made for every run and kept in _excelConverter, which ResetConvert
        ' later resets.
        _excelConverter = New SpreadsheetToCsvExporter
        AddListedFiles(dgvE1Files, _excelConverter.Files)
        ' True only when the first entry of cboE1ConvertSheets is chosen; the listed sheets below
        ' are added either way.
        _excelConverter.ScanSources = (cboE1ConvertSheets.SelectedIndex = 0)
        For Each item As String In lstE1TargetCommonSheets.Items
            _excelConverter.SelectedSheets.Add(_e1SheetNames(item))
        Next
        _excelConverter.OutputFolder = outFolder
        _excelConverter.FormatMode = HeaderModeOf(chkE1Header, cboE1Header)
        _excelConverter.DelimiterChoice = CType(cboE1DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        ' Delimiter is copied only for the Custom choice; for any other choice the exporter keeps
        ' its own value.
        If _excelConverter.DelimiterChoice = AppUtils.FilterKind2.Custom Then _excelConverter.Delimiter = txtE1CustomDelimitChar.Text
        ' The +1 shifts list positions up by one, so index 0 becomes EditionKind value 1 and index
        ' 1 becomes 2; with no selection (-1) the cast gives 0.
        _excelConverter.LineBreakChoice = CType(cboE1Linefeed.SelectedIndex + 1, AppUtils.EditionKind)
        _excelConverter.QuoteMode = CType(cboE1FieldEnclosure.SelectedIndex, AppUtils.QuoteKind)
        _excelConverter.QualifierChoice = CType(cboE1FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _excelConverter.EscapeChoice = CType(cboE1EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)
        If optE1ConvertToCSV.Checked Then
            _excelConverter.OutputFormat = AppUtils.OutputFormat.CSV
        Else
            _excelConverter.OutputFormat = AppUtils.OutputFormat.TXT
        End If

        ' MsgBox is modal, so for an unlicensed edition the export starts only after the limits
        ' message is dismissed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed Then
            MsgBox(_excelConverter.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If
        ' Called last, after every setting above is in place.
        _excelConverter.StartExport()
    End Sub

    Private Sub ResetConvert()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ClearListsE1(Nothing, Nothing)
            chkE1SubFolders.Checked = False
            cboE1ExcelFileType.SelectedIndex = 0
            cboE1DelimitChar.SelectedIndex = 0
            txtE1CustomDelimitChar.Clear()
            cboE1Linefeed.SelectedIndex = 0
            chkE1Header.Checked = False
            cboE1Header.SelectedIndex = 0
            cboE1FieldEnclosure.SelectedIndex = 0
            cboE1FieldEnclosureChar.SelectedIndex = 0
            cboE1EscapeEnclosureChar.SelectedIndex = 0
            txtE1OutputFolder.Clear()
            optE1ConvertToCSV.Checked = True
            chkE1SkipEmptyWorksheet.Checked = False
            lblE1AllSheets.Text = StringLookup.GetString2(-871706103)
            txtConsoleDisplay.Clear()
            ' _excelConverter stays Nothing until the first run, hence the check.
            If _excelConverter IsNot Nothing Then _excelConverter.Reset()
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

End Class
