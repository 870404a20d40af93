Imports System.IO
Imports System.Threading

Partial Public Class frmMain

    ''' <summary>
    ''' Same steps as AddFilesAndStartLoader, for dgvE3Files and LoadSheetsForFile3.
    ''' </summary>
    Private Sub AddFilesAndStartChecker(ByVal files As String())
        Dim bFound As Boolean
        Dim t As Thread
        Try
            For Each szFile As String In files
                If szFile <> String.Empty Then
                    bFound = False
                    For Each row As DataGridViewRow In dgvE3Files.Rows
                        If row.Cells(0).Value = szFile Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then dgvE3Files.Rows.Add(szFile)
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateFileCountHeaderThird()
            t = New Thread(AddressOf LoadSheetsForFile3)
            t.IsBackground = True
            t.Start(dgvE3Files.Rows(0).Cells(0).Value)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ClearLists(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3ClearAll.Click
        dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvE3Files.Rows.Clear()
        dgvE3Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvE3Folders.Rows.Clear()
        UpdateFileCountHeaderThird()
        UpdateThirdGridHeader()
        cboE3AnalyseSheets.SelectedIndex = 0
        lstE3AllSheets.Items.Clear()
        lstE3TargetCommonSheets.Items.Clear()
    End Sub

    Private Sub OnBrowseCatalogFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3SelectFolder.Click
        If Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        fbdMain.Description = StringLookup.GetString2(-871723976)
        fbdMain.ShowNewFolderButton = False
        If fbdMain.ShowDialog() = DialogResult.OK AndAlso Directory.Exists(fbdMain.SelectedPath) Then
            AddCatalogFolder(fbdMain.SelectedPath, chkE3Subfolders.Checked)
        End If
    End Sub

    Private Sub SelectExcelFilesE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3SelectFiles.Click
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
        If Not ofdMain.FileName = String.Empty Then AddFilesAndStartChecker(ofdMain.FileNames)
    End Sub

    ''' <summary>
    ''' Same steps as RemoveSelectedFiles, for dgvE3Files and LoadSheetsForFile3.
    ''' </summary>
    Private Sub RemoveSelectedFilesE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3DeleteFileItem.Click
        Dim t As Thread
        If dgvE3Files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In dgvE3Files.SelectedRows
                dgvE3Files.Rows.Remove(row)
            Next
            If dgvE3Files.SelectedRows.Count > 0 Then
                dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateFileCountHeaderThird()
        If dgvE3Files.Rows.Count > 0 Then
            t = New Thread(AddressOf LoadSheetsForFile3)
            t.IsBackground = True
            t.Start(dgvE3Files.Rows(0).Cells(0).Value)
        Else
            lblE3AllSheets.Text = StringLookup.GetString2(-871706103)
            lstE3AllSheets.Items.Clear()
            lstE3TargetCommonSheets.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as RemoveSelectedFolders, for dgvE3Folders, dgvE3Files and chkE3Subfolders.
    ''' </summary>
    Private Sub RemoveSelectedFoldersE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3DeleteFolderItem.Click
        If dgvE3Folders.SelectedRows.Count > 0 Then
            Dim ChkFile, SubFile As String
            Dim ChkFiles As New ArrayList
            For Each row As DataGridViewRow In dgvE3Folders.SelectedRows
                ChkFile = row.Cells(0).Value.ToString.ToLower
                For Each SubRow As DataGridViewRow In dgvE3Files.Rows
                    SubFile = SubRow.Cells(0).Value.ToString.ToLower
                    If (chkE3Subfolders.Checked AndAlso Path.GetDirectoryName(SubFile).StartsWith(ChkFile)) _
                      OrElse Path.GetDirectoryName(SubFile) = ChkFile Then
                        ChkFiles.Add(SubFile)
                    End If
                Next
                dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each CollRow As String In ChkFiles
                    For Each SubRow As DataGridViewRow In dgvE3Files.Rows
                        If SubRow.Cells(0).Value.ToString.ToLower = CollRow Then
                            dgvE3Files.Rows.Remove(SubRow) : Exit For
                        End If
                    Next
                Next
                dgvE3Folders.Rows.Remove(row)
            Next
            If dgvE3Files.SelectedRows.Count > 0 Then : dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateFileCountHeaderThird()
            If dgvE3Folders.SelectedRows.Count > 0 Then : dgvE3Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE3Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateThirdGridHeader()
        End If
    End Sub

    ''' <summary>
    ''' The sheet lists matter only when the report covers the listed sheets (index 1).
    ''' </summary>
    Private Sub ToggleSheetListsE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE3AnalyseSheets.SelectedIndexChanged
        Dim bShow As Boolean = (cboE3AnalyseSheets.SelectedIndex <> 0)
        lblE3AllSheets.Visible = bShow
        lstE3AllSheets.Visible = bShow
        lblE3TargetCommonSheets.Visible = bShow
        lstE3TargetCommonSheets.Visible = bShow
        cmdE3AddCommonSheet.Visible = bShow
        cmdE3RemoveCommonSheet.Visible = bShow
    End Sub

End Class
