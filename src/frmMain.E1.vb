Imports System.IO
Imports System.Threading

Partial Public Class frmMain

    ''' <summary>
    ''' Adds each non-empty path that dgvE1Files does not already hold, then reloads the sheet
    ''' lists from the first listed file on a background thread. An empty array ends in the Catch.
    ''' </summary>
    Private Sub AddFilesAndStartLoader(ByVal files As String())
        Dim bFound As Boolean
        Dim t As Thread
        Try
            For Each szFile As String In files
                If szFile <> String.Empty Then
                    bFound = False
                    For Each row As DataGridViewRow In dgvE1Files.Rows
                        If row.Cells(0).Value = szFile Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then dgvE1Files.Rows.Add(szFile)
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            dgvE1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateFileCountHeader()
            t = New Thread(AddressOf LoadSheetsForFile1)
            t.IsBackground = True
            t.Start(dgvE1Files.Rows(0).Cells(0).Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SelectExcelFilesE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1SelectFiles.Click
        ofdMain.Filter = "Excel workbooks (*.xls;*.xlsx)|*.xls;*.xlsx"
        ofdMain.Title = "Select Excel files"
        ofdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            ofdMain.InitialDirectory = Application.StartupPath
        Else
            ofdMain.InitialDirectory = AppUtils._workFolder
        End If
        ofdMain.Multiselect = True
        ofdMain.ShowDialog()
        If Not ofdMain.FileName = String.Empty Then AddFilesAndStartLoader(ofdMain.FileNames)
    End Sub

    Private Sub BrowseOutputFolderE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1OutputFilePath.Click
        If Directory.Exists(txtE1OutputFolder.Text) Then
            fbdMain.SelectedPath = txtE1OutputFolder.Text
        ElseIf Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If
        fbdMain.ShowNewFolderButton = True
        If fbdMain.ShowDialog = DialogResult.OK Then
            If fbdMain.SelectedPath <> String.Empty Then txtE1OutputFolder.Text = fbdMain.SelectedPath
        End If
    End Sub

    Private Sub OpenOutputFolderE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1ViewOutputFilePath.Click
        Try
            Dim strPath As String = txtE1OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
            If strPath = String.Empty Then Exit Sub
            If Directory.Exists(txtE1OutputFolder.Text) Then
                Dim psi As New ProcessStartInfo
                psi.FileName = strPath
                psi.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(psi)
            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToggleHeaderChoiceE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkE1Header.CheckedChanged
        cboE1Header.Enabled = chkE1Header.Checked
        lblE1Header.Enabled = chkE1Header.Checked
    End Sub

    Private Sub RunConvert()
        If dgvE1Files.Rows.Count <= 0 Then
            MsgBox("No files are processing now.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboE1ConvertSheets.SelectedIndex <> 0 AndAlso lstE1TargetCommonSheets.Items.Count <= 0 Then
            MsgBox("It is necessary to select at least one sheet to convert.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboE1DelimitChar.SelectedIndex = 5 AndAlso txtE1CustomDelimitChar.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
            txtE1CustomDelimitChar.Focus()
            Exit Sub
        End If

        ' One trailing backslash is dropped before the check, as the output folder is joined to
        ' the file name by the exporter.
        Dim outFolder As String = txtE1OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab)
        If outFolder.EndsWith("\") Then outFolder = outFolder.Substring(0, outFolder.Length - 1)
        If Not Directory.Exists(outFolder) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        pnlE1ExcelConvertToCsv.Enabled = False
        CType(lbrMain, Control).Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False

        _excelConverter = New SpreadsheetToCsvExporter
        For Each dr As DataGridViewRow In dgvE1Files.Rows
            If Not _excelConverter.Files.Contains(dr.Cells(0).Value.ToString) Then _excelConverter.Files.Add(dr.Cells(0).Value.ToString)
        Next
        _excelConverter.ScanSources = (cboE1ConvertSheets.SelectedIndex = 0)
        For Each item As String In lstE1TargetCommonSheets.Items
            _excelConverter.CachedColumns.Add(_delimiterNames(item))
        Next
        _excelConverter.OutputFolder = outFolder
        If Not chkE1Header.Checked Then
            _excelConverter.FormatMode = AppUtils.DataSpec.Positional
        ElseIf cboE1Header.SelectedIndex = 0 Then
            _excelConverter.FormatMode = AppUtils.DataSpec.WithHeader
        Else
            _excelConverter.FormatMode = AppUtils.DataSpec.NamedColumns
        End If
        _excelConverter.DelimiterChoice = CType(cboE1DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        If _excelConverter.DelimiterChoice = AppUtils.FilterKind2.Custom Then _excelConverter.Delimiter = txtE1CustomDelimitChar.Text
        _excelConverter.HeaderPolicy = CType(cboE1Linefeed.SelectedIndex + 1, AppUtils.EditionKind)
        _excelConverter.QuoteMode = CType(cboE1FieldEnclosure.SelectedIndex, AppUtils.QuoteKind)
        _excelConverter.QualifierChoice = CType(cboE1FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _excelConverter.EscapeChoice = CType(cboE1EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)
        If optE1ConvertToCSV.Checked Then
            _excelConverter.OutputFormat = AppUtils.OutputFormat.CSV
        Else
            _excelConverter.OutputFormat = AppUtils.OutputFormat.TXT
        End If

        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed Then
            MsgBox(_excelConverter.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If
        _excelConverter.StartExport()
    End Sub

    Private Sub ResetConvert()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ClearFileGrid(Nothing, Nothing)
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
            If _excelConverter IsNot Nothing Then _excelConverter.Reset()
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

End Class
