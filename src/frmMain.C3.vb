Imports System.IO

Partial Public Class frmMain

    ''' <summary>
    ''' Empties both C3 grids and both field lists and sets matching back to all fields, as
    ''' ClearListsE1 does for E1.
    ''' </summary>
    Private Sub ClearC3Lists(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdC3ClearAll.Click
        ClearGrids(dgvC3Files, dgvC3Folders)
        UpdateFileHeaderC3()
        UpdateFolderHeaderC3()
        cboC3RemoveRecords.SelectedIndex = 0
        lstC3AllFields.Items.Clear()
        lstC3SelectedFields.Items.Clear()
    End Sub

    ''' <summary>
    ''' Fills lstC3AllFields with the field names of the first listed file, read with the panel's
    ''' options as the run reads them, and empties lstC3SelectedFields.
    ''' </summary>
    Private Sub LoadC3Fields(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim names As ArrayList = Nothing
        If dgvC3Files.Rows.Count > 0 Then
            Dim filePath As String = dgvC3Files.Rows(0).Cells(0).Value.ToString
            Dim qualifier As String = CsvSubtractor.QualifierOf(CType(cboC3FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind))
            ' The escape as RunSubtract hands it to the run.
            Dim escape As String = StringLookup.GetString2(-871701495)
            Dim marker As String = String.Empty
            Dim header As String = String.Empty
            If cboC3EscapeEnclosureChar.SelectedIndex = 0 Then
                escape = If(cboC3FieldEnclosureChar.SelectedIndex = 0, StringLookup.GetString2(-871701432), StringLookup.GetString2(-871701416))
            End If
            If cboC3RemoveCommentLines.SelectedIndex > 0 Then
                marker = CsvSubtractor.MarkerOf(CType(cboC3CommentChars.SelectedIndex, AppUtils.FilterKind), txtC3CommentChars.Text)
            End If
            names = CsvSubtractor.OpenFile(filePath, CsvSubtractor.DelimiterOf(CType(cboC3DelimitChar.SelectedIndex, AppUtils.FilterKind2), txtC3CustomDelimitChar.Text), _
                qualifier, escape, _
                CsvSubtractor.LineBreakOf(CType(cboC3Linefeed.SelectedIndex, AppUtils.EditionKind), txtC3CustomLinefeed.Text, filePath), _
                marker, chkC3Header.Checked, StringLookup.GetString2(-871721395), header)
            AppUtils.ExportWriter.CloseFile()
        End If
        FillFieldList(names, lstC3AllFields, lstC3SelectedFields)
    End Sub

    Private Sub FillFieldList(ByVal names As ArrayList, ByVal allFields As ListBox, ByVal selectedFields As ListBox)
        allFields.Items.Clear()
        selectedFields.Items.Clear()
        If names Is Nothing Then Exit Sub
        For Each name As String In names
            ' A name that stands twice in the header line is listed once.
            If Not allFields.Items.Contains(name) Then
                allFields.Items.Add(name)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows ofdMain for the file type at typeIndex, as SelectC5Files does, and returns the files
    ''' picked: none when the dialog was cancelled.
    ''' </summary>
    Private Function PickFiles(ByVal typeIndex As Integer, ByVal multiselect As Boolean) As String()
        If typeIndex = 0 Then
            Return PickFiles(StringLookup.GetString2(-871726894), StringLookup.GetString2(-871726864), multiselect)
        End If
        Return PickFiles(StringLookup.GetString2(-871726961), StringLookup.GetString2(-871726931), multiselect)
    End Function

    Private Function PickFiles(ByVal filter As String, ByVal title As String, ByVal multiselect As Boolean) As String()
        ofdMain.Filter = filter
        ofdMain.Title = title
        ofdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            ofdMain.InitialDirectory = Application.StartupPath
        Else
            ofdMain.InitialDirectory = AppUtils._workFolder
        End If
        ofdMain.Multiselect = multiselect
        ofdMain.ShowDialog()
        If ofdMain.FileName = String.Empty Then Return New String() {}
        Return ofdMain.FileNames
    End Function

    ''' <summary>
    ''' The Excel workbooks picked for E1, E2 or E3, as PickFiles returns them.
    ''' </summary>
    Private Function PickWorkbooks() As String()
        Return PickFiles("Excel workbooks (*.xls;*.xlsx)|*.xls;*.xlsx", "Select Excel files", True)
    End Function

    ''' <summary>
    ''' Shows fbdMain for a folder of files of the type at typeIndex, as SelectC5Folder does, and
    ''' returns the folder picked: empty when the dialog was cancelled.
    ''' </summary>
    Private Function PickFolder(ByVal typeIndex As Integer) As String
        Return PickFolder(If(typeIndex = 0, StringLookup.GetString2(-871723800), StringLookup.GetString2(-871723874)))
    End Function

    Private Function PickFolder(ByVal description As String) As String
        If Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        Else
            fbdMain.SelectedPath = Application.StartupPath
        End If
        fbdMain.Description = description
        fbdMain.ShowNewFolderButton = False
        If fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Directory.Exists(fbdMain.SelectedPath) Then
            Return fbdMain.SelectedPath
        End If
        Return String.Empty
    End Function

    Private Sub SelectC3Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3SelectFiles.Click
        Dim files() As String = PickFiles(cboC3TargetFileType.SelectedIndex, True)
        If files.Length > 0 Then
            AddFilesC3(files)
            LoadC3Fields(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Lists the folder once and adds its files of the chosen type, those of its sub-folders too
    ''' when chkC3SubFolders is checked, as AddFolder does for C4.
    ''' </summary>
    Private Sub SelectC3Folder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3SelectFolder.Click
        Dim folder As String = PickFolder(cboC3TargetFileType.SelectedIndex)
        If folder = String.Empty Then Exit Sub

        If Not dgvC3Folders.Rows.Cast(Of DataGridViewRow)().Any(Function(row) row.Cells(0).Value.ToString.ToLower() = folder.ToLower()) Then
            dgvC3Folders.Rows.Add(folder)
        End If
        dgvC3Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        Dim extension As String = StringLookup.GetString2(-871726780)
        If cboC3TargetFileType.SelectedIndex <> 0 Then extension = StringLookup.GetString2(-871726769)
        Dim files() As String = Directory.GetFiles(folder, "*", If(chkC3SubFolders.Checked, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)) _
            .Where(Function(filePath) Path.GetExtension(filePath).ToLower() = extension).ToArray()
        If files.Length > 0 Then AddFilesC3(files)

        UpdateFolderHeaderC3()
        AppUtils._workFolder = folder
        LoadC3Fields(sender, e)
    End Sub

    Private Sub RemoveC3Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3DeleteFileItem.Click
        RemoveFileRows(dgvC3Files)
        UpdateFileHeaderC3()
        LoadC3Fields(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected folders and their listed files, those of their sub-folders too when
    ''' chkC3SubFolders is checked, as RemoveC4Folders does for C4.
    ''' </summary>
    Private Sub RemoveC3Folders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3DeleteFolderItem.Click
        For Each folderRow As DataGridViewRow In dgvC3Folders.SelectedRows
            Dim folder As String = folderRow.Cells(0).Value.ToString.ToLower() & Path.DirectorySeparatorChar
            For Each row As DataGridViewRow In dgvC3Files.Rows.Cast(Of DataGridViewRow)().ToList()
                Dim parent As String = Path.GetDirectoryName(row.Cells(0).Value.ToString.ToLower()) & Path.DirectorySeparatorChar
                If parent = folder OrElse (chkC3SubFolders.Checked AndAlso parent.StartsWith(folder)) Then
                    dgvC3Files.Rows.Remove(row)
                End If
            Next
            dgvC3Folders.Rows.Remove(folderRow)
        Next
        UpdateFileHeaderC3()
        UpdateFolderHeaderC3()
        LoadC3Fields(sender, e)
    End Sub

    Private Sub BrowseSubtractFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3SubtractCsvFilePath.Click
        Dim files() As String = PickFiles(cboC3TargetFileType.SelectedIndex, False)
        If files.Length > 0 Then
            txtC3SubtractCsvFilePath.Text = files(0)
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
        End If
    End Sub

    Private Sub BrowseC3OutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3OutputFolder.Click
        PickOutputFolder(txtC3OutputFolder)
    End Sub

    Private Sub OpenC3OutputFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3ViewOutputFolder.Click
        OpenTypedFolder(txtC3OutputFolder.Text, False)
    End Sub

    ''' <summary>
    ''' Adds the highlighted field of the C3 or C4 list to the panel's selected fields, once.
    ''' </summary>
    Private Sub AddField(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3AddField.Click, cmdC4AddField.Click
        Dim allFields As ListBox = If(sender Is cmdC3AddField, lstC3AllFields, lstC4AllFields)
        Dim selectedFields As ListBox = If(sender Is cmdC3AddField, lstC3SelectedFields, lstC4SelectedFields)
        If allFields.SelectedIndex >= 0 AndAlso Not selectedFields.Items.Contains(allFields.SelectedItem) Then
            selectedFields.Items.Add(allFields.SelectedItem)
        End If
    End Sub

    Private Sub RemoveField(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC3RemoveField.Click, cmdC4RemoveField.Click
        Dim selectedFields As ListBox = If(sender Is cmdC3RemoveField, lstC3SelectedFields, lstC4SelectedFields)
        If selectedFields.SelectedIndex >= 0 Then
            selectedFields.Items.RemoveAt(selectedFields.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' The header kind applies only with a header line, whose names the field list then shows.
    ''' </summary>
    Private Sub ToggleC3Header(ByVal sender As Object, ByVal e As EventArgs) Handles chkC3Header.CheckedChanged
        cboC3Header.Enabled = chkC3Header.Checked
        lblC3Header.Enabled = chkC3Header.Checked
        LoadC3Fields(sender, e)
    End Sub

    ''' <summary>
    ''' As ToggleC1CommentOptions does for C1: index 0 turns comment handling off, index 4 asks for
    ''' the custom marker.
    ''' </summary>
    Private Sub ToggleC3CommentOptions(ByVal sender As Object, ByVal e As EventArgs) Handles cboC3CommentChars.SelectedIndexChanged
        cboC3RemoveCommentLines.Enabled = cboC3CommentChars.SelectedIndex <> AppUtils.FilterKind.None
        lblC3RemoveCommentLines.Enabled = cboC3CommentChars.SelectedIndex <> AppUtils.FilterKind.None
        ShowCustomBox(cboC3CommentChars, AppUtils.FilterKind.Custom, txtC3CommentChars)
    End Sub

End Class
