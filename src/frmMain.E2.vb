Partial Public Class frmMain

    ''' <summary>
    ''' Same shared AddWorkbooks path as the E1 tab, here bound to dgvE2Files and the E2 callbacks.
    ''' </summary>
    Private Sub AddWorkbooksE2(ByVal files As String())
        AddWorkbooks(files, dgvE2Files, AddressOf UpdateFileHeaderE2, AddressOf LoadSheetsE2)
    End Sub

    Private Sub SelectExcelFilesE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2SelectFiles.Click
        Dim files() As String = PickWorkbooks()
        ' Nothing is added when the picker returns an empty array.
        If files.Length > 0 Then AddWorkbooksE2(files)
    End Sub

    Private Sub RemoveSelectedFoldersE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2DeleteFolderItem.Click
        ' The current state of chkE2SubFolders goes along with both header callbacks, so the
        ' removal uses whatever subfolder setting is ticked at click time.
        RemoveFolderRows(dgvE2Folders, dgvE2Files, chkE2SubFolders.Checked, AddressOf UpdateFileHeaderE2, AddressOf UpdateFolderHeaderE2)
    End Sub

    Private Sub AddSelectedSheetE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2AddCommonSheet.Click
        ' Nothing happens when no sheet is selected and SelectedIndex is -1.
        If lstE2AllSheets.SelectedIndex >= 0 Then
            Dim szTextSelected As String = lstE2AllSheets.Items(lstE2AllSheets.SelectedIndex).ToString
            ' A name already in the target list is not added again, so RunExtract passes each
            ' sheet to the merger once.
            If Not lstE2TargetCommonSheets.Items.Contains(szTextSelected) Then lstE2TargetCommonSheets.Items.Add(szTextSelected)
        End If
    End Sub

    Private Sub RemoveSelectedSheetE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2RemoveCommonSheet.Click
        ' Guards against -1, which RemoveAt would reject.
        If lstE2TargetCommonSheets.SelectedIndex >= 0 Then
            lstE2TargetCommonSheets.Items.RemoveAt(lstE2TargetCommonSheets.SelectedIndex)
        End If
    End Sub

    Private Sub ToggleCustomDelimiterE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE2DelimitChar.SelectedIndexChanged
        ' Index 5 shows the custom delimiter text box and focuses it for typing; every other index
        ' hides it.
        If cboE2DelimitChar.SelectedIndex = 5 Then
            txtE2CustomDelimitChar.Visible = True
            txtE2CustomDelimitChar.Focus()
        Else
            txtE2CustomDelimitChar.Visible = False
        End If
    End Sub

    Private Sub ToggleHeaderChoiceE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkE2Header.CheckedChanged
        ' Header combo and label follow the checkbox state.
        cboE2Header.Enabled = chkE2Header.Checked
        lblE2Header.Enabled = chkE2Header.Checked
    End Sub

    Private Sub BrowseOutputFolderE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2OutputFilePath.Click
        PickOutputFolder(txtE2OutputFolder)
    End Sub

    Private Sub OpenOutputFolderE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2ViewOutputFilePath.Click
        OpenTypedFolder(txtE2OutputFolder.Text, False)
    End Sub

    Private Sub RunExtract()
        Dim outFolder As String = CheckedExcelOutputFolder(dgvE2Files, cboE2MergeSheets, lstE2TargetCommonSheets, cboE2DelimitChar, txtE2CustomDelimitChar, txtE2OutputFolder, "merge")
        ' As in RunConvert, a Nothing result stops the run before the panel is disabled; this tab
        ' passes "merge" where E1 passes "convert".
        If outFolder Is Nothing Then Exit Sub

        DisableForRun(pnlE2ExcelMergeToCsv)

        ' A new merger replaces any earlier one in _excelMerger on each run.
        _excelMerger = New ExcelMerger
        AddListedFiles(dgvE2Files, _excelMerger.Files)
        ' True only for the first entry of cboE2MergeSheets.
        _excelMerger.ScanSources = (cboE2MergeSheets.SelectedIndex = 0)
        For Each item As String In lstE2TargetCommonSheets.Items
            ' Each listed name is looked up in _e2SheetNames, so every entry in the target list
            ' needs a key there.
            _excelMerger.SelectedSheets.Add(_e2SheetNames(item))
        Next
        _excelMerger.OutputFolder = outFolder
        _excelMerger.FormatMode = HeaderModeOf(chkE2Header, cboE2Header)
        _excelMerger.DelimiterChoice = CType(cboE2DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        ' The custom text is read only when the delimiter choice is Custom.
        If _excelMerger.DelimiterChoice = AppUtils.FilterKind2.Custom Then _excelMerger.Delimiter = txtE2CustomDelimitChar.Text
        ' List index 0 maps to EditionKind value 1, index 1 to 2, and so on.
        _excelMerger.LineBreakChoice = CType(cboE2Linefeed.SelectedIndex + 1, AppUtils.EditionKind)
        _excelMerger.QuoteMode = CType(cboE2FieldEnclosure.SelectedIndex, AppUtils.QuoteKind)
        _excelMerger.QualifierChoice = CType(cboE2FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _excelMerger.EscapeChoice = CType(cboE2EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)
        If optE2MergeToCSV.Checked Then
            _excelMerger.OutputFormat = AppUtils.OutputFormat.CSV
        Else
            _excelMerger.OutputFormat = AppUtils.OutputFormat.TXT
        End If

        ' The limits box appears only for an unlicensed edition, and because it is modal it holds
        ' back StartExport until it is closed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed Then
            MsgBox(CsvSubtractor.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If
        ' The export starts only after every option above is set.
        _excelMerger.StartExport()
    End Sub

    Private Sub ResetExtract()
        ' Every field is reset only if the user answers Yes.
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ClearListsE2(Nothing, Nothing)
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
            ' Skipped when no merge has run yet and _excelMerger is still Nothing.
            If _excelMerger IsNot Nothing Then _excelMerger.Reset()
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

End Class
