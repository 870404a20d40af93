Imports System.IO

Partial Public Class frmMain

#Region "C2 CSV to Excel"

    ''' <summary>
    ''' Adds each non-empty path that dgvC2Files does not already hold exactly. The work folder is
    ''' then taken from the first path; an empty array makes that index throw, and the catch ends
    ''' the call without changing the folder or the header.
    ''' </summary>
    Private Sub AddFilesAndRefreshSummary(ByVal files As String())
        Dim found As Boolean
        Try
            For Each filePath As String In files
                If filePath <> String.Empty Then
                    found = False
                    For Each row As DataGridViewRow In dgvC2Files.Rows
                        If row.Cells(0).Value = filePath Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then
                        dgvC2Files.Rows.Add(filePath)
                    End If
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateSheetCountHeaderWithModeSecond()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BrowseScanFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2SelectFiles.Click
        Select Case cboC2TargetFileType.SelectedIndex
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
            AddFilesAndRefreshSummary(ofdMain.FileNames)
        End If
    End Sub

    Private Sub RemoveScanFiles(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2DeleteFileItem.Click
        If dgvC2Files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In dgvC2Files.SelectedRows
                dgvC2Files.Rows.Remove(row)
            Next
            If dgvC2Files.SelectedRows.Count > 0 Then
                dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateSheetCountHeaderWithModeSecond()
    End Sub

    ''' <summary>
    ''' Removes the selected folder rows and the dgvC2Files rows that came from them, compared in
    ''' lower case: the whole tree when chkC2SubFolders is checked, else the folder itself.
    ''' </summary>
    Private Sub RemoveScanFolders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2DeleteFolderItem.Click
        If dgvC2Folders.SelectedRows.Count > 0 Then
            Dim paths As New ArrayList
            For Each folderRow As DataGridViewRow In dgvC2Folders.SelectedRows
                Dim filePath As String
                Dim folder As String = folderRow.Cells(0).Value.ToString.ToLower
                For Each row As DataGridViewRow In dgvC2Files.Rows
                    filePath = row.Cells(0).Value.ToString.ToLower
                    If chkC2SubFolders.Checked Then
                        If Path.GetDirectoryName(filePath).StartsWith(folder) Then paths.Add(filePath)
                    ElseIf Path.GetDirectoryName(filePath) = folder Then
                        paths.Add(filePath)
                    End If
                Next
                dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each filePath In paths
                    For Each row As DataGridViewRow In dgvC2Files.Rows
                        If row.Cells(0).Value.ToString.ToLower = filePath Then
                            dgvC2Files.Rows.Remove(row)
                            Exit For
                        End If
                    Next
                Next
                dgvC2Folders.Rows.Remove(folderRow)
            Next
            If dgvC2Files.SelectedRows.Count > 0 Then
                dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateSheetCountHeaderWithModeSecond()
            If dgvC2Folders.SelectedRows.Count > 0 Then
                dgvC2Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC2Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateSixthGridHeader()
        End If
    End Sub

    Private Sub ClearScanLists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2ClearAll.Click
        dgvC2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC2Files.Rows.Clear()
        dgvC2Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC2Folders.Rows.Clear()
        UpdateSheetCountHeaderWithModeSecond()
        UpdateSixthGridHeader()
    End Sub

    Private Sub ToggleScanDelimiterBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2DelimitChar.SelectedIndexChanged
        If cboC2DelimitChar.SelectedIndex = 5 Then
            txtC2CustomDelimitChar.Clear()
            txtC2CustomDelimitChar.Visible = True
            txtC2CustomDelimitChar.Focus()
        Else
            txtC2CustomDelimitChar.Visible = False
        End If
    End Sub

    Private Sub ToggleScanLinefeedBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2Linefeed.SelectedIndexChanged
        If cboC2Linefeed.SelectedIndex = 4 Then
            txtC2CustomLinefeed.Clear()
            txtC2CustomLinefeed.Visible = True
            txtC2CustomLinefeed.Focus()
        Else
            txtC2CustomLinefeed.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as RebuildSecondaryItems, driven by cboC2FieldEnclosureChar.
    ''' </summary>
    Private Sub RebuildScanEscapeItems(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2FieldEnclosureChar.SelectedIndexChanged
        Dim CurSel As Integer = cboC2EscapeEnclosureChar.SelectedIndex
        cboC2EscapeEnclosureChar.Items.Clear()

        If cboC2FieldEnclosureChar.SelectedIndex = 0 Then
            cboC2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboC2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboC2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC2EscapeEnclosureChar.SelectedIndex = CurSel
    End Sub

    Private Sub ToggleScanHeader(ByVal sender As Object, ByVal e As EventArgs) Handles chkC2Header.CheckedChanged
        cboC2Header.Enabled = chkC2Header.Checked
        lblC2Header.Enabled = chkC2Header.Checked
    End Sub

    Private Sub ToggleSheetNameBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC21SheetName.SelectedIndexChanged
        If cboC21SheetName.SelectedIndex = 1 Then
            txtC21CustomSheetName.Clear()
            txtC21CustomSheetName.Visible = True
            txtC21CustomSheetName.Focus()
        Else
            txtC21CustomSheetName.Visible = False
        End If
    End Sub

    Private Sub ApplyScanFileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC2TargetFileType.SelectedIndexChanged
        UpdateSheetCountHeaderWithModeSecond()
    End Sub

    Private Sub BrowseScanOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC2SelectOutputFolderPath.Click
        If Directory.Exists(txtC21OutputFolder.Text) Then
            fbdMain.SelectedPath = txtC21OutputFolder.Text
        ElseIf Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If
        fbdMain.ShowNewFolderButton = True
        If fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If fbdMain.SelectedPath <> String.Empty Then
                txtC21OutputFolder.Text = fbdMain.SelectedPath
            End If
        End If
    End Sub

    Private Sub OpenScanOutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC21ViewOutputFolder.Click
        Try
            If txtC21OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf) = String.Empty Then
                Exit Sub
            End If
            If Directory.Exists(txtC21OutputFolder.Text) Then
                Dim startInfo As New ProcessStartInfo
                startInfo.FileName = txtC21OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(startInfo)
            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BrowseScanOutputFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC22OutputFilePath.Click
        If optC2ConvertToXls.Checked Then
            sfdMain.Filter = "Excel 97-2003 workbook (*.xls)|*.xls"
        Else
            sfdMain.Filter = "Excel workbook (*.xlsx)|*.xlsx"
        End If
        sfdMain.Title = "Save workbook as"
        sfdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            sfdMain.InitialDirectory = Application.StartupPath
        Else
            sfdMain.InitialDirectory = AppUtils._workFolder
        End If
        If sfdMain.ShowDialog = Windows.Forms.DialogResult.OK AndAlso sfdMain.FileName <> String.Empty Then
            AppUtils._workFolder = Path.GetDirectoryName(sfdMain.FileName)
            txtC22OutputFilePath.Text = sfdMain.FileName
        End If
    End Sub

    Private Sub OpenScanOutputFileFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC22ViewOutputFolder.Click
        Try
            If txtC22OutputFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}) = String.Empty Then
                Exit Sub
            End If
            If Directory.Exists(Path.GetDirectoryName(txtC22OutputFilePath.Text)) Then
                Dim startInfo As New ProcessStartInfo
                startInfo.FileName = Path.GetDirectoryName(txtC22OutputFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}))
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(startInfo)
            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub StartScan()

        If dgvC2Files.Rows.Count <= 0 Then
            If cboC2TargetFileType.SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            Exit Sub
        End If

        If cboC2Linefeed.SelectedIndex = 4 Then
            If txtC2CustomLinefeed.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723032), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC2CustomLinefeed.Focus()
                Exit Sub
            End If
        End If

        If cboC2DelimitChar.SelectedIndex = 5 Then
            If txtC2CustomDelimitChar.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC2CustomDelimitChar.Focus()
                Exit Sub
            End If
        End If

        If cboC2CommentChars.SelectedIndex = 4 Then
            If txtC2CommentChars.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC2CommentChars.Focus()
                Exit Sub
            End If
        End If

        Dim outputFolder As String = txtC21OutputFolder.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        Dim outputPath As String = txtC22OutputFilePath.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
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
            If outputPath = String.Empty Then
                MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC22OutputFilePath.Focus()
                Exit Sub
            End If
            If Not Directory.Exists(Path.GetDirectoryName(outputPath)) Then
                MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
        End If

        pnlC2CsvConvertToExcel.Enabled = False
        CType(lbrMain, Control).Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False

        _currentJob = Nothing
        _currentJob = New ScanJob

        For Each dgvRow As DataGridViewRow In dgvC2Files.Rows
            If Not _currentJob.Files.Contains(dgvRow.Cells(0).Value.ToString) Then
                _currentJob.Files.Add(dgvRow.Cells(0).Value.ToString)
            End If
        Next

        _currentJob.Target = CType(tabC2Output.SelectedIndex, ScanJob.TargetKind)
        _currentJob.OutputFolder = outputFolder
        _currentJob.CustomSheetName = (cboC21SheetName.SelectedIndex = 1)
        _currentJob.SheetName = txtC21CustomSheetName.Text.Trim
        _currentJob.OutputPath = outputPath
        If optC2ConvertToXls.Checked Then
            _currentJob.OutputFormat = AppUtils.OutputFormat.Xls
        Else
            _currentJob.OutputFormat = AppUtils.OutputFormat.Xlsx
        End If

        If chkC2Header.Checked Then
            If cboC2Header.SelectedIndex = 0 Then
                _currentJob.HeaderMode = AppUtils.DataSpec.Primary
            Else
                _currentJob.HeaderMode = AppUtils.DataSpec.Secondary
            End If
        Else
            _currentJob.HeaderMode = AppUtils.DataSpec.None
        End If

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
        If cboC2CommentChars.SelectedIndex = 0 Then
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
            MsgBox(CsvSubtractor.DescribeLimits(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _currentJob.Start()

    End Sub

    Private Sub ResetForm2()

        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            ClearScanLists(Nothing, Nothing)
            chkC2Header.Checked = False
            cboC2Header.SelectedIndex = 0
            chkC2SubFolders.Checked = False
            cboC2TargetFileType.SelectedIndex = 0
            cboC2DelimitChar.SelectedIndex = 0
            txtC2CustomDelimitChar.Clear()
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
