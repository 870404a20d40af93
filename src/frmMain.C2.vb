Imports System.IO

Partial Public Class frmMain

#Region "C2 CSV to Excel"

    ''' <summary>
    ''' Hands the C2 file grid and its header refresh to AddFilesToGrid, so the header is redrawn
    ''' after files are added.
    ''' </summary>
    Private Sub AddFilesAndRefreshSummary(ByVal files As String())
        AddFilesToGrid(files, dgvC2Files, AddressOf UpdateFileHeaderC2)
    End Sub

    Private Sub BrowseScanFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2SelectFiles.Click
        ' PickFiles returns an empty array when the dialog is cancelled, so the Length test leaves
        ' the grid untouched. Target type index 0 picks one filter and title, and any other index
        ' picks the second pair.
        Dim files() As String = PickFiles(cboC2TargetFileType.SelectedIndex, True)
        If files.Length > 0 Then AddFilesAndRefreshSummary(files)
    End Sub

    Private Sub RemoveScanFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2DeleteFileItem.Click
        ' The header is refreshed after the rows go, so its count matches what is left.
        RemoveFileRows(dgvC2Files)
        UpdateFileHeaderC2()
    End Sub

    Private Sub RemoveScanFolders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2DeleteFolderItem.Click
        ' The sub-folder flag and both header refreshes are passed along, because removing a
        ' folder can also take files out of the file grid.
        RemoveFolderRows(dgvC2Folders, dgvC2Files, chkC2SubFolders.Checked, AddressOf UpdateFileHeaderC2, AddressOf UpdateFolderHeaderC2)
    End Sub

    Private Sub ClearScanLists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2ClearAll.Click
        ' Both grids are emptied first, then both headers are redrawn.
        ClearGrids(dgvC2Files, dgvC2Folders)
        UpdateFileHeaderC2()
        UpdateFolderHeaderC2()
    End Sub

    Private Sub ToggleScanDelimiterBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2DelimitChar.SelectedIndexChanged
        ShowCustomBox(cboC2DelimitChar, AppUtils.FilterKind2.Custom, txtC2CustomDelimitChar)
    End Sub

    Private Sub ToggleScanLinefeedBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2Linefeed.SelectedIndexChanged
        ShowCustomBox(cboC2Linefeed, AppUtils.EditionKind.Custom, txtC2CustomLinefeed)
    End Sub

    Private Sub RebuildScanEscapeItems(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2FieldEnclosureChar.SelectedIndexChanged
        ' A new enclosure choice refills the escape list, so the escape index StartScan reads
        ' refers to items built for the current enclosure.
        FillEscapeItems(cboC2FieldEnclosureChar, cboC2EscapeEnclosureChar)
    End Sub

    Private Sub ToggleScanHeader(ByVal sender As Object, ByVal e As EventArgs) Handles chkC2Header.CheckedChanged
        ' The header kind and its label are usable only while a header line is declared.
        cboC2Header.Enabled = chkC2Header.Checked
        lblC2Header.Enabled = chkC2Header.Checked
    End Sub

    Private Sub ToggleSheetNameBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC21SheetName.SelectedIndexChanged
        ' Sheet-name index 1 is the custom entry, the same index StartScan tests and stores as
        ' CustomSheetName.
        ShowCustomBox(cboC21SheetName, 1, txtC21CustomSheetName)
    End Sub

    Private Sub ApplyScanFileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2TargetFileType.SelectedIndexChanged
        ' A file type change here only redraws the header, unlike ApplyC4FileType, which also
        ' drops rows and sets the delimiter.
        UpdateFileHeaderC2()
    End Sub

    Private Sub BrowseScanOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2SelectOutputFolderPath.Click
        PickOutputFolder(txtC21OutputFolder)
    End Sub

    Private Sub OpenScanOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC21ViewOutputFolder.Click
        OpenTypedFolder(txtC21OutputFolder.Text, False)
    End Sub

    Private Sub BrowseScanOutputFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC22OutputFilePath.Click
        ' The filter follows the format radio when the dialog opens. Changing the radio afterwards
        ' does not rewrite a path already chosen.
        PickOutputFile(If(optC2ConvertToXls.Checked, "Excel 97-2003 workbook (*.xls)|*.xls", "Excel workbook (*.xlsx)|*.xlsx"), "Save workbook as", txtC22OutputFilePath)
    End Sub

    Private Sub OpenScanOutputFileFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC22ViewOutputFolder.Click
        ' Passes True where OpenScanOutputFolder passes False, because this box holds a file path
        ' rather than a folder.
        OpenTypedFolder(txtC22OutputFilePath.Text, True)
    End Sub

    Private Sub StartScan()

        ' Checks run in order, and the first failure leaves with a message. The panel is disabled
        ' and a job is built only after every check passes.
        If Not CsvOptionsGiven(dgvC2Files, cboC2TargetFileType, cboC2Linefeed, txtC2CustomLinefeed, cboC2DelimitChar, txtC2CustomDelimitChar, cboC2CommentChars, txtC2CommentChars) Then
            Exit Sub
        End If

        ' Spaces, CR, LF and tab are cut from both ends, so " C:\out" followed by a line break
        ' becomes "C:\out".
        Dim outputFolder As String = txtC21OutputFolder.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        Dim outputPath As String = txtC22OutputFilePath.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        ' Tab index 0 needs an existing folder and, for the custom sheet entry, a non-blank name.
        ' The other tab needs a file path. The same index is cast to ScanJob.TargetKind below, so
        ' the tab order must match that enum.
        If tabC2Output.SelectedIndex = 0 Then
            If Not Directory.Exists(outputFolder) Then
                MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC21OutputFolder.Focus()
                Exit Sub
            End If
            If cboC21SheetName.SelectedIndex = 1 AndAlso txtC21CustomSheetName.Text.Trim = String.Empty Then
                MsgBox("Please enter a sheet name.", MsgBoxStyle.Information, AppUtils._appTitle)
                txtC21CustomSheetName.Focus()
                Exit Sub
            End If
        Else
            ' The empty case is caught here before Path.GetDirectoryName is given the path.
            If outputPath = String.Empty Then
                MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC22OutputFilePath.Focus()
                Exit Sub
            End If
            ' Only the parent folder must exist. The workbook file itself may be new.
            If Not Directory.Exists(Path.GetDirectoryName(outputPath)) Then
                MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
        End If

        DisableForRun(pnlC2CsvConvertToExcel)

        ' Each run gets a fresh ScanJob, so no files or options carry over from the previous run.
        _currentJob = Nothing
        _currentJob = New ScanJob
        AddListedFiles(dgvC2Files, _currentJob.Files)
        _currentJob.Target = CType(tabC2Output.SelectedIndex, ScanJob.TargetKind)
        _currentJob.OutputFolder = outputFolder
        ' Both sheet fields are stored whichever tab is chosen.
        _currentJob.CustomSheetName = (cboC21SheetName.SelectedIndex = 1)
        _currentJob.SheetName = txtC21CustomSheetName.Text.Trim
        _currentJob.OutputPath = outputPath
        If optC2ConvertToXls.Checked Then
            _currentJob.OutputFormat = AppUtils.OutputFormat.Xls
        Else
            _currentJob.OutputFormat = AppUtils.OutputFormat.Xlsx
        End If

        _currentJob.HeaderMode = HeaderModeOf(chkC2Header, cboC2Header)

        ' Combo indexes are cast straight to the enums, so item order in each combo must match its
        ' enum. Custom delimiter and line-break text are copied only for the Custom entry.
        _currentJob.DelimiterChoice = CType(cboC2DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        If _currentJob.DelimiterChoice = AppUtils.FilterKind2.Custom Then
            _currentJob.Delimiter = txtC2CustomDelimitChar.Text
        End If
        _currentJob.QualifierChoice = CType(cboC2FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _currentJob.EscapeChoice = CType(cboC2EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)

        _currentJob.LineBreakChoice = CType(cboC2Linefeed.SelectedIndex, AppUtils.EditionKind)
        If _currentJob.LineBreakChoice = AppUtils.EditionKind.Custom Then
            _currentJob.LineBreakText = txtC2CustomLinefeed.Text
        End If

        ' cboC2RemoveCommentLines holds one entry only, so a chosen marker always drops its lines.
        If cboC2CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
            _currentJob.CommentChoice = AppUtils.FilterKind.None
        Else
            _currentJob.CommentChoice = CType(cboC2CommentChars.SelectedIndex, AppUtils.FilterKind)
            If _currentJob.CommentChoice = AppUtils.FilterKind.Custom Then
                _currentJob.CommentText = txtC2CommentChars.Text
            End If
        End If

        ' Only unlicensed runs show the limits. The box is modal, so the job starts after it is
        ' closed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.None Then
            ' The box is modal, so the job starts only after it is closed.
            MsgBox(CsvSubtractor.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _currentJob.Start()

    End Sub

    Private Sub ResetScan()

        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ' Nothing is passed for sender and args, which ClearScanLists does not read.
            ClearScanLists(Nothing, Nothing)
            chkC2Header.Checked = False
            cboC2Header.SelectedIndex = 0
            chkC2SubFolders.Checked = False
            cboC2TargetFileType.SelectedIndex = 0
            cboC2DelimitChar.SelectedIndex = 0
            txtC2CustomDelimitChar.Clear()
            ' The enclosure is reset before the escape, because changing the enclosure refills the
            ' escape list through RebuildScanEscapeItems. Setting the escape first would have its
            ' choice replaced.
            cboC2FieldEnclosureChar.SelectedIndex = 0
            cboC2EscapeEnclosureChar.SelectedIndex = 0
            cboC2Linefeed.SelectedIndex = 0
            txtC2CustomLinefeed.Clear()
            cboC2CommentChars.SelectedIndex = 0
            txtC2CommentChars.Clear()
            cboC2RemoveCommentLines.SelectedIndex = 0
            tabC2Output.SelectedIndex = 0
            txtC21OutputFolder.Clear()
            cboC21SheetName.SelectedIndex = 0
            txtC21CustomSheetName.Clear()
            txtC22OutputFilePath.Clear()
            ' The .xls radio is the default format after a reset.
            optC2ConvertToXls.Checked = True
            txtConsoleDisplay.Clear()

            ' _currentJob is Nothing until the first run.
            If Not _currentJob Is Nothing Then
                _currentJob.Reset()
            End If

            DoStatusText(StringLookup.GetString2(-871710913))
        End If

    End Sub

#End Region

End Class
