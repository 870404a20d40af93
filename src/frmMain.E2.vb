Imports System.IO
Imports System.Threading

Partial Public Class frmMain

    ''' <summary>
    ''' Same steps as AddFilesAndStartLoader, for dgvE2Files and LoadSheetsForFile2.
    ''' </summary>
    Private Sub AddFilesAndStartScanner(ByVal files As String())
        Dim bFound As Boolean
        Dim t As Thread
        Try
            For Each szFile As String In files
                If szFile <> String.Empty Then
                    bFound = False
                    For Each row As DataGridViewRow In dgvE2Files.Rows
                        If row.Cells(0).Value = szFile Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then dgvE2Files.Rows.Add(szFile)
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateFileCountHeaderSecond()
            t = New Thread(AddressOf LoadSheetsForFile2)
            t.IsBackground = True
            t.Start(dgvE2Files.Rows(0).Cells(0).Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SelectExcelFilesE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2SelectFiles.Click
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
        If Not ofdMain.FileName = String.Empty Then AddFilesAndStartScanner(ofdMain.FileNames)
    End Sub

    ''' <summary>
    ''' Same steps as RemoveSelectedFolders, for dgvE2Folders, dgvE2Files and chkE2SubFolders.
    ''' </summary>
    Private Sub RemoveSelectedFoldersE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2DeleteFolderItem.Click
        If dgvE2Folders.SelectedRows.Count > 0 Then
            Dim ChkFile, SubFile As String
            Dim ChkFiles As New ArrayList
            For Each row As DataGridViewRow In dgvE2Folders.SelectedRows
                ChkFile = row.Cells(0).Value.ToString.ToLower
                For Each SubRow As DataGridViewRow In dgvE2Files.Rows
                    SubFile = SubRow.Cells(0).Value.ToString.ToLower
                    If (chkE2SubFolders.Checked AndAlso Path.GetDirectoryName(SubFile).StartsWith(ChkFile)) _
                      OrElse Path.GetDirectoryName(SubFile) = ChkFile Then
                        ChkFiles.Add(SubFile)
                    End If
                Next
                dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each CollRow As String In ChkFiles
                    For Each SubRow As DataGridViewRow In dgvE2Files.Rows
                        If SubRow.Cells(0).Value.ToString.ToLower = CollRow Then
                            dgvE2Files.Rows.Remove(SubRow) : Exit For
                        End If
                    Next
                Next
                dgvE2Folders.Rows.Remove(row)
            Next
            If dgvE2Files.SelectedRows.Count > 0 Then : dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateFileCountHeaderSecond()
            If dgvE2Folders.SelectedRows.Count > 0 Then : dgvE2Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE2Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateSecondGridHeader()
        End If
    End Sub

    Private Sub AddSelectedSheetE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2AddCommonSheet.Click
        If lstE2AllSheets.SelectedIndex >= 0 Then
            Dim szTextSelected As String = lstE2AllSheets.Items(lstE2AllSheets.SelectedIndex).ToString
            If Not lstE2TargetCommonSheets.Items.Contains(szTextSelected) Then lstE2TargetCommonSheets.Items.Add(szTextSelected)
        End If
    End Sub

    Private Sub RemoveSelectedSheetE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2RemoveCommonSheet.Click
        If lstE2TargetCommonSheets.SelectedIndex >= 0 Then
            lstE2TargetCommonSheets.Items.RemoveAt(lstE2TargetCommonSheets.SelectedIndex)
        End If
    End Sub

    Private Sub ToggleOptionPanelE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE2DelimitChar.SelectedIndexChanged
        If cboE2DelimitChar.SelectedIndex = 5 Then
            txtE2CustomDelimitChar.Visible = True
            txtE2CustomDelimitChar.Focus()
        Else
            txtE2CustomDelimitChar.Visible = False
        End If
    End Sub

    Private Sub ToggleHeaderChoiceE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkE2Header.CheckedChanged
        cboE2Header.Enabled = chkE2Header.Checked
        lblE2Header.Enabled = chkE2Header.Checked
    End Sub

    Private Sub BrowseOutputFolderE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2OutputFilePath.Click
        If Directory.Exists(txtE2OutputFolder.Text) Then
            fbdMain.SelectedPath = txtE2OutputFolder.Text
        ElseIf Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If
        fbdMain.ShowNewFolderButton = True
        If fbdMain.ShowDialog = DialogResult.OK Then
            If fbdMain.SelectedPath <> String.Empty Then txtE2OutputFolder.Text = fbdMain.SelectedPath
        End If
    End Sub

    Private Sub OpenOutputFolderE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2ViewOutputFilePath.Click
        Try
            Dim strPath As String = txtE2OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
            If strPath = String.Empty Then Exit Sub
            If Directory.Exists(txtE2OutputFolder.Text) Then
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

    Private Sub RunExtract()
        If dgvE2Files.Rows.Count <= 0 Then
            MsgBox("No files are processing now.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboE2MergeSheets.SelectedIndex <> 0 AndAlso lstE2TargetCommonSheets.Items.Count <= 0 Then
            MsgBox("It is necessary to select at least one sheet to merge.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboE2DelimitChar.SelectedIndex = 5 AndAlso txtE2CustomDelimitChar.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
            txtE2CustomDelimitChar.Focus()
            Exit Sub
        End If

        Dim outFolder As String = txtE2OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab)
        If outFolder.EndsWith("\") Then outFolder = outFolder.Substring(0, outFolder.Length - 1)
        If Not Directory.Exists(outFolder) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        pnlE2ExcelMergeToCsv.Enabled = False
        CType(lbrMain, Control).Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False

        _excelMerger = New ExcelMerger
        For Each dr As DataGridViewRow In dgvE2Files.Rows
            If Not _excelMerger.Files.Contains(dr.Cells(0).Value.ToString) Then _excelMerger.Files.Add(dr.Cells(0).Value.ToString)
        Next
        _excelMerger.ScanSources = (cboE2MergeSheets.SelectedIndex = 0)
        For Each item As String In lstE2TargetCommonSheets.Items
            _excelMerger.CachedColumns.Add(_encodingNames(item))
        Next
        _excelMerger.OutputFolder = outFolder
        If Not chkE2Header.Checked Then
            _excelMerger.FormatMode = AppUtils.DataSpec.Positional
        ElseIf cboE2Header.SelectedIndex = 0 Then
            _excelMerger.FormatMode = AppUtils.DataSpec.WithHeader
        Else
            _excelMerger.FormatMode = AppUtils.DataSpec.NamedColumns
        End If
        _excelMerger.DelimiterChoice = CType(cboE2DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        If _excelMerger.DelimiterChoice = AppUtils.FilterKind2.Custom Then _excelMerger.Delimiter = txtE2CustomDelimitChar.Text
        _excelMerger.HeaderPolicy = CType(cboE2Linefeed.SelectedIndex + 1, AppUtils.EditionKind)
        _excelMerger.QuoteMode = CType(cboE2FieldEnclosure.SelectedIndex, AppUtils.QuoteKind)
        _excelMerger.QualifierChoice = CType(cboE2FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _excelMerger.EscapeChoice = CType(cboE2EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)
        If optE2MergeToCSV.Checked Then
            _excelMerger.OutputFormat = AppUtils.OutputFormat.CSV
        Else
            _excelMerger.OutputFormat = AppUtils.OutputFormat.TXT
        End If

        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed Then
            MsgBox(CsvSubtractor.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If
        _excelMerger.StartExport()
    End Sub

    Private Sub ResetExtract()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ClearSecondFileGrid(Nothing, Nothing)
            chkE2SubFolders.Checked = False
            cboE2ExcelFileType.SelectedIndex = 0
            cboE2DelimitChar.SelectedIndex = 0
            txtE2CustomDelimitChar.Clear()
            cboE2Linefeed.SelectedIndex = 0
            chkE2Header.Checked = False
            cboE2Header.SelectedIndex = 0
            cboE2FieldEnclosure.SelectedIndex = 0
            cboE2FieldEnclosureChar.SelectedIndex = 0
            cboE2EscapeEnclosureChar.SelectedIndex = 0
            txtE2OutputFolder.Clear()
            optE2MergeToCSV.Checked = True
            lblE2AllSheets.Text = StringLookup.GetString2(-871706103)
            txtConsoleDisplay.Clear()
            If _excelMerger IsNot Nothing Then _excelMerger.Reset()
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

End Class
