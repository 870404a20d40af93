Imports System.IO
Imports System.Threading
Imports vbAccelerator.Components.ListBarControl

Partial Public Class frmMain

#Region " Navigation bar "

    ''' <summary>
    ''' One group per panel container and one item per panel in it. Runs before InitializeLayout
    ''' moves the panels out of their containers. Each item's Tag holds its panel and its mode.
    ''' </summary>
    Private Sub InitializeListBar()
        AddListBarGroup("Excel tools", _
            New Object() {"Excel to CSV/TXT", pnlE1ExcelConvertToCsv, AppUtils.ModeFlag.Convert}, _
            New Object() {"Merge Excel to CSV/TXT", pnlE2ExcelMergeToCsv, AppUtils.ModeFlag.Extract}, _
            New Object() {"Excel analysis", pnlE3ExcelAnalysis, AppUtils.ModeFlag.Export})
        AddListBarGroup("CSV tools", _
            New Object() {"Merge CSV files", pnlC1CsvMergeToCsv, AppUtils.ModeFlag.Import}, _
            New Object() {"CSV to Excel", pnlC2CsvConvertToExcel, AppUtils.ModeFlag.Scan}, _
            New Object() {"Subtract CSV records", pnlC3CsvSubtractTocsv, AppUtils.ModeFlag.License}, _
            New Object() {"Remove rows/columns", pnlC4CsvRemoveRowsCols, AppUtils.ModeFlag.Archive}, _
            New Object() {"CSV analysis", pnlC5CsvAnalysis, AppUtils.ModeFlag.Analysis})
        AddListBarGroup("File tools", _
            New Object() {"File operations", pnlF1FileOperation, AppUtils.ModeFlag.FileOperation})
        AddListBarGroup("Administration", _
            New Object() {"Licence", pnlLicense, AppUtils.ModeFlag.KhongLuu}, _
            New Object() {"Settings", pnlSettings, AppUtils.ModeFlag.KhongLuu})
    End Sub

    Private Sub AddListBarGroup(ByVal caption As String, ByVal ParamArray items As Object()())
        Dim group As ListBarGroup = lbrMain.Groups.Add(caption)
        For Each entry As Object() In items
            group.Items.Add(CStr(entry(0))).Tag = New Object() {entry(1), entry(2)}
        Next
    End Sub

    ''' <summary>
    ''' Shows the clicked item's panel alone and sets the mode that Run and Reset dispatch on.
    ''' </summary>
    Private Sub lbrMain_ItemClicked(ByVal sender As Object, ByVal e As ItemClickedEventArgs) Handles lbrMain.ItemClicked
        Dim target As Panel = CType(CType(e.Item.Tag, Object())(0), Panel)
        For Each panel As Panel In TaskPanels().Concat(New Panel() {pnlLicense, pnlSettings})
            panel.Visible = panel Is target
        Next
        target.BringToFront()
        AppUtils._modeFlag = CType(CType(e.Item.Tag, Object())(1), AppUtils.ModeFlag)
        lblTopTitle.Text = e.Item.Caption
        Dim isTask As Boolean = Not (target Is pnlLicense OrElse target Is pnlSettings)
        pnlConsole.Visible = isTask
        cmdUsage.Visible = isTask
        If target Is pnlLicense Then
            RefreshLicenseView()
        ElseIf target Is pnlSettings Then
            RefreshSettingsView()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The nine task panels, each of which a run disables.
    ''' </summary>
    Private Function TaskPanels() As Panel()
        Return New Panel() {pnlE1ExcelConvertToCsv, pnlE2ExcelMergeToCsv, pnlE3ExcelAnalysis, _
            pnlC1CsvMergeToCsv, pnlC2CsvConvertToExcel, pnlC3CsvSubtractTocsv, pnlC4CsvRemoveRowsCols, _
            pnlC5CsvAnalysis, pnlF1FileOperation}
    End Function

    ''' <summary>
    ''' Enables again what a run disabled: the task panels, the navigation bar and the console buttons.
    ''' </summary>
    Private Sub SetControlsEnabled(ByVal bEnabled As Boolean)
        For Each panel As Panel In TaskPanels()
            panel.Enabled = bEnabled
        Next
        lbrMain.Enabled = bEnabled
        cmdConsoleRun.Enabled = bEnabled
        cmdConsoleResetAll.Enabled = bEnabled
    End Sub

#Region " Panel routines "

    ''' <summary>
    ''' Disables for a run the panel, the navigation bar and the console buttons; SetControlsEnabled
    ''' enables them again when the run has finished.
    ''' </summary>
    Private Sub DisableForRun(ByVal panel As Panel)
        panel.Enabled = False
        lbrMain.Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False
    End Sub

    ''' <summary>
    ''' The first checks of a CSV run: a file listed, and a text for the custom line break (index
    ''' 4), delimiter (index 5) and comment marker (index 4). False, after the message, when one
    ''' fails.
    ''' </summary>
    Private Function CsvOptionsGiven(ByVal files As DataGridView, ByVal fileType As ComboBox, ByVal linefeed As ComboBox, ByVal customLinefeed As TextBox, _
            ByVal delimiter As ComboBox, ByVal customDelimiter As TextBox, ByVal comment As ComboBox, ByVal customComment As TextBox) As Boolean
        Dim box As TextBox
        If files.Rows.Count <= 0 Then
            If fileType.SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            Return False
        ElseIf linefeed.SelectedIndex = 4 AndAlso customLinefeed.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871723032), MsgBoxStyle.Information, AppUtils._appTitle)
            box = customLinefeed
        ElseIf delimiter.SelectedIndex = 5 AndAlso customDelimiter.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
            box = customDelimiter
        ElseIf comment.SelectedIndex = 4 AndAlso customComment.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
            box = customComment
        Else
            Return True
        End If
        box.Focus()
        Return False
    End Function

    ''' <summary>
    ''' The checks of an Excel run: a file listed, a sheet chosen unless all sheets are taken (item
    ''' 0 of sheetChoice), a text for the custom delimiter (index 5) and an existing output folder.
    ''' Returns that folder, or Nothing after the message when a check fails.
    ''' </summary>
    Private Function CheckedExcelOutputFolder(ByVal files As DataGridView, ByVal sheetChoice As ComboBox, ByVal sheets As ListBox, ByVal delimiter As ComboBox, _
            ByVal customDelimiter As TextBox, ByVal folderBox As TextBox, ByVal action As String) As String
        If files.Rows.Count <= 0 Then
            MsgBox("No files are processing now.", MsgBoxStyle.Information, AppUtils._appTitle)
            Return Nothing
        ElseIf sheetChoice.SelectedIndex <> 0 AndAlso sheets.Items.Count <= 0 Then
            MsgBox("It is necessary to select at least one sheet to " & action & ".", MsgBoxStyle.Information, AppUtils._appTitle)
            Return Nothing
        ElseIf delimiter.SelectedIndex = 5 AndAlso customDelimiter.Text = String.Empty Then
            MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
            customDelimiter.Focus()
            Return Nothing
        End If

        ' One trailing backslash is dropped before the check, as the output folder is joined to
        ' the file name by the exporter.
        Dim folder As String = folderBox.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab)
        If folder.EndsWith("\") Then folder = folder.Substring(0, folder.Length - 1)
        If Not Directory.Exists(folder) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Return Nothing
        End If
        Return folder
    End Function

    ''' <summary>
    ''' Adds each path listed in grid to files, once.
    ''' </summary>
    Private Sub AddListedFiles(ByVal grid As DataGridView, ByVal files As ArrayList)
        For Each row As DataGridViewRow In grid.Rows
            If Not files.Contains(row.Cells(0).Value.ToString) Then files.Add(row.Cells(0).Value.ToString)
        Next
    End Sub

    ''' <summary>
    ''' No header line (None, Positional) when header is unchecked, else Primary (WithHeader) for
    ''' item 0 of kind and Secondary (NamedColumns) for the other.
    ''' </summary>
    Private Function HeaderModeOf(ByVal header As CheckBox, ByVal kind As ComboBox) As AppUtils.DataSpec
        If Not header.Checked Then Return AppUtils.DataSpec.None
        Return If(kind.SelectedIndex = 0, AppUtils.DataSpec.Primary, AppUtils.DataSpec.Secondary)
    End Function

    ''' <summary>
    ''' Adds each non-empty path that grid does not already hold exactly, takes the work folder from
    ''' the first path, sizes the column and runs refresh. An empty array makes that index throw,
    ''' and the catch ends the call without changing the folder or running refresh.
    ''' </summary>
    Private Sub AddFilesToGrid(ByVal files As String(), ByVal grid As DataGridView, ByVal refresh As Action)
        Dim found As Boolean
        Try
            For Each filePath As String In files
                If filePath <> String.Empty Then
                    found = False
                    For Each row As DataGridViewRow In grid.Rows
                        If row.Cells(0).Value = filePath Then
                            found = True
                            Exit For
                        End If
                    Next
                    If Not found Then grid.Rows.Add(filePath)
                End If
            Next
            AppUtils._workFolder = Path.GetDirectoryName(files(0))
            grid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' AddFilesToGrid for an Excel panel: then updateHeader, and loadSheets reads the sheets of the
    ''' first listed workbook.
    ''' </summary>
    Private Sub AddWorkbooks(ByVal files As String(), ByVal grid As DataGridView, ByVal updateHeader As Action, ByVal loadSheets As ParameterizedThreadStart)
        AddFilesToGrid(files, grid, Sub()
                                        updateHeader()
                                        StartSheetLoader(grid, loadSheets)
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Reads the sheets of the first file of grid with loadSheets on a background thread.
    ''' </summary>
    Private Sub StartSheetLoader(ByVal grid As DataGridView, ByVal loadSheets As ParameterizedThreadStart)
        Dim loader As New Thread(loadSheets)
        loader.IsBackground = True
        loader.Start(grid.Rows(0).Cells(0).Value)
    End Sub

    ''' <summary>
    ''' Column 0 of grid auto-sizes only while it has rows.
    ''' </summary>
    Private Sub SizeFirstColumn(ByVal grid As DataGridView)
        If grid.Rows.Count > 0 Then
            grid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            grid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If
    End Sub

    Private Sub RemoveFileRows(ByVal files As DataGridView)
        If files.SelectedRows.Count > 0 Then
            For Each row As DataGridViewRow In files.SelectedRows
                files.Rows.Remove(row)
            Next
            SizeFirstColumn(files)
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected rows of folders and the rows of files that came from them, compared in
    ''' lower case: the whole tree when includeSubFolders, else the folder itself. updateFileHeader
    ''' and updateFolderHeader follow.
    ''' </summary>
    Private Sub RemoveFolderRows(ByVal folders As DataGridView, ByVal files As DataGridView, ByVal includeSubFolders As Boolean, ByVal updateFileHeader As Action, ByVal updateFolderHeader As Action)
        If folders.SelectedRows.Count > 0 Then
            Dim paths As New ArrayList
            For Each folderRow As DataGridViewRow In folders.SelectedRows
                Dim folder As String = folderRow.Cells(0).Value.ToString.ToLower
                For Each row As DataGridViewRow In files.Rows
                    Dim parent As String = Path.GetDirectoryName(row.Cells(0).Value.ToString.ToLower)
                    If parent = folder OrElse (includeSubFolders AndAlso parent.StartsWith(folder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar)) Then
                        paths.Add(row.Cells(0).Value.ToString.ToLower)
                    End If
                Next
                files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                For Each filePath As String In paths
                    For Each row As DataGridViewRow In files.Rows
                        If row.Cells(0).Value.ToString.ToLower = filePath Then
                            files.Rows.Remove(row)
                            Exit For
                        End If
                    Next
                Next
                folders.Rows.Remove(folderRow)
            Next
            SizeFirstColumn(files)
            updateFileHeader()
            SizeFirstColumn(folders)
            updateFolderHeader()
        End If
    End Sub

    Private Sub ClearGrids(ByVal files As DataGridView, ByVal folders As DataGridView)
        files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        files.Rows.Clear()
        folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        folders.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Shows box, emptied and focused, while combo stands at customIndex, and hides it otherwise.
    ''' </summary>
    Private Sub ShowCustomBox(ByVal combo As ComboBox, ByVal customIndex As Integer, ByVal box As TextBox)
        box.Visible = combo.SelectedIndex = customIndex
        If combo.SelectedIndex = customIndex Then
            box.Clear()
            box.Focus()
        End If
    End Sub

    ''' <summary>
    ''' As RebuildE1EscapeItems does for E1: item 0 of escape names the enclosure chosen in enclosure,
    ''' and the selection is kept.
    ''' </summary>
    Private Sub FillEscapeItems(ByVal enclosure As ComboBox, ByVal escape As ComboBox)
        Dim selected As Integer = escape.SelectedIndex
        escape.Items.Clear()
        If enclosure.SelectedIndex = 0 Then
            escape.Items.Add(StringLookup.GetString2(-871712477))
        Else
            escape.Items.Add(StringLookup.GetString2(-871712454))
        End If
        escape.Items.Add(StringLookup.GetString2(-871712303))
        escape.SelectedIndex = selected
    End Sub

    ''' <summary>
    ''' As BrowseC4OutputFolder does for C4: the folder dialog starts at the folder typed in box, else at
    ''' the work folder, and the folder picked goes to box.
    ''' </summary>
    Private Sub PickOutputFolder(ByVal box As TextBox)
        If Directory.Exists(box.Text) Then
            fbdMain.SelectedPath = box.Text
        ElseIf Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If
        fbdMain.ShowNewFolderButton = True
        If fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso fbdMain.SelectedPath <> String.Empty Then
            box.Text = fbdMain.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' As BrowseC5ReportFile does for C5: the save dialog with filter and title, starting at the work
    ''' folder; the file picked goes to box and its folder becomes the work folder.
    ''' </summary>
    Private Sub PickOutputFile(ByVal filter As String, ByVal title As String, ByVal box As TextBox)
        sfdMain.Filter = filter
        sfdMain.Title = title
        sfdMain.FileName = String.Empty
        If AppUtils._workFolder = String.Empty Then
            sfdMain.InitialDirectory = Application.StartupPath
        Else
            sfdMain.InitialDirectory = AppUtils._workFolder
        End If
        If sfdMain.ShowDialog = Windows.Forms.DialogResult.OK AndAlso sfdMain.FileName <> String.Empty Then
            AppUtils._workFolder = Path.GetDirectoryName(sfdMain.FileName)
            box.Text = sfdMain.FileName
        End If
    End Sub

    ''' <summary>
    ''' As OpenC4OutputFolder does for C4 (with ofFile, as OpenC5ReportFolder does for C5's report file):
    ''' opens the folder typed, or the folder of the file typed, in the shell's folder window. A
    ''' text of spaces and line breaks alone does nothing; a folder that does not exist gives a
    ''' message; a failure is ignored.
    ''' </summary>
    Private Sub OpenTypedFolder(ByVal typedPath As String, ByVal ofFile As Boolean)
        Try
            If typedPath.Trim(" "c, ControlChars.Cr, ControlChars.Lf) = String.Empty Then Exit Sub
            Dim folder As String = If(ofFile, Path.GetDirectoryName(typedPath), typedPath)
            If Directory.Exists(folder.Trim(" "c, ControlChars.Cr, ControlChars.Lf)) Then
                Dim startInfo As New ProcessStartInfo
                startInfo.FileName = folder.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                startInfo.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(startInfo)
            Else
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Settings "

    ''' <summary>
    ''' The encoding radios in the order of AppUtils.EncodingChoice.
    ''' </summary>
    Private Function EncodingRadios() As RadioButton()
        Return New RadioButton() {optSEncodeAscii, optSEncodeUtf8, optSEncodeUtf16LE, optSEncodeUtf16BE, _
            optSEncodeUtf32LE, optSEncodeUtf32BE, optSEncodeAnsi, optSEncodeOther}
    End Function

    ''' <summary>
    ''' Shows the saved output encoding on the settings panel, locked until Edit, and in the
    ''' status bar. Unsaved edits are dropped.
    ''' </summary>
    Private Sub RefreshSettingsView()
        Dim choice As Integer = AppUtils._encodingChoice
        If choice < 0 OrElse choice > 7 Then choice = AppUtils.EncodingChoice.Utf8
        EncodingRadios()(choice).Checked = True
        ' The list's item i was built from GetEncodings()(i).
        cboSEncodingOther.SelectedIndex = Array.FindIndex(System.Text.Encoding.GetEncodings(), _
            Function(info) info.Name = AppUtils._encodingName)
        cboSEncodingOther.Enabled = optSEncodeOther.Checked
        chkSAddUtf8Bom.Checked = AppUtils._useByteOrderMark
        tabSettings.Enabled = False
        cmdSEdit.Enabled = True
        cmdSSave.Enabled = False
        cmdSCancel.Enabled = False
        DoStatusEncodingText(AppUtils.GetTextEncoding().WebName)
    End Sub

    Private Sub cmdSEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSEdit.Click
        tabSettings.Enabled = True
        cmdSEdit.Enabled = False
        cmdSSave.Enabled = True
        cmdSCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the chosen encoding in AppUtils and in the settings file, then locks the panel again.
    ''' </summary>
    Private Sub cmdSSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSSave.Click
        AppUtils._encodingChoice = Array.FindIndex(EncodingRadios(), Function(radio) radio.Checked)
        If optSEncodeOther.Checked AndAlso cboSEncodingOther.SelectedIndex >= 0 Then
            AppUtils._encodingName = System.Text.Encoding.GetEncodings()(cboSEncodingOther.SelectedIndex).Name
        End If
        AppUtils._useByteOrderMark = chkSAddUtf8Bom.Checked
        ' As in LoadConfig: Custom with no encoding name falls back to Utf8.
        If AppUtils._encodingChoice = AppUtils.EncodingChoice.Custom And AppUtils._encodingName.Trim() = String.Empty Then AppUtils._encodingChoice = AppUtils.EncodingChoice.Utf8
        AppUtils.SaveConfig()
        RefreshSettingsView()
    End Sub

    Private Sub cmdSCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSCancel.Click
        RefreshSettingsView()
    End Sub

    Private Sub optSEncodeOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSEncodeOther.CheckedChanged
        cboSEncodingOther.Enabled = optSEncodeOther.Checked
    End Sub

#End Region

    ''' <summary>
    ''' Opens the usage window for the chosen task; one window, reused.
    ''' </summary>
    Private Sub cmdUsage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUsage.Click
        If _usageForm Is Nothing OrElse _usageForm.IsDisposed Then _usageForm = New frmUsage
        _usageForm.Text = lblTopTitle.Text
        _usageForm.Show()
        _usageForm.Activate()
    End Sub

End Class
