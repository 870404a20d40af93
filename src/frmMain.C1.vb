Imports System.IO

Partial Public Class frmMain

#Region "C1 Merge CSV files"

    ''' <summary>
    ''' Adds each non-empty path that dgvC1Files does not already hold exactly. The work folder is
    ''' then taken from the first path; an empty array makes that index throw, and the catch ends
    ''' the call without changing the folder or the header.
    ''' </summary>
    Private Sub AddFilesAndRefreshView(ByVal files As String())
        Dim found As Boolean
        Try
            For Each filePath As String In files
                If filePath <> String.Empty Then
                    found = False
                    For Each row As DataGridViewRow In dgvC1Files.Rows
                        If row.Cells(0).Value = filePath Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        dgvC1Files.Rows.Add(filePath)
                    End If
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateSheetCountHeaderWithMode()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BrowseMergeFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1SelectFiles.Click
        Select Case cboC1TargetFileType.SelectedIndex
            Case 0
                ofdMain.Filter = StringLookup.GetString2(-871726894)
                ofdMain.Title = StringLookup.GetString2(-871726864)
            Case 1
                ofdMain.Filter = StringLookup.GetString2(-871726961)
                ofdMain.Title = StringLookup.GetString2(-871726931)
        End Select
        ofdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            ofdMain.InitialDirectory = Application.StartupPath
        Else
            ofdMain.InitialDirectory = AppUtils._workFolder
        End If
        ofdMain.Multiselect = True
        ofdMain.ShowDialog()
        If Not ofdMain.FileName = String.Empty Then
            AddFilesAndRefreshView(ofdMain.FileNames)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected folder rows and the dgvC1Files rows that came from them, compared in
    ''' lower case: the whole tree when chkC1SubFolders is checked, else the folder itself.
    ''' </summary>
    Private Sub RemoveMergeFolders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1DeleteFolderItem.Click
        If dgvC1Folders.SelectedRows.Count > 0 Then
            Dim paths As New ArrayList
            For Each folderRow As DataGridViewRow In dgvC1Folders.SelectedRows
                Dim filePath As String
                Dim folder As String = folderRow.Cells(0).Value.ToString.ToLower
                For Each row As DataGridViewRow In dgvC1Files.Rows
                    filePath = row.Cells(0).Value.ToString.ToLower
                    If chkC1SubFolders.Checked Then
                        If Path.GetDirectoryName(filePath).StartsWith(folder) Then paths.Add(filePath)
                    ElseIf Path.GetDirectoryName(filePath) = folder Then
                        paths.Add(filePath)
                    End If
                Next
                dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each filePath In paths
                    For Each row As DataGridViewRow In dgvC1Files.Rows
                        If row.Cells(0).Value.ToString.ToLower = filePath Then
                            dgvC1Files.Rows.Remove(row)
                            Exit For
                        End If
                    Next
                Next
                dgvC1Folders.Rows.Remove(folderRow)
            Next
            If dgvC1Files.SelectedRows.Count > 0 Then
                dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateSheetCountHeaderWithMode()
            If dgvC1Folders.SelectedRows.Count > 0 Then
                dgvC1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateFourthGridHeader()
        End If
    End Sub

    Private Sub ClearMergeLists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1ClearAll.Click
        dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC1Files.Rows.Clear()
        dgvC1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC1Folders.Rows.Clear()
        UpdateSheetCountHeaderWithMode()
        UpdateFourthGridHeader()
    End Sub

    Private Sub BrowseMergeOutputFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1OutputFilePath.Click
        If cboC1TargetFileType.SelectedIndex = 0 Then
            sfdMain.Filter = StringLookup.GetString2(-871726894)
        Else
            sfdMain.Filter = StringLookup.GetString2(-871726961)
        End If
        sfdMain.Title = "Save merged file as"
        sfdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            sfdMain.InitialDirectory = Application.StartupPath
        Else
            sfdMain.InitialDirectory = AppUtils._workFolder
        End If
        If sfdMain.ShowDialog = Windows.Forms.DialogResult.OK AndAlso sfdMain.FileName <> String.Empty Then
            AppUtils._workFolder = Path.GetDirectoryName(sfdMain.FileName)
            txtC1OutputFilePath.Text = sfdMain.FileName
        End If
    End Sub

    Private Sub OpenMergeOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC1ViewOutputFilePath.Click
        Try
            If txtC1OutputFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}) = String.Empty Then
                Exit Sub
            End If
            If Directory.Exists(Path.GetDirectoryName(txtC1OutputFilePath.Text)) Then
                Dim startInfo As New ProcessStartInfo
                startInfo.FileName = Path.GetDirectoryName(txtC1OutputFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}))
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(startInfo)
            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToggleMergeHeader(ByVal sender As Object, ByVal e As EventArgs) Handles chkC1Header.CheckedChanged
        cboC1Header.Enabled = chkC1Header.Checked
        lblC1Header.Enabled = chkC1Header.Checked
    End Sub

    ''' <summary>
    ''' Same rebuild as RebuildSecondaryItems, driven by cboC1FieldEnclosureChar.
    ''' </summary>
    Private Sub RebuildMergeEscapeItems(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1FieldEnclosureChar.SelectedIndexChanged
        Dim CurSel As Integer = cboC1EscapeEnclosureChar.SelectedIndex
        cboC1EscapeEnclosureChar.Items.Clear()

        If cboC1FieldEnclosureChar.SelectedIndex = 0 Then
            cboC1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboC1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboC1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC1EscapeEnclosureChar.SelectedIndex = CurSel
    End Sub

    Private Sub ToggleMergeLinefeedBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1Linefeed.SelectedIndexChanged
        If cboC1Linefeed.SelectedIndex = 4 Then
            txtC1CustomLinefeed.Clear()
            txtC1CustomLinefeed.Visible = True
            txtC1CustomLinefeed.Focus()
        Else
            txtC1CustomLinefeed.Visible = False
        End If
    End Sub

    Private Sub ApplyMergeFileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC1TargetFileType.SelectedIndexChanged
        UpdateSheetCountHeaderWithMode()
    End Sub

    Private Sub RunImport()

        If dgvC1Files.Rows.Count <= 0 Then
            If cboC1TargetFileType.SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            Exit Sub
        End If

        If cboC1Linefeed.SelectedIndex = 4 Then
            If txtC1CustomLinefeed.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723032), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC1CustomLinefeed.Focus()
                Exit Sub
            End If
        End If

        If cboC1DelimitChar.SelectedIndex = 5 Then
            If txtC1CustomDelimitChar.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC1CustomDelimitChar.Focus()
                Exit Sub
            End If
        End If

        If cboC1CommentChars.SelectedIndex = 4 Then
            If txtC1CommentChars.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC1CommentChars.Focus()
                Exit Sub
            End If
        End If

        Dim outputPath As String = txtC1OutputFilePath.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        If outputPath = String.Empty Then
            MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
            txtC1OutputFilePath.Focus()
            Exit Sub
        End If
        If Not Directory.Exists(Path.GetDirectoryName(outputPath)) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        pnlC1CsvMergeToCsv.Enabled = False
        CType(lbrMain, Control).Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False

        _csvMerger = Nothing
        _csvMerger = New CsvMerger

        For Each dgvRow As DataGridViewRow In dgvC1Files.Rows
            If Not _csvMerger.Files.Contains(dgvRow.Cells(0).Value.ToString) Then
                _csvMerger.Files.Add(dgvRow.Cells(0).Value.ToString)
            End If
        Next

        _csvMerger.OutputPath = outputPath

        If chkC1Header.Checked Then
            If cboC1Header.SelectedIndex = 0 Then
                _csvMerger.HeaderMode = AppUtils.DataSpec.Primary
            Else
                _csvMerger.HeaderMode = AppUtils.DataSpec.Secondary
            End If
        Else
            _csvMerger.HeaderMode = AppUtils.DataSpec.None
        End If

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

        If cboC1CommentChars.SelectedIndex = 0 Then
            _csvMerger.CommentChoice = AppUtils.FilterKind.None
        Else
            _csvMerger.CommentChoice = CType(cboC1CommentChars.SelectedIndex, AppUtils.FilterKind)
            If _csvMerger.CommentChoice = AppUtils.FilterKind.Custom Then
                _csvMerger.CommentText = txtC1CommentChars.Text
            End If
        End If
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
            ClearMergeLists(Nothing, Nothing)
            chkC1Header.Checked = False
            cboC1Header.SelectedIndex = 0
            chkC1SubFolders.Checked = False
            cboC1TargetFileType.SelectedIndex = 0
            cboC1DelimitChar.SelectedIndex = 0
            txtC1CustomDelimitChar.Clear()
            cboC1FieldEnclosureChar.SelectedIndex = 0
            cboC1EscapeEnclosureChar.SelectedIndex = 0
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
