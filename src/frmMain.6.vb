Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "WinForm Events"
    Private Sub OnBrowseSourceFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            FolderDialog.SelectedPath = AppUtils._workFolder
        Else
            FolderDialog.SelectedPath = Application.StartupPath
        End If
        FolderDialog.Description = StringLookup.GetString2(-871723976)
        ' Only existing folders can be picked, because an import from a new, empty folder would
        ' find no files.
        FolderDialog.ShowNewFolderButton = False
        ' ShowDialog blocks until the user closes the dialog. The result and the path are checked
        ' again before importing, because the folder may have been removed meanwhile.
        Dim ReturnBrowseDlg As DialogResult = FolderDialog.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(FolderDialog.SelectedPath) Then

            'Import files
            AddSourceFolder(FolderDialog.SelectedPath, GetCheckBox1.Checked)
        End If
    End Sub
    Private Sub AddSourceFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = GetFifthGridView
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
        CollectFilteredSourceFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            ' Passes a typed String array. The receiver is only called when at least one file
            ' matched, so an empty or fully filtered folder adds only its folder row.
            AddFilesAndStartLoader(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFileGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilteredSourceFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        ' Directory.GetFiles lists only this folder; subfolders are handled below. It throws if a
        ' folder can't be read. The exception leaves this method, the folder row added above
        ' stays, and no collected files are passed on.
        For Each strFile As String In Directory.GetFiles(folderPath)
            ' GetExtension keeps the dot and only the last part, and ToLower makes the match
            ' case-insensitive. For example, "notes.v2.TXT" gives ".txt".
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case GetFirstComboBox.SelectedIndex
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
                CollectFilteredSourceFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds every file whatever its extension, so no combobox affects this list.
    ''' </summary>
    Private Sub CollectAllTargetFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            FoundFiles.Add(strFile)
        Next

        If incSub = True Then
            For Each strFolder As String In Directory.GetDirectories(folderPath)
                CollectAllTargetFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub

    Private Sub OnBrowseTargetFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            FolderDialog.SelectedPath = AppUtils._workFolder
        Else
            FolderDialog.SelectedPath = Application.StartupPath
        End If
        FolderDialog.Description = StringLookup.GetString2(-871723976)
        FolderDialog.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = FolderDialog.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(FolderDialog.SelectedPath) Then

            'Import files
            AddTargetFolder(FolderDialog.SelectedPath, GetCheckBox2.Checked)
        End If
    End Sub
    Private Sub AddTargetFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        ' Target folders are listed in GetFirstGridView, and their files go through
        ' CollectFilteredCatalogFiles, which GetSecondComboBox controls.
        Dim dgv As DataGridView = GetFirstGridView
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
        CollectFilteredCatalogFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            ' Called only when the filter matched at least one file.
            AddFilesAndStartScanner(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateSecondGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    ''' <summary>
    ''' Same steps as AddSourceFolder, applied to CatalogGrid, with the files handed to
    ''' AddFilesAndStartChecker.
    ''' </summary>
    Private Sub AddCatalogFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = CatalogGrid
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
        ' The filter for this grid is read from GetSourceComboBox, not from a combobox of its own.
        CollectFilteredAlternateFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndStartChecker(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateThirdGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    ''' <summary>
    ''' Same steps as AddSourceFolder, applied to ResultsGrid, with the files handed to
    ''' AddFilesAndRefresh.
    ''' </summary>
    Private Sub AddAlternateFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = ResultsGrid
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
        CollectAllTargetFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefresh(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFifthGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectFilteredCatalogFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case GetSecondComboBox.SelectedIndex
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
                CollectFilteredCatalogFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub
    Private Sub CollectFilteredAlternateFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case GetSourceComboBox.SelectedIndex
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
                CollectFilteredAlternateFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub

    Private Sub OnBrowseFilterFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            FolderDialog.SelectedPath = AppUtils._workFolder
        Else
            FolderDialog.SelectedPath = Application.StartupPath
        End If
        ' GetSixthComboBox also chooses the extension in CollectExtensionFiles, so the dialog text
        ' and the file filter follow the same selection.
        If GetSixthComboBox.SelectedIndex = 0 Then : FolderDialog.Description = StringLookup.GetString2(-871723800)
        Else : FolderDialog.Description = StringLookup.GetString2(-871723874)
        End If
        FolderDialog.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = FolderDialog.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(FolderDialog.SelectedPath) Then

            'IMPORT files
            AddFilteredFolder(FolderDialog.SelectedPath, GetCheckBox3.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Lists the folder in GetThirdGridView and collects files whose extension matches the
    ''' GetSixthComboBox choice.
    ''' </summary>
    Private Sub AddFilteredFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = GetThirdGridView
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
        CollectExtensionFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefreshView(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateFourthGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectExtensionFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case GetSixthComboBox.SelectedIndex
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
                CollectExtensionFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub

    Private Sub OnBrowseTypedFolderClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Browse for folder to import files from
        If IO.Directory.Exists(AppUtils._workFolder) Then
            FolderDialog.SelectedPath = AppUtils._workFolder
        Else
            FolderDialog.SelectedPath = Application.StartupPath
        End If
        ' TypeComboBox both sets this text and picks the extension in CollectTypedFiles.
        If TypeComboBox.SelectedIndex = 0 Then : FolderDialog.Description = StringLookup.GetString2(-871723800)
        Else : FolderDialog.Description = StringLookup.GetString2(-871723874)
        End If
        FolderDialog.ShowNewFolderButton = False
        Dim ReturnBrowseDlg As DialogResult = FolderDialog.ShowDialog()

        'Check if OK to proceed with importing files
        If ReturnBrowseDlg = Windows.Forms.DialogResult.OK AndAlso IO.Directory.Exists(FolderDialog.SelectedPath) Then

            'IMPORT files
            AddTypedFolder(FolderDialog.SelectedPath, GetCheckBox4.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Lists the folder in GetSixthGridView and collects files whose extension matches the
    ''' TypeComboBox choice.
    ''' </summary>
    Private Sub AddTypedFolder(ByVal folderPath As String, ByVal incSub As Boolean)
        Dim FileIsDup As Boolean
        Dim dgv As DataGridView = GetSixthGridView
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
        CollectTypedFiles(folderPath, incSub, FoundFiles)
        If FoundFiles.Count > 0 Then
            AddFilesAndRefreshSummary(FoundFiles.ToArray(GetType(String)))
        End If

        'Update header
        UpdateSixthGridHeader()

        'Save current path
        AppUtils._workFolder = folderPath
    End Sub
    Private Sub CollectTypedFiles(ByVal folderPath As String, ByVal incSub As Boolean, ByRef FoundFiles As ArrayList)
        Dim ext As String
        For Each strFile As String In Directory.GetFiles(folderPath)
            ext = Path.GetExtension(strFile).ToLower
            'only add selected files
            Select Case TypeComboBox.SelectedIndex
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
                CollectTypedFiles(strFolder, True, FoundFiles)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected folder rows and the FileGrid file rows that came from them. All paths
    ''' are compared in lower case, so a difference in letter case alone still matches.
    ''' </summary>
    Private Sub RemoveSelectedFolders(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetFifthGridView.SelectedRows.Count > 0 Then
            Dim ChkFile, SubFile As String
            Dim ChkFiles As New ArrayList
            For Each row As DataGridViewRow In GetFifthGridView.SelectedRows
                ChkFile = row.Cells(0).Value.ToString.ToLower
                'Check if rows with folder are being removed
                If GetCheckBox1.Checked = True Then
                    'mark any sub-files for removal
                    For Each SubRow As DataGridViewRow In FileGrid.Rows
                        SubFile = SubRow.Cells(0).Value.ToString.ToLower
                        If Path.GetDirectoryName(SubFile).StartsWith(ChkFile) Then
                            ChkFiles.Add(SubFile)
                        End If
                    Next
                Else
                    'mark any sub-files for removal
                    For Each SubRow As DataGridViewRow In FileGrid.Rows
                        SubFile = SubRow.Cells(0).Value.ToString.ToLower
                        ' With the checkbox unchecked, only files sitting directly in the folder
                        ' are removed, matching what a non-recursive import added.
                        If Path.GetDirectoryName(SubFile) = ChkFile Then
                            ChkFiles.Add(SubFile)
                        End If
                    Next
                End If

                'remove marked files
                FileGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each CollRow As String In ChkFiles
                    ' Only the first FileGrid row matching each collected path is removed before
                    ' moving to the next path.
                    For Each SubRow As DataGridViewRow In FileGrid.Rows
                        If SubRow.Cells(0).Value.ToString.ToLower = CollRow Then
                            FileGrid.Rows.Remove(SubRow) : Exit For
                        End If
                    Next
                Next
                ' The folder row goes after its files, so ChkFile stays available for the file
                ' matching above.
                GetFifthGridView.Rows.Remove(row)
            Next

            'determine autosize mode for datagridviews
            If FileGrid.SelectedRows.Count > 0 Then : FileGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : FileGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            ' Refreshes the file count after the removals, before the folder grid header is
            ' updated.
            UpdateFileCountHeader()
            If GetFifthGridView.SelectedRows.Count > 0 Then : GetFifthGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else : GetFifthGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If

            'update header
            UpdateFileGridHeader()
        End If
    End Sub

    Private Sub ToggleOptionPanel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only index 5 shows the panel. Focus moves to it so the user can use its controls right
        ' away.
        If SortComboBox.SelectedIndex = 5 Then
            OptionPanel.Visible = True
            OptionPanel.Focus()
        Else
            OptionPanel.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected rows, then restarts sheet loading for whichever file is now first in
    ''' the list.
    ''' </summary>
    Private Sub RemoveSelectedAndStartScan(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetSecondGridView.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In GetSecondGridView.SelectedRows
                GetSecondGridView.Rows.Remove(row)
            Next
            If GetSecondGridView.SelectedRows.Count > 0 Then
                GetSecondGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                GetSecondGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        ' Runs even when nothing was removed, so the count always reflects the current rows.
        UpdateFileCountHeaderSecond()
        If GetSecondGridView.Rows.Count > 0 Then
            ' Each call starts a new background thread for the first remaining row, even when
            ' nothing was selected for removal. IsBackground lets the process exit without waiting
            ' for it.
            Dim loader As Thread = New Thread(New ParameterizedThreadStart(AddressOf LoadSheetsForFile2))
            loader.IsBackground = True
            loader.Start(GetSecondGridView.Rows(0).Cells(0).Value)
        Else
            ' With no rows left there is nothing to load, so the status text is reset and both
            ' lists are emptied.
            StatusLabel.Text = StringLookup.GetString2(-871706103)
            CompletedList.Items.Clear()
            PendingList.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected rows from GetFourthGridView and refreshes its count. An empty selection
    ''' only refreshes the count.
    ''' </summary>
    Private Sub RemoveSelectedEntries(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetFourthGridView.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In GetFourthGridView.SelectedRows
                GetFourthGridView.Rows.Remove(row)
            Next
            If GetFourthGridView.SelectedRows.Count > 0 Then
                GetFourthGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                GetFourthGridView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateSheetCountHeaderWithMode()
    End Sub
#End Region

End Class
