Partial Public Class frmMain

    Private Sub AddWorkbooksE3(ByVal files As String())
        AddWorkbooks(files, dgvE3Files, AddressOf UpdateFileHeaderE3, AddressOf LoadSheetsE3)
    End Sub

    ''' <summary>
    ''' Clears both grids, refreshes their headers and empties the sheet lists; ResetExport also
    ''' calls it with Nothing arguments.
    ''' </summary>
    Private Sub ClearListsE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3ClearAll.Click
        ClearGrids(dgvE3Files, dgvE3Folders)
        UpdateFileHeaderE3()
        UpdateFolderHeaderE3()
        ' Setting index 0 switches back to the preset that ignores the sheet lists; when the index
        ' actually changes, ToggleSheetListsE3 hides them.
        cboE3AnalyseSheets.SelectedIndex = 0
        lstE3AllSheets.Items.Clear()
        lstE3TargetCommonSheets.Items.Clear()
    End Sub

    Private Sub SelectFolderE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3SelectFolder.Click
        Dim folder As String = PickFolder(StringLookup.GetString2(-871723976))
        ' Nothing is added when PickFolder returns an empty string.
        If folder <> String.Empty Then AddFolderE3(folder, chkE3Subfolders.Checked)
    End Sub

    Private Sub SelectExcelFilesE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3SelectFiles.Click
        Dim files() As String = PickWorkbooks()
        If files.Length > 0 Then AddWorkbooksE3(files)
    End Sub

    ''' <summary>
    ''' Same steps as RemoveSelectedFilesE1, for dgvE3Files and LoadSheetsE3.
    ''' </summary>
    Private Sub RemoveSelectedFilesE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3DeleteFileItem.Click
        RemoveFileRows(dgvE3Files)
        UpdateFileHeaderE3()
        ' Sheets are reloaded from the remaining files; with none left, the label is reset and
        ' both sheet lists are emptied, because no sheet can still be chosen.
        If dgvE3Files.Rows.Count > 0 Then
            StartSheetLoader(dgvE3Files, AddressOf LoadSheetsE3)
        Else
            lblE3AllSheets.Text = StringLookup.GetString2(-871706103)
            lstE3AllSheets.Items.Clear()
            lstE3TargetCommonSheets.Items.Clear()
        End If
    End Sub

    Private Sub RemoveSelectedFoldersE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdE3DeleteFolderItem.Click
        ' Folder removal uses the same RemoveFolderRows helper as the E2 tab, here with
        ' chkE3Subfolders and the E3 header callbacks.
        RemoveFolderRows(dgvE3Folders, dgvE3Files, chkE3Subfolders.Checked, AddressOf UpdateFileHeaderE3, AddressOf UpdateFolderHeaderE3)
    End Sub

    ''' <summary>
    ''' The sheet lists matter only when the report covers the listed sheets (index 1).
    ''' </summary>
    Private Sub ToggleSheetListsE3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE3AnalyseSheets.SelectedIndexChanged
        ' Every index other than 0 shows the lists and their add and remove buttons.
        Dim bShow As Boolean = (cboE3AnalyseSheets.SelectedIndex <> 0)
        lblE3AllSheets.Visible = bShow
        lstE3AllSheets.Visible = bShow
        lblE3TargetCommonSheets.Visible = bShow
        lstE3TargetCommonSheets.Visible = bShow
        cmdE3AddCommonSheet.Visible = bShow
        cmdE3RemoveCommonSheet.Visible = bShow
    End Sub

End Class
