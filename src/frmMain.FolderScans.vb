Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "WinForm Events"
    Private Sub SelectFolderE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1SelectFolder.Click
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        fbdMain.Description = StringLookup.GetString2(-871723976)
        ' Only existing folders can be picked, because an import from a new, empty folder would
        ' find no files.
        fbdMain.ShowNewFolderButton = False
        ' ShowDialog blocks until the user closes the dialog. The result and the path are checked
        ' again before importing, because the folder may have been removed meanwhile.
        Dim ReturnBrowseDlg As DialogResult = fbdMain.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(fbdMain.SelectedPath) Then

            'Import files
            AddFolderE1(fbdMain.SelectedPath, chkE1SubFolders.Checked)
        End If
    End Sub
    Private Sub AddFolderE1(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = dgvE1Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            ' The folder comparison ignores letter case, so "C:\Data" and "c:\data" count as the
            ' same folder and get only one row.
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        ' The scan runs even when the folder row already existed, so picking the same folder again
        ' collects its files again.
        CollectFilesE1(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            ' Passes a typed String array. The receiver is only called when at least one file
            ' matched, so an empty or fully filtered folder adds only its folder row.
            AddWorkbooksE1(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderE1()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilesE1(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        ' Directory.GetFiles lists only this folder; subfolders are handled below. It throws if a
        ' folder can't be read. For the chosen folder the exception leaves this method, the folder
        ' row added above stays, and no collected files are passed on; a subfolder that can't be
        ' read is skipped below and the scan goes on.
        For Each strFile As String In Directory.GetFiles(folderPath)
            ' GetExtension keeps the dot and only the last part, and ToLower makes the match
            ' case-insensitive. For example, "notes.v2.TXT" gives ".txt".
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case cboE1ExcelFileType.SelectedIndex
                Case 0
                    If ext = StringLookup.GetString2(-871696875) _
                      Or ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 1
                    If ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 2
                    If ext = StringLookup.GetString2(-871696875) Then
                        FoundFiles.Add(strFile)
                    End If
            End Select
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                ' FoundFiles is shared by every level of the recursion. A folder's own files come
                ' before those of its subfolders, depth first. Passing True keeps the scan going
                ' to every depth.
                Try
                    CollectFilesE1(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds every file whatever its extension, so no combobox affects this list.
    ''' </summary>
    Private Sub CollectAllFilesF1(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        For Each strFile As String In Directory.GetFiles(folderPath)
            FoundFiles.Add(strFile)
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                Try
                    CollectAllFilesF1(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub

    Private Sub SelectFolderE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2SelectFolder.Click
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        fbdMain.Description = StringLookup.GetString2(-871723976)
        fbdMain.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = fbdMain.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(fbdMain.SelectedPath) Then

            'Import files
            AddFolderE2(fbdMain.SelectedPath, chkE2SubFolders.Checked)
        End If
    End Sub
    Private Sub AddFolderE2(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        ' Target folders are listed in dgvE2Folders, and their files go through
        ' CollectFilesE2, which cboE2ExcelFileType controls.
        Dim dgv As DataGridView = dgvE2Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        CollectFilesE2(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            ' Called only when the filter matched at least one file.
            AddWorkbooksE2(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderE2()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    ''' <summary>
    ''' Same steps as AddFolderE1, applied to dgvE3Folders, with the files handed to
    ''' AddWorkbooksE3.
    ''' </summary>
    Private Sub AddFolderE3(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = dgvE3Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        ' The filter for this grid is read from cboE3ExcelFileType, not from a combobox of its own.
        CollectFilesE3(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddWorkbooksE3(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderE3()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    ''' <summary>
    ''' Same steps as AddFolderE1, applied to dgvF1Folders, with the files handed to
    ''' AddFilesAndRefresh.
    ''' </summary>
    Private Sub AddFolderF1(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = dgvF1Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        ' This grid takes every file in the folder, unfiltered.
        CollectAllFilesF1(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefresh(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderF1()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilesE2(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case cboE2ExcelFileType.SelectedIndex
                Case 0
                    If ext = StringLookup.GetString2(-871696875) _
                      Or ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 1
                    If ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 2
                    If ext = StringLookup.GetString2(-871696875) Then
                        FoundFiles.Add(strFile)
                    End If
            End Select
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                Try
                    CollectFilesE2(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub
    Private Sub CollectFilesE3(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case cboE3ExcelFileType.SelectedIndex
                Case 0
                    If ext = StringLookup.GetString2(-871696875) _
                      Or ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 1
                    If ext = StringLookup.GetString2(-871696947) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 2
                    If ext = StringLookup.GetString2(-871696875) Then
                        FoundFiles.Add(strFile)
                    End If
            End Select
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                Try
                    CollectFilesE3(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub

    Private Sub SelectFolderC1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdC1SelectFolder.Click
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        ' cboC1TargetFileType also chooses the extension in CollectFilesC1, so the dialog text
        ' and the file filter follow the same selection.
        If cboC1TargetFileType.SelectedIndex = 0 Then : fbdMain.Description = StringLookup.GetString2(-871723800)
        Else : fbdMain.Description = StringLookup.GetString2(-871723874)
        End If
        fbdMain.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = fbdMain.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(fbdMain.SelectedPath) Then

            'IMPORT files
            AddFolderC1(fbdMain.SelectedPath, chkC1SubFolders.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Lists the folder in dgvC1Folders and collects files whose extension matches the
    ''' cboC1TargetFileType choice.
    ''' </summary>
    Private Sub AddFolderC1(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = dgvC1Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        CollectFilesC1(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefreshView(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderC1()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilesC1(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case cboC1TargetFileType.SelectedIndex
                ' Only two choices exist here. Any other index adds no files.
                Case 0
                    If ext = StringLookup.GetString2(-871726780) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 1
                    If ext = StringLookup.GetString2(-871726769) Then
                        FoundFiles.Add(strFile)
                    End If
            End Select
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                Try
                    CollectFilesC1(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub

    Private Sub SelectFolderC2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdC2SelectFolder.Click
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        ' cboC2TargetFileType both sets this text and picks the extension in CollectFilesC2.
        If cboC2TargetFileType.SelectedIndex = 0 Then : fbdMain.Description = StringLookup.GetString2(-871723800)
        Else : fbdMain.Description = StringLookup.GetString2(-871723874)
        End If
        fbdMain.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = fbdMain.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(fbdMain.SelectedPath) Then

            'IMPORT files
            AddFolderC2(fbdMain.SelectedPath, chkC2SubFolders.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Lists the folder in dgvC2Folders and collects files whose extension matches the
    ''' cboC2TargetFileType choice.
    ''' </summary>
    Private Sub AddFolderC2(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = dgvC2Folders
        Dim file As DataGridViewRow

        'Check if path is duplicated
        For Each file In dgv.Rows
            If file.Cells(0).Value.ToString.ToLower = folderPath.ToLower Then
                FileIsDup = True
                Exit For
            End If
        Next

        'Add folder
        If FileIsDup = False Then dgv.Rows.Add(New Object() {folderPath})

        'Set column autosize mode
        If dgv.Rows.Count > 0 Then
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgv.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        'Loop through sub-folders and import files
        Dim FoundFiles As New ArrayList
        CollectFilesC2(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefreshSummary(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFolderHeaderC2()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilesC2(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case cboC2TargetFileType.SelectedIndex
                Case 0
                    If ext = StringLookup.GetString2(-871726780) Then
                        FoundFiles.Add(strFile)
                    End If
                Case 1
                    If ext = StringLookup.GetString2(-871726769) Then
                        FoundFiles.Add(strFile)
                    End If
            End Select
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                Try
                    CollectFilesC2(strFolder, True, FoundFiles)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected folder rows and the dgvE1Files file rows that came from them. All paths
    ''' are compared in lower case, so a difference in letter case alone still matches.
    ''' </summary>
    Private Sub RemoveSelectedFoldersE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE1DeleteFolderItem.Click
        If dgvE1Folders.SelectedRows.Count > 0 Then
            Dim ChkFile, SubFile As String
            Dim ChkFiles As New ArrayList
            For Each row As DataGridViewRow In dgvE1Folders.SelectedRows
                ChkFile = row.Cells(0).Value.ToString.ToLower
                'Check if rows with folder are being removed
                If chkE1SubFolders.Checked = True Then
                    'mark any sub-files for removal
                    For Each SubRow As DataGridViewRow In dgvE1Files.Rows
                        SubFile = SubRow.Cells(0).Value.ToString.ToLower
                        If (Path.GetDirectoryName(SubFile) & Path.DirectorySeparatorChar).StartsWith(ChkFile.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar) Then
                            ChkFiles.Add(SubFile)
                        End If
                    Next
                Else
                    'mark any sub-files for removal
                    For Each SubRow As DataGridViewRow In dgvE1Files.Rows
                        SubFile = SubRow.Cells(0).Value.ToString.ToLower
                        ' With the checkbox unchecked, only files sitting directly in the folder
                        ' are removed, matching what a non-recursive import added.
                        If Path.GetDirectoryName(SubFile) = ChkFile Then
                            ChkFiles.Add(SubFile)
                        End If
                    Next
                End If

                'remove marked files
                dgvE1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each CollRow As String In ChkFiles
                    ' Only the first dgvE1Files row matching each collected path is removed before
                    ' moving to the next path.
                    For Each SubRow As DataGridViewRow In dgvE1Files.Rows
                        If SubRow.Cells(0).Value.ToString.ToLower = CollRow Then
                            dgvE1Files.Rows.Remove(SubRow) : Exit For
                        End If
                    Next
                Next
                ' The folder row goes after its files, so ChkFile stays available for the file
                ' matching above.
                dgvE1Folders.Rows.Remove(row)
            Next

            'determine autosize mode for datagridviews
            If dgvE1Files.Rows.Count > 0 Then : dgvE1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            ' Refreshes the file count after the removals, before the folder grid header is
            ' updated.
            UpdateFileHeaderE1()
            If dgvE1Folders.Rows.Count > 0 Then : dgvE1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : dgvE1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If

            'update header
            UpdateFolderHeaderE1()
        End If
    End Sub

    Private Sub ToggleCustomDelimiterE1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE1DelimitChar.SelectedIndexChanged
        ' Only index 5 shows the panel. Focus moves to it so the user can use its controls right
        ' away.
        If cboE1DelimitChar.SelectedIndex = 5 Then
            txtE1CustomDelimitChar.Visible = True
            txtE1CustomDelimitChar.Focus()
        Else
            txtE1CustomDelimitChar.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected rows, then restarts sheet loading for whichever file is now first in
    ''' the list.
    ''' </summary>
    Private Sub RemoveSelectedFilesE2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE2DeleteFileItem.Click
        If dgvE2Files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In dgvE2Files.SelectedRows
                dgvE2Files.Rows.Remove(row)
            Next
            If dgvE2Files.Rows.Count > 0 Then
                dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvE2Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        ' Runs even when nothing was removed, so the count always reflects the current rows.
        UpdateFileHeaderE2()
        If dgvE2Files.Rows.Count > 0 Then
            ' Each call starts a new background thread for the first remaining row, even when
            ' nothing was selected for removal. IsBackground lets the process exit without waiting
            ' for it.
            Dim loader As Thread = New Thread(New ParameterizedThreadStart(AddressOf LoadSheetsE2))
            loader.IsBackground = True
            loader.Start(dgvE2Files.Rows(0).Cells(0).Value)
        Else
            ' With no rows left there is nothing to load, so the status text is reset and both
            ' lists are emptied.
            lblE2AllSheets.Text = StringLookup.GetString2(-871706103)
            lstE2AllSheets.Items.Clear()
            lstE2TargetCommonSheets.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected rows from dgvC1Files and refreshes its count. An empty selection
    ''' only refreshes the count.
    ''' </summary>
    Private Sub RemoveSelectedFilesC1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdC1DeleteFileItem.Click
        If dgvC1Files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In dgvC1Files.SelectedRows
                dgvC1Files.Rows.Remove(row)
            Next
            If dgvC1Files.Rows.Count > 0 Then
                dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateFileHeaderC1()
    End Sub
#End Region

End Class
