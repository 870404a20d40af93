' Handles the C5 analysis panel, the C4 delimiter box and the F1 file and folder lists of frmMain,
' where each grid keeps a path in its first cell. The C5 file type chosen in cboC5TargetFileType
' decides which extension is accepted when files are picked or the C5 lists are re-filtered. Add,
' remove and clear handlers mostly end by setting column 0's auto-size mode from the row count and
' refreshing a header. RunAnalysis copies the C5 controls into a new AnalysisJob and starts it,
' and ResetAnalysis returns those controls to their first entries. File and folder dialogs open in
' AppUtils._workFolder, which AddFiles and BrowseC5ReportFile update.
Imports System.IO

Partial Public Class frmMain
	Inherits Form

#Region "Main Form Controls"

#Region "C5 panel, C4 delimiter box and F1 lists"

	''' <summary>
	''' Switching the file type sets the category to a matching default and then re-filters both
	''' lists. dgvC5Files rows of the other type are dropped, and files from the dgvC5Folders folders
	''' are added again.
	''' </summary>
	Private Sub ApplyC5FileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC5TargetFileType.SelectedIndexChanged
		' Index 0 gets the comma delimiter and any other index gets tab. If this changes
		' cboC5DelimitChar's index, ToggleC5DelimiterBox also runs and hides the custom delimiter
		' box.
		If cboC5TargetFileType.SelectedIndex = 0 Then
			cboC5DelimitChar.SelectedIndex = AppUtils.FilterKind2.Comma
			gpC5CsvFileFormat.Text = StringLookup.GetString2(-871710125)
		Else
			cboC5DelimitChar.SelectedIndex = AppUtils.FilterKind2.Tab
			gpC5CsvFileFormat.Text = StringLookup.GetString2(-871723582)
		End If
		Dim removedPaths As ArrayList = New ArrayList
		Dim row As DataGridViewRow
		Dim filePath As String
		' Paths are only collected here and removed in a second pass, because removing rows while
		' For Each walks dgvC5Files.Rows would change the collection being enumerated.
		For Each row In dgvC5Files.Rows
			' Paths are lower-cased here and again in the second pass, so rows are matched without
			' regard to case. A row whose file no longer exists on disk is never queued, so it
			' stays in the list.
			filePath = row.Cells(0).Value.ToString.ToLower
			If File.Exists(filePath) Then
				' Index 0 keeps rows with the first extension string and index 1 keeps rows with
				' the second. Everything else is queued, so with index 1 a row that matches only
				' the index-0 extension is removed.
				Select Case cboC5TargetFileType.SelectedIndex
					Case 0
						If Path.GetExtension(filePath).ToLower = StringLookup.GetString2(-871726780) Then
						Else
							removedPaths.Add(filePath)
						End If
					Case 1
						If Path.GetExtension(filePath).ToLower = StringLookup.GetString2(-871726769) Then
						Else
							removedPaths.Add(filePath)
						End If
				End Select
			End If
		Next
		' Each queued path removes one matching row, and Exit For ends the inner walk right after
		' Remove. Two rows with the same lower-cased path were queued twice, so both are removed.
		For Each removedPath As String In removedPaths
			For Each row In dgvC5Files.Rows
				filePath = row.Cells(0).Value.ToString.ToLower
				If removedPath = filePath Then
					dgvC5Files.Rows.Remove(row)
					Exit For
				End If
			Next
		Next

		Dim folderFiles() As String
		' Directory.GetFiles with no search option reads only the folder's top-level files, not
		' its subfolders. Folders that no longer exist are skipped.
		For Each row In dgvC5Folders.Rows
			If Directory.Exists(row.Cells(0).Value.ToString) Then
				folderFiles = Directory.GetFiles(row.Cells(0).Value.ToString)
				For index As Integer = 0 To folderFiles.Length - 1
					Select Case cboC5TargetFileType.SelectedIndex
						Case 0
							If Path.GetExtension(folderFiles(index)).ToLower = StringLookup.GetString2(-871726780) Then
							Else
								' Non-matching entries are blanked rather than removed, so
								' AddC5FilePaths gets the full array with empty strings where files
								' were skipped.
								folderFiles(index) = String.Empty
							End If
						Case 1
							If Path.GetExtension(folderFiles(index)).ToLower = StringLookup.GetString2(-871726769) Then
							Else
								folderFiles(index) = String.Empty
							End If
					End Select
				Next
				Me.AddC5FilePaths(folderFiles)
			End If
		Next
		' The count is refreshed once, after both the removal pass and the re-adding pass.
		UpdateHeaderCount()
	End Sub

	Private Sub SelectC5Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5SelectFiles.Click
		' The filter and title follow the file type. An index other than 0 or 1 leaves whatever
		' the shared dialog held before.
		Select Case cboC5TargetFileType.SelectedIndex
			Case 0
				ofdMain.Filter = StringLookup.GetString2(-871726894)
				ofdMain.Title = StringLookup.GetString2(-871726864)
			Case 1
				ofdMain.Filter = StringLookup.GetString2(-871726961)
				ofdMain.Title = StringLookup.GetString2(-871726931)
		End Select
		' ofdMain is shared with SelectF1Files, so its name, folder and multiselect flag are set
		' again on every use.
		ofdMain.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			ofdMain.InitialDirectory = Application.StartupPath
		Else
			ofdMain.InitialDirectory = AppUtils._workFolder
		End If
		ofdMain.Multiselect = True
		ofdMain.ShowDialog()
		' A non-empty FileName means FileNames has at least one entry, which AddFiles needs for
		' paths(0).
		If Not ofdMain.FileName = String.Empty Then
			Me.AddFiles(ofdMain.FileNames)
		End If
	End Sub

	''' <summary>
	''' Adds only paths with the extension for the current mode, and skips paths already present in
	''' dgvC5Files. paths must hold at least one element, because paths(0) sets the work folder.
	''' </summary>
	Private Sub AddFiles(ByVal paths() As String)
		Dim found As Boolean = False
		' The extension is picked once before the loop. The initial value equals the index-0 case,
		' so only the Else branch changes it.
		Dim extension As String = StringLookup.GetString2(-871726780)
		If cboC5TargetFileType.SelectedIndex = 0 Then
			extension = StringLookup.GetString2(-871726780)
		Else
			extension = StringLookup.GetString2(-871726769)
		End If
		For Each filePath As String In paths
			' Only the path is lower-cased before EndsWith, not the extension string.
			If filePath.ToLower.EndsWith(extension) Then
				found = False
				Dim row As DataGridViewRow
				For Each row In dgvC5Files.Rows
					' The duplicate test is an exact, case-sensitive comparison with the cell
					' value, and it stops at the first match.
					If row.Cells(0).Value = filePath Then
						found = True
						Exit For
					End If
				Next
				If Not found Then
					dgvC5Files.Rows.Add(filePath)
				End If
			End If
		Next
		' The work folder becomes the folder of the first picked path, even when no path passed
		' the extension test.
		AppUtils._workFolder = Path.GetDirectoryName(paths(0))
		' Column 0 sizes to its cells only while rows exist. With no rows it goes back to None.
		If dgvC5Files.Rows.Count > 0 Then
			dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
		Else
			dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		End If
		UpdateHeaderCount()
	End Sub

	Private Sub RemoveC5Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5DeleteFileItem.Click
		If dgvC5Files.SelectedRows.Count > 0 Then
			Dim row As DataGridViewRow
			For Each row In dgvC5Files.SelectedRows
				dgvC5Files.Rows.Remove(row)
			Next
			If dgvC5Files.Rows.Count > 0 Then
				dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
		End If
		' The header is refreshed even when no row was selected.
		UpdateHeaderCount()
	End Sub

	Private Sub ClearC5Lists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5ClearAll.Click
		' Auto-size is set to None before each grid is cleared, which is the same state the other
		' handlers set for an empty list.
		dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		dgvC5Files.Rows.Clear()
		dgvC5Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		dgvC5Folders.Rows.Clear()
		UpdateHeaderCount()
		Me.UpdateFolderHeaderC5()
	End Sub

	Private Sub ToggleC5DelimiterBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC5DelimitChar.SelectedIndexChanged
		' Only the Custom entry shows the box. The box is cleared and focused each time Custom is
		' picked, so an earlier custom delimiter is not kept.
		If cboC5DelimitChar.SelectedIndex = AppUtils.FilterKind2.Custom Then
			txtC5CustomDelimitChar.Clear()
			txtC5CustomDelimitChar.Visible = True
			txtC5CustomDelimitChar.Focus()
		Else
			txtC5CustomDelimitChar.Visible = False
		End If
	End Sub

	Private Sub ToggleC5LinefeedBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC5Linefeed.SelectedIndexChanged
		' Same pattern as the delimiter box: choosing Custom clears, shows and focuses the custom
		' line-break box.
		If cboC5Linefeed.SelectedIndex = AppUtils.EditionKind.Custom Then
			txtC5CustomLinefeed.Clear()
			txtC5CustomLinefeed.Visible = True
			txtC5CustomLinefeed.Focus()
		Else
			txtC5CustomLinefeed.Visible = False
		End If
	End Sub

	Private Sub ToggleC5CommentBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC5CommentChars.SelectedIndexChanged
		' None and every other non-Custom entry both hide the box. Only Custom clears and shows
		' it.
		If cboC5CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
			txtC5CommentChars.Visible = False
		ElseIf cboC5CommentChars.SelectedIndex = AppUtils.FilterKind.Custom Then
			txtC5CommentChars.Clear()
			txtC5CommentChars.Visible = True
			txtC5CommentChars.Focus()
		Else
			txtC5CommentChars.Visible = False
		End If
	End Sub

	Private Sub ToggleC5ReportPath(ByVal sender As Object, ByVal e As EventArgs) Handles optC5ShowReportDirectly.CheckedChanged
		' In direct mode, every control for a separate report path is disabled, including the
		' show-report button.
		lblC5ReportFilePath.Enabled = Not optC5ShowReportDirectly.Checked
		txtC5ReportFilePath.Enabled = Not optC5ShowReportDirectly.Checked
		cmdC5ReportFilePath.Enabled = Not optC5ShowReportDirectly.Checked
		cmdC5BrowseReportFilePath.Enabled = Not optC5ShowReportDirectly.Checked
		cmdC5ShowAnalysisReport.Enabled = Not optC5ShowReportDirectly.Checked
	End Sub

	Private Sub BrowseC5ReportFile(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5ReportFilePath.Click
		sfdMain.Filter = StringLookup.GetString2(-871719879)
		sfdMain.Title = StringLookup.GetString2(-871719713)
		sfdMain.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			sfdMain.InitialDirectory = Application.StartupPath
		Else
			sfdMain.InitialDirectory = AppUtils._workFolder
		End If
		' The work folder and the path box change only on OK with a non-empty name, so a cancel
		' leaves both as they were.
		If sfdMain.ShowDialog = Windows.Forms.DialogResult.OK AndAlso sfdMain.FileName <> String.Empty Then
			AppUtils._workFolder = Path.GetDirectoryName(sfdMain.FileName)
			txtC5ReportFilePath.Text = sfdMain.FileName
		End If
	End Sub

	Private Sub OpenC5ReportFolder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5BrowseReportFilePath.Click
		Try
			' Text holding only spaces, CR or LF counts as empty, and the handler returns without
			' doing anything.
			If txtC5ReportFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}) = String.Empty Then
				Exit Sub
			End If
			' Starting a process with a folder path opens that folder through the shell. Any
			' exception, such as one from a malformed path, is caught and ignored.
			If Directory.Exists(Path.GetDirectoryName(txtC5ReportFilePath.Text)) Then
				Dim startInfo As New ProcessStartInfo
				startInfo.FileName = Path.GetDirectoryName(txtC5ReportFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}))
				startInfo.WindowStyle = ProcessWindowStyle.Normal
				Process.Start(startInfo)
			Else
				MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub ShowC5Report(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC5ShowAnalysisReport.Click
		' In direct mode nothing is shown while dgvC5Files is empty. The second argument is False
		' for the default path and True for the user's path.
		If optC5ShowReportDirectly.Checked Then
			If dgvC5Files.Rows.Count > 0 Then
				' This default report path must stay equal to the one RunAnalysis writes to when
				' optC5ShowReportDirectly is checked.
				DoShowAnalysisReport(Application.StartupPath & StringLookup.GetString2(-871699997), False)
			End If
		Else
			DoShowAnalysisReport(txtC5ReportFilePath.Text, True)
		End If
	End Sub


	Private Sub RunAnalysis()
		' An empty file list stops the run with a message that depends on the file type. Nothing
		' has been disabled yet, so the form stays usable.
		If dgvC5Files.Rows.Count > 0 Then
		Else
			If cboC5TargetFileType.SelectedIndex = 0 Then
				MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
			Else
				MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
			End If
			Exit Sub
		End If


		' A report path is required only when the report is not shown directly, and text that is
		' only whitespace counts as empty.
		If Not optC5ShowReportDirectly.Checked Then
			If txtC5ReportFilePath.Text.Trim = String.Empty Then
				MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
				Exit Sub
			End If
		End If

		' These controls are disabled before the job starts, and RunAnalysis itself never enables
		' them again.
		pnlC5CsvAnalysis.Enabled = False
		lbrMain.Enabled = False
		cmdConsoleRun.Enabled = False
		cmdConsoleResetAll.Enabled = False
		' Any earlier job is dropped and a new AnalysisJob is built, so its settings come from the
		' controls as they are now.
		If Not _analysis Is Nothing Then
			_analysis = Nothing
		End If
		_analysis = New AnalysisJob
		_analysis.FileList.Clear()
		' Paths are compared as exact strings, so each distinct path enters FileList once.
		For Each row As DataGridViewRow In dgvC5Files.Rows
			If Not _analysis.FileList.Contains(row.Cells(0).Value.ToString) Then
				_analysis.FileList.Add(row.Cells(0).Value.ToString)
			End If
		Next
		_analysis.OutputPath = txtC5ReportFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab})
		If chkC5Header.Checked Then
			_analysis.HeaderMode = AppUtils.DataSpec.Automatic
		Else
			_analysis.HeaderMode = AppUtils.DataSpec.Manual
		End If

		' CommentText is set only for choices other than None. With None, the new job keeps its
		' own starting value.
		If cboC5CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
			_analysis.CommentChoice = AppUtils.FilterKind.None
		Else
			_analysis.CommentChoice = CType(cboC5CommentChars.SelectedIndex, AppUtils.FilterKind)

			If _analysis.CommentChoice = AppUtils.FilterKind.Custom Then
				_analysis.CommentText = txtC5CommentChars.Text
			Else
				_analysis.CommentText = String.Empty
			End If
		End If

		' Combo indexes are cast straight to enum values, so the item order in each combo must
		' match its enum. DelimiterText and LineBreakText are set only for Custom.
		_analysis.DelimiterChoice = CType(cboC5DelimitChar.SelectedIndex, AppUtils.FilterKind2)
		If _analysis.DelimiterChoice = AppUtils.FilterKind2.Custom Then
			_analysis.DelimiterText = txtC5CustomDelimitChar.Text
		End If
		_analysis.QualifierChoice = CType(cboC5FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
		_analysis.EscapeChoice = CType(cboC5EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)

		_analysis.LineBreakChoice = CType(cboC5Linefeed.SelectedIndex, AppUtils.EditionKind)
		If _analysis.LineBreakChoice = AppUtils.EditionKind.Custom Then
			_analysis.LineBreakText = txtC5CustomLinefeed.Text
		End If


		' When optC5ShowReportDirectly is checked, the output path set above is replaced by the fixed report
		' path under the startup folder.
		If optC5ShowReportDirectly.Checked Then
			_analysis.Source = AnalysisJob.SourceKind.UseDefault
			_analysis.OutputPath = Application.StartupPath & StringLookup.GetString2(-871699997)
		Else
			_analysis.Source = AnalysisJob.SourceKind.UseSpecified
			_analysis.OutputPath = txtC5ReportFilePath.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab})
		End If

		' The output format is CSV for either file type.
		_analysis.Format = AppUtils.OutputFormat.CSV

		' OwnerForm gives the job a reference back to this form.
		_analysis.OwnerForm = Me

		If AppUtils._registrationSlotA.Edition = AppUtils.LicenseStatus.Unregistered Then
			AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotA.Edition
			AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotD.Edition
		End If
		If AppUtils._registrationSlotC.Edition = AppUtils._registrationSlotA.Edition Then
			AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
			AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotD.Edition
		End If
		' An unregistered edition only adds a trial message before the job starts; the run goes
		' ahead either way.
		If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered Then
			MsgBox(_analysis.GetTrialMessage(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
		End If

		_analysis.Start()
	End Sub

	Private Sub ResetAnalysis()
		' Nothing is reset unless the user answers Yes.
		If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
			' ClearC5Lists does not use its sender or event arguments, so Nothing is passed for
			' both.
			ClearC5Lists(Nothing, Nothing)
			chkC5SubFolders.Checked = False
			' The lists are already cleared, so if ApplyC5FileType runs here it has no rows to
			' drop and no folders to read. The delimiter index is then set to 0 explicitly.
			cboC5TargetFileType.SelectedIndex = 0
			chkC5Header.Checked = False
			cboC5Linefeed.SelectedIndex = 0
			cboC5DelimitChar.SelectedIndex = 0
			txtC5CustomDelimitChar.Clear()
			cboC5FieldEnclosureChar.SelectedIndex = 0
			cboC5EscapeEnclosureChar.SelectedIndex = 0
			cboC5CommentChars.SelectedIndex = 0
			txtC5CommentChars.Clear()
			txtC5ReportFilePath.Clear()
			txtConsoleDisplay.Clear()
			chkC5SubFolders.Checked = False
			' _analysis exists only after a run has started, so Reset is called only in that case.
			If Not _analysis Is Nothing Then
				_analysis.Reset()
			End If

			DoStatusText(StringLookup.GetString2(-871710913))
		End If
	End Sub

	Private Sub ToggleC4DelimiterBox(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4DelimitChar.SelectedIndexChanged
		' Same pattern as the C5 delimiter box: only the Custom entry shows, clears and focuses
		' txtC4CustomDelimitChar.
		If cboC4DelimitChar.SelectedIndex = AppUtils.FilterKind2.Custom Then
			txtC4CustomDelimitChar.Clear()
			txtC4CustomDelimitChar.Visible = True
			txtC4CustomDelimitChar.Focus()
		Else
			txtC4CustomDelimitChar.Visible = False
		End If
	End Sub

	Private Sub SelectF1Folder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdF1SelectFolder.Click
		' Directory.Exists is false for an empty or missing work folder, so the dialog then starts
		' in the startup folder.
		If System.IO.Directory.Exists(AppUtils._workFolder) Then
			fbdMain.SelectedPath = AppUtils._workFolder
		Else
			fbdMain.SelectedPath = Application.StartupPath
		End If
		fbdMain.Description = StringLookup.GetString2(-871720735)
		fbdMain.ShowNewFolderButton = False
		If fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Directory.Exists(fbdMain.SelectedPath) Then
			' The same chkF1Subfolders flag later decides whether removing a folder also removes
			' files from its subfolders.
			Me.AddFolderF1(fbdMain.SelectedPath, chkF1Subfolders.Checked)
		End If
	End Sub

	Private Sub RemoveF1Folders(ByVal sender As Object, ByVal e As EventArgs) Handles cmdF1DeleteFolderItem.Click
		If dgvF1Folders.SelectedRows.Count > 0 Then
			' removedFiles is shared by all selected folders and is never cleared. A later folder
			' repeats removals for earlier paths, which find no row and change nothing.
			Dim removedFiles As New ArrayList
			Dim row As DataGridViewRow
			For Each row In dgvF1Folders.SelectedRows
				Dim fileName As String
				Dim folderPath As String
				' Folder and file paths are both lower-cased, so the matching ignores case.
				folderPath = row.Cells(0).Value.ToString.ToLower
				If chkF1Subfolders.Checked Then
					For Each fileRow As DataGridViewRow In dgvF1Files.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						' Adding a separator to both sides keeps a folder from matching a sibling
						' that shares its prefix. For example, c:\a matches c:\a\b\f.txt but not
						' c:\ab\f.txt.
						If (Path.GetDirectoryName(fileName) & Path.DirectorySeparatorChar).StartsWith(folderPath.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar) Then
							removedFiles.Add(fileName)
						End If
					Next
				Else
					For Each fileRow As DataGridViewRow In dgvF1Files.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						' Only files directly in the folder match here. GetDirectoryName returns a
						' path with no trailing separator, so a folder cell ending in a separator
						' matches nothing.
						If Path.GetDirectoryName(fileName) = folderPath Then
							removedFiles.Add(fileName)
						End If
					Next
				End If
				' Auto-size is turned off while rows are removed and set again once, after all
				' folders are handled.
				dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
				For Each removedFile As String In removedFiles
					For Each fileRow As DataGridViewRow In dgvF1Files.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						If fileName = removedFile Then
							dgvF1Files.Rows.Remove(fileRow)
							Exit For
						End If
					Next
				Next
				dgvF1Folders.Rows.Remove(row)
			Next
			If dgvF1Files.Rows.Count > 0 Then
				dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
			UpdateFileHeaderF1()
			If dgvF1Folders.Rows.Count > 0 Then
				dgvF1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				dgvF1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
			UpdateFolderHeaderF1()
		End If
	End Sub

	Private Sub SelectF1Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdF1SelectFiles.Click

		Me.ofdMain.Filter = StringLookup.GetString2(-871720821)
		Me.ofdMain.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			Me.ofdMain.InitialDirectory = Application.StartupPath
		Else
			Me.ofdMain.InitialDirectory = AppUtils._workFolder
		End If
		Me.ofdMain.Title = StringLookup.GetString2(-871720787)
		Me.ofdMain.Multiselect = True

		Me.ofdMain.ShowDialog()
		' Both checks keep AddFilesAndRefresh from being called with an empty selection.
		If Not Me.ofdMain.FileName = String.Empty AndAlso Me.ofdMain.FileNames.Length > 0 Then
			Me.AddFilesAndRefresh(Me.ofdMain.FileNames)
		End If
	End Sub

	Private Sub RemoveF1Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdF1DeleteFileItem.Click
		If dgvF1Files.SelectedRows.Count > 0 Then
			Dim row As DataGridViewRow
			For Each row In dgvF1Files.SelectedRows
				dgvF1Files.Rows.Remove(row)
			Next
			If dgvF1Files.Rows.Count > 0 Then
				dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
		End If
		' The file header is refreshed even when no row was selected.
		UpdateFileHeaderF1()
	End Sub

	Private Sub ClearF1Lists(ByVal sender As Object, ByVal e As EventArgs) Handles cmdF1ClearAll.Click
		' Both F1 grids are emptied with auto-size off, and then both headers are refreshed.
		dgvF1Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		dgvF1Files.Rows.Clear()
		dgvF1Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		dgvF1Folders.Rows.Clear()
		UpdateFileHeaderF1()
		UpdateFolderHeaderF1()
	End Sub

#End Region

#End Region

End Class
