Imports System.IO

Partial Public Class frmMain

#Region "C1 Merge CSV files"

    ''' <summary>
    ''' Handlers for the merge tab fill a file grid and a folder grid, keep their header counts
    ''' current and enable or show dependent controls as options change. RunImport validates the
    ''' options and output path, copies every choice from the controls into a new CsvMerger and
    ''' starts it. Several choices are cast straight from SelectedIndex, so each list's item order
    ''' must match its enum. ResetImport, after a Yes answer, returns each control to its first item
    ''' or empty value and resets any existing merger.
    ''' </summary>
    Private Sub AddFilesAndRefreshView(ByVal files As String())
        AddFilesToGrid(files, dgvC1Files, AddressOf UpdateFileHeaderC1)
    End Sub

    Private Sub BrowseMergeFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1SelectFiles.Click
        Dim files() As String = PickFiles(cboC1TargetFileType.SelectedIndex, True)
        ' An empty selection adds nothing and leaves the file header unchanged.
        If files.Length > 0 Then AddFilesAndRefreshView(files)
    End Sub

    Private Sub RemoveMergeFolders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1DeleteFolderItem.Click
        RemoveFolderRows(dgvC1Folders, dgvC1Files, chkC1SubFolders.Checked, AddressOf UpdateFileHeaderC1, AddressOf UpdateFolderHeaderC1)
    End Sub

    Private Sub ClearMergeLists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1ClearAll.Click
        ' The folder grid is cleared along with the files, so the header counts are refreshed for
        ' both grids.
        ClearGrids(dgvC1Files, dgvC1Folders)
        UpdateFileHeaderC1()
        UpdateFolderHeaderC1()
    End Sub

    Private Sub BrowseMergeOutputFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1OutputFilePath.Click
        ' Index 0 of the target file type picks the first save filter, and any other index picks
        ' the second.
        PickOutputFile(If(cboC1TargetFileType.SelectedIndex = 0, StringLookup.GetString2(-871726894), StringLookup.GetString2(-871726961)), "Save merged file as", txtC1OutputFilePath)
    End Sub

    Private Sub OpenMergeOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1ViewOutputFilePath.Click
        OpenTypedFolder(txtC1OutputFilePath.Text, True)
    End Sub

    Private Sub ToggleMergeHeader(ByVal sender As Object, ByVal e As EventArgs) Handles chkC1Header.CheckedChanged
        cboC1Header.Enabled = chkC1Header.Checked
        lblC1Header.Enabled = chkC1Header.Checked
    End Sub

    Private Sub RebuildMergeEscapeItems(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1FieldEnclosureChar.SelectedIndexChanged
        FillEscapeItems(cboC1FieldEnclosureChar, cboC1EscapeEnclosureChar)
    End Sub

    Private Sub ToggleMergeLinefeedBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1Linefeed.SelectedIndexChanged
        ShowCustomBox(cboC1Linefeed, AppUtils.EditionKind.Custom, txtC1CustomLinefeed)
    End Sub

    Private Sub ApplyMergeFileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1TargetFileType.SelectedIndexChanged
        UpdateFileHeaderC1()
    End Sub

    Private Sub RunImport()

        ' When the CSV options are incomplete, the run stops here before any control is disabled
        ' or any merger is created.
        If Not CsvOptionsGiven(dgvC1Files, cboC1TargetFileType, cboC1Linefeed, txtC1CustomLinefeed, cboC1DelimitChar, txtC1CustomDelimitChar, cboC1CommentChars, txtC1CommentChars) Then
            Exit Sub
        End If

        ' Only spaces, CR, LF and tab are trimmed from the ends, so a path pasted with a trailing
        ' line break still validates.
        Dim outputPath As String = txtC1OutputFilePath.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        If outputPath = String.Empty Then
            MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
            txtC1OutputFilePath.Focus()
            Exit Sub
        End If
        ' A bare file name such as "out.csv" has an empty directory part, which fails this check
        ' and is refused.
        If Not Directory.Exists(Path.GetDirectoryName(outputPath)) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        DisableForRun(pnlC1CsvMergeToCsv)

        _csvMerger = Nothing
        ' Each run gets a fresh merger, so no setting from an earlier run carries over.
        _csvMerger = New CsvMerger
        AddListedFiles(dgvC1Files, _csvMerger.Files)
        _csvMerger.OutputPath = outputPath
        _csvMerger.HeaderMode = HeaderModeOf(chkC1Header, cboC1Header)

        ' The cast relies on the delimiter list order matching FilterKind2. The custom text is
        ' copied only when Custom is chosen.
        _csvMerger.DelimiterChoice = CType(cboC1DelimitChar.SelectedIndex, AppUtils.FilterKind2)
        If _csvMerger.DelimiterChoice = AppUtils.FilterKind2.Custom Then
            _csvMerger.Delimiter = txtC1CustomDelimitChar.Text
        End If
        _csvMerger.QualifierChoice = CType(cboC1FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _csvMerger.EscapeChoice = CType(cboC1EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)

        _csvMerger.LineBreakChoice = CType(cboC1Linefeed.SelectedIndex, AppUtils.EditionKind)
        If _csvMerger.LineBreakChoice = AppUtils.EditionKind.Custom Then
            _csvMerger.LineBreakText = txtC1CustomLinefeed.Text
        End If

        ' The index is compared with the enum value, so the first comment item must correspond to
        ' FilterKind.None.
        If cboC1CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
            _csvMerger.CommentChoice = AppUtils.FilterKind.None
        Else
            _csvMerger.CommentChoice = CType(cboC1CommentChars.SelectedIndex, AppUtils.FilterKind)
            If _csvMerger.CommentChoice = AppUtils.FilterKind.Custom Then
                _csvMerger.CommentText = txtC1CommentChars.Text
            End If
        End If
        ' Comment lines are kept only when the second item is selected. Any other index removes
        ' them.
        _csvMerger.KeepComments = (cboC1RemoveCommentLines.SelectedIndex = 1)
        _csvMerger.RemoveEmptyLines = chkC1RemoveEmptyLines.Checked

        ' Only unlicensed runs show the limits. The box is modal, so the merge starts after it is
        ' closed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.None Then
            MsgBox(CsvSubtractor.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _csvMerger.StartMerge()

    End Sub

    Private Sub ResetImport()

        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ' Sender and e are not used by ClearMergeLists, so Nothing can be passed for both.
            ClearMergeLists(Nothing, Nothing)
            chkC1Header.Checked = False
            cboC1Header.SelectedIndex = 0
            chkC1SubFolders.Checked = False
            cboC1TargetFileType.SelectedIndex = 0
            cboC1DelimitChar.SelectedIndex = 0
            txtC1CustomDelimitChar.Clear()
            ' The qualifier is reset before the escape choice, because a change of qualifier index
            ' rebuilds the escape items through RebuildMergeEscapeItems, and the escape index is
            ' then set on the rebuilt list.
            cboC1FieldEnclosureChar.SelectedIndex = 0
            cboC1EscapeEnclosureChar.SelectedIndex = 0
            ' When the index actually changes, ToggleMergeLinefeedBox runs and updates the custom
            ' line break box.
            cboC1Linefeed.SelectedIndex = 0
            txtC1CustomLinefeed.Clear()
            cboC1CommentChars.SelectedIndex = 0
            txtC1CommentChars.Clear()
            cboC1RemoveCommentLines.SelectedIndex = 0
            chkC1RemoveEmptyLines.Checked = False
            txtC1OutputFilePath.Clear()
            txtConsoleDisplay.Clear()

            ' _csvMerger is Nothing until the first run.
            If Not _csvMerger Is Nothing Then
                _csvMerger.Reset()
            End If

            DoStatusText(StringLookup.GetString2(-871710913))
        End If

    End Sub

#End Region

End Class
