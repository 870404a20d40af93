' Manages the two C4 grids: a folder list and the file list gathered from those folders, plus the
' buttons that prune or clear them and pick or open an output folder. Adding a folder walks the
' directory tree in CollectFiles, keeps files whose extension matches the target type in
' cboC4TargetFileType, and passes them to AddC4FilePaths, which skips paths already listed.
' Removing a folder also removes the files under it, using chkC4SubFolders as it stands at removal
' time. After each change the column auto-size mode and the grid header are refreshed, and
' AppUtils._workFolder records the last folder used so the browse dialog can start there.
Option Infer Off
Option Explicit On

Partial Public Class frmMain
    Inherits Form

#Region "C4 folder list"

    ''' <summary>
    ''' Folder rows are deduplicated without regard to case, but files are collected even when the
    ''' folder is already listed; AddC4FilePaths then drops the files already present.
    ''' </summary>
    Private Sub AddFolder(ByVal folderPath As String, ByVal includeSubfolders As Boolean)

        Dim files As New ArrayList
        Dim found As Boolean

        For Each row As DataGridViewRow In dgvC4Folders.Rows
            If row.Cells(0).Value.ToString.ToLower() = folderPath.ToLower() Then
                found = True
                Exit For
            End If
        Next

        If found = False Then
            dgvC4Folders.Rows.Add(New Object() {folderPath})
        End If

        ' AllCells sizing is only turned on when the grid has rows; an empty grid goes back to
        ' None.
        If dgvC4Folders.Rows.Count > 0 Then
            dgvC4Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            dgvC4Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        ' An exception from reading the top folder itself is not caught here or in CollectFiles,
        ' so it leaves this method before the header refresh and the work folder update.
        Call CollectFiles(folderPath, includeSubfolders, files)

        If files.Count > 0 Then
            ' The ArrayList is converted to a typed String array because AddC4FilePaths takes
            ' String().
            Call AddC4FilePaths(CType(files.ToArray(GetType(String)), String()))
        End If

        Call UpdateFolderHeaderC4()

        AppUtils._workFolder = folderPath

    End Sub

#End Region

#Region "C4 file list"

    ''' <summary>
    ''' Appends matches to the caller's list, so recursive calls all fill one list. The extension is
    ''' lowercased before it is compared with the lookup string for the selected index; any index
    ''' other than 0 or 1 adds no files.
    ''' </summary>
    Private Sub CollectFiles(ByVal folderPath As String, ByVal includeSubfolders As Boolean, ByRef files As ArrayList)

        Dim filePath As String
        Dim extension As String
        Dim subFolder As String

        Dim fileList() As String = IO.Directory.GetFiles(folderPath)
        For i As Integer = 0 To fileList.Length - 1
            filePath = fileList(i)
            extension = IO.Path.GetExtension(filePath).ToLower
            Select Case cboC4TargetFileType.SelectedIndex

                Case 0
                    If extension = StringLookup.GetString2(-871726780) Then
                        files.Add(filePath)
                    End If

                Case 1
                    If extension = StringLookup.GetString2(-871726769) Then
                        files.Add(filePath)
                    End If

            End Select
        Next

        ' Each subfolder is searched in its own Try, so a subfolder that throws
        ' UnauthorizedAccessException is skipped and its siblings are still searched.
        If includeSubfolders Then
            Dim subFolders() As String = IO.Directory.GetDirectories(folderPath)
            For i As Integer = 0 To subFolders.Length - 1
                subFolder = subFolders(i)
                Try
                    Call CollectFiles(subFolder, True, files)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If

    End Sub

    ''' <summary>
    ''' Matching here is exact and case-sensitive, unlike the lowercase folder checks. Empty strings
    ''' are skipped. Any exception, such as filePaths(0) on an empty array, is swallowed, which
    ''' leaves the header unrefreshed.
    ''' </summary>
    Private Sub AddC4FilePaths(ByVal filePaths() As String)

        Try

            Dim found As Boolean = False
            For Each filePath As String In filePaths
                If filePath <> String.Empty Then
                    found = False
                    For Each row As DataGridViewRow In dgvC4Files.Rows
                        If row.Cells(0).Value = filePath Then
                            found = True
                            Exit For
                        End If
                    Next
                    If found = False Then
                        dgvC4Files.Rows.Add(New Object() {filePath})
                    End If
                End If
            Next

            ' The work folder becomes the folder of the first path in the batch, not the last.
            AppUtils._workFolder = IO.Path.GetDirectoryName(filePaths(0))
            dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            Call UpdateFileHeaderC4()

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "C4 list and output folder buttons"

    ''' <summary>
    ''' The header is refreshed even when no rows were selected.
    ''' </summary>
    Private Sub RemoveC4Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4DeleteFileItem.Click

        If dgvC4Files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In dgvC4Files.SelectedRows
                dgvC4Files.Rows.Remove(row)
            Next
            If dgvC4Files.Rows.Count > 0 Then
                dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
        End If

        Call UpdateFileHeaderC4()

    End Sub

    ''' <summary>
    ''' For each selected folder, matching file paths are gathered in lowercase first and removed
    ''' afterwards, so the file grid is not changed while it is being scanned.
    ''' </summary>
    Private Sub RemoveC4Folders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4DeleteFolderItem.Click

        If dgvC4Folders.SelectedRows.Count > 0 Then

            ' This list is not cleared between selected folders, so each later folder also
            ' searches again for paths that have already been removed.
            Dim paths As New ArrayList

            For Each folderRow As DataGridViewRow In dgvC4Folders.SelectedRows

                Dim path As String
                Dim folder As String = folderRow.Cells(0).Value.ToString.ToLower
                Dim parent As String

                If chkC4SubFolders.Checked Then
                    For Each row As DataGridViewRow In dgvC4Files.Rows
                        path = row.Cells(0).Value.ToString.ToLower
                        parent = IO.Path.GetDirectoryName(path)
                        ' A separator is appended to both sides so that only whole folder names
                        ' match. For folder c:\data, the file c:\data\sub\a.x has parent
                        ' c:\data\sub\, which starts with c:\data\ and is removed. The parent of
                        ' c:\database\a.x is c:\database\, which does not match.
                        If (parent & IO.Path.DirectorySeparatorChar).StartsWith(folder.TrimEnd(IO.Path.DirectorySeparatorChar) & IO.Path.DirectorySeparatorChar) Then
                            paths.Add(path)
                        End If
                    Next
                Else
                    For Each row As DataGridViewRow In dgvC4Files.Rows
                        path = row.Cells(0).Value.ToString.ToLower
                        parent = IO.Path.GetDirectoryName(path)
                        ' Without subfolders, only files directly in the folder match.
                        ' GetDirectoryName returns no trailing separator, so a stored folder path
                        ' that ends in one matches nothing here.
                        If parent = folder Then
                            paths.Add(path)
                        End If
                    Next
                End If

                ' Auto-size is turned off during the removals and set again after the loop from
                ' the final row count.
                dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each path In paths
                    For Each row As DataGridViewRow In dgvC4Files.Rows
                        If row.Cells(0).Value.ToString.ToLower = path Then
                            dgvC4Files.Rows.Remove(row)
                            Exit For
                        End If
                    Next
                Next

                dgvC4Folders.Rows.Remove(folderRow)
            Next

            If dgvC4Files.Rows.Count > 0 Then
                dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If

            Call UpdateFileHeaderC4()

            If dgvC4Folders.Rows.Count > 0 Then
                dgvC4Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvC4Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            Call UpdateFolderHeaderC4()

        End If

    End Sub

    Private Sub ClearC4Lists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4ClearAll.Click

        dgvC4Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC4Files.Rows.Clear()

        dgvC4Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dgvC4Folders.Rows.Clear()

        Call UpdateFileHeaderC4()
        Call UpdateFolderHeaderC4()

    End Sub

    Private Sub BrowseC4OutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4OutputFolderPath.Click

        ' The dialog starts in the current output folder if it exists, otherwise in the last work
        ' folder, otherwise wherever it was left.
        If IO.Directory.Exists(txtC4OutputFolderPath.Text) Then
            fbdMain.SelectedPath = txtC4OutputFolderPath.Text
        ElseIf IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If

        fbdMain.ShowNewFolderButton = True

        If fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If fbdMain.SelectedPath <> String.Empty Then
                txtC4OutputFolderPath.Text = fbdMain.SelectedPath
            End If
        End If

    End Sub

    Private Sub OpenC4OutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4ViewOutputFolder.Click

        Try

            ' Text that is blank, or holds only spaces and line breaks, does nothing at all, not
            ' even the message.
            If txtC4OutputFolderPath.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf) = String.Empty Then
                Exit Sub
            End If

            ' The existence check and the opening both use the trimmed text.
            If IO.Directory.Exists(txtC4OutputFolderPath.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)) Then
                Dim startInfo As New ProcessStartInfo

                startInfo.FileName = txtC4OutputFolderPath.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                startInfo.WindowStyle = ProcessWindowStyle.Normal

                ' The folder path itself is given as the file name to start. Any failure to start
                ' is swallowed by the Catch.
                Process.Start(startInfo)

            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shared by the eight row-count boxes. A key is blocked when it is a symbol, punctuation,
    ''' whitespace, letter or digit and is not found in the lookup string. Control characters such
    ''' as Backspace fall outside all four tests, so they always pass.
    ''' </summary>
    Private Sub FilterKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtC4RemoveFirstXRows.KeyPress, _
        txtC4RemoveLastXRows.KeyPress, txtC4KeepFirstXRows.KeyPress, txtC4KeepLastXRows.KeyPress, txtC4RemoveMidXRowsFrom.KeyPress, _
        txtC4RemoveMidXRowsTo.KeyPress, txtC4KeepMidXRowsFrom.KeyPress, txtC4KeepMidXRowsto.KeyPress

        If (Char.IsSymbol(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Or Char.IsWhiteSpace(e.KeyChar) _
            Or Char.IsLetterOrDigit(e.KeyChar)) AndAlso StringLookup.GetString2(-871722064).IndexOf(e.KeyChar) < 0 _
            Then
            e.Handled = True
        End If

    End Sub

#End Region

End Class
