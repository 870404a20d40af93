Imports System.IO

Partial Public Class frmMain
	Inherits Form

#Region "Main Form Controls"

#Region "Code Parse Tab Controls"

	''' <summary>
	''' Switching the file type sets the category to a matching default and then re-filters both
	''' lists. HistoryGrid rows of the other type are dropped, and files from the ItemsGrid folders
	''' are added again.
	''' </summary>
	Private Sub ApplyModeFilter(ByVal sender As Object, ByVal e As EventArgs)
		If SortComboBox2.SelectedIndex = 0 Then
			CategoryComboBox.SelectedIndex = 0
			GetAdvancedGroup.Text = StringLookup.GetString2(-871710125)
		Else
			CategoryComboBox.SelectedIndex = 2
			GetAdvancedGroup.Text = StringLookup.GetString2(-871723582)
		End If
		Dim removedPaths As ArrayList = New ArrayList
		Dim row As DataGridViewRow
		Dim filePath As String
		' Paths are only collected here and removed in a second pass, because removing rows while
		' For Each walks HistoryGrid.Rows would change the collection being enumerated.
		For Each row In HistoryGrid.Rows
			filePath = row.Cells(0).Value.ToString.ToLower
			' Rows whose file no longer exists on disk are skipped by this check, so they stay in
			' the list.
			If File.Exists(filePath) Then
				Select Case SortComboBox2.SelectedIndex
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
		For Each removedPath As String In removedPaths
			For Each row In HistoryGrid.Rows
				filePath = row.Cells(0).Value.ToString.ToLower
				If removedPath = filePath Then
					HistoryGrid.Rows.Remove(row)
					Exit For
				End If
			Next
		Next

		Dim folderFiles() As String
		For Each row In ItemsGrid.Rows
			If Directory.Exists(row.Cells(0).Value.ToString) Then
				' GetFiles without a search option lists only the top level, so files in
				' subfolders are not re-added.
				folderFiles = Directory.GetFiles(row.Cells(0).Value.ToString)
				For index As Integer = 0 To folderFiles.Length - 1
					Select Case SortComboBox2.SelectedIndex
						Case 0
							If Path.GetExtension(folderFiles(index)).ToLower = StringLookup.GetString2(-871726780) Then
							Else
								' Non-matching entries are blanked rather than removed, so
								' AddFilePaths2 gets the full array with empty strings where files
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
				Me.AddFilePaths2(folderFiles)
			End If
		Next
		UpdateHeaderCount()
	End Sub

	Private Sub BrowseFiles(ByVal sender As Object, ByVal e As EventArgs)
		Select Case SortComboBox2.SelectedIndex
			Case 0
				OpenDialog.Filter = StringLookup.GetString2(-871726894)
				OpenDialog.Title = StringLookup.GetString2(-871726864)
			Case 1
				OpenDialog.Filter = StringLookup.GetString2(-871726961)
				OpenDialog.Title = StringLookup.GetString2(-871726931)
		End Select
		' FileName is cleared first so that an empty FileName after ShowDialog means nothing was
		' picked. The dialog result itself is not checked.
		OpenDialog.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			OpenDialog.InitialDirectory = Application.StartupPath
		Else
			OpenDialog.InitialDirectory = AppUtils._workFolder
		End If
		OpenDialog.Multiselect = True
		OpenDialog.ShowDialog()
		If Not OpenDialog.FileName = String.Empty Then
			Me.AddFiles(OpenDialog.FileNames)
		End If
	End Sub

	''' <summary>
	''' Adds only paths with the extension for the current mode, and skips paths already present in
	''' HistoryGrid. paths must hold at least one element, because paths(0) sets the work folder.
	''' </summary>
	Private Sub AddFiles(ByVal paths() As String)
		Dim found As Boolean = False
		Dim extension As String = StringLookup.GetString2(-871726780)
		If SortComboBox2.SelectedIndex = 0 Then
			extension = StringLookup.GetString2(-871726780)
		Else
			extension = StringLookup.GetString2(-871726769)
		End If
		For Each filePath As String In paths
			If filePath.ToLower.EndsWith(extension) Then
				found = False
				Dim row As DataGridViewRow
				For Each row In HistoryGrid.Rows
					If row.Cells(0).Value = filePath Then
						found = True
						Exit For
					End If
				Next
				If Not found Then
					HistoryGrid.Rows.Add(filePath)
				End If
			End If
		Next
		' The work folder is taken from the first selected path, even when that file was rejected
		' by the extension test.
		AppUtils._workFolder = Path.GetDirectoryName(paths(0))
		If HistoryGrid.Rows.Count > 0 Then
			HistoryGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
		Else
			HistoryGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		End If
		UpdateHeaderCount()
	End Sub

	Private Sub RemoveSelectedRows4(ByVal sender As Object, ByVal e As EventArgs)
		If HistoryGrid.SelectedRows.Count > 0 Then
			Dim row As DataGridViewRow
			For Each row In HistoryGrid.SelectedRows
				HistoryGrid.Rows.Remove(row)
			Next
			If HistoryGrid.SelectedRows.Count > 0 Then
				HistoryGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				HistoryGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
		End If
		UpdateHeaderCount()
	End Sub

	Private Sub ClearAllRows(ByVal sender As Object, ByVal e As EventArgs)
		HistoryGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		HistoryGrid.Rows.Clear()
		ItemsGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		ItemsGrid.Rows.Clear()
		UpdateHeaderCount()
		Me.UpdateNinthGridHeader()
	End Sub

	Private Sub UpdateExtraBoxVisibility(ByVal sender As Object, ByVal e As EventArgs)
		If CategoryComboBox.SelectedIndex = 5 Then
			NoteTextBox.Clear()
			NoteTextBox.Visible = True
			NoteTextBox.Focus()
		Else
			NoteTextBox.Visible = False
		End If
	End Sub

	Private Sub UpdateSecondExtraBox(ByVal sender As Object, ByVal e As EventArgs)
		If PageSizeComboBox.SelectedIndex = 4 Then
			SearchBox.Clear()
			SearchBox.Visible = True
			SearchBox.Focus()
		Else
			SearchBox.Visible = False
		End If
	End Sub

	Private Sub UpdateThirdExtraBox(ByVal sender As Object, ByVal e As EventArgs)
		If GetFormatComboBox.SelectedIndex = 0 Then
			SearchTextBox.Visible = False
		ElseIf GetFormatComboBox.SelectedIndex = 4 Then
			SearchTextBox.Clear()
			SearchTextBox.Visible = True
			SearchTextBox.Focus()
		Else
			SearchTextBox.Visible = False
		End If
	End Sub

	Private Sub UpdateEnabledStates(ByVal sender As Object, ByVal e As EventArgs)
		DetailLabel.Enabled = Not SecondRadio.Checked
		DetailTextBox.Enabled = Not SecondRadio.Checked
		OutputBrowseButton.Enabled = Not SecondRadio.Checked
		OutputOpenButton.Enabled = Not SecondRadio.Checked
		ClearButton2.Enabled = Not SecondRadio.Checked
	End Sub

	Private Sub BrowseOutputFile(ByVal sender As Object, ByVal e As EventArgs)
		SaveDialog.Filter = StringLookup.GetString2(-871719879)
		SaveDialog.Title = StringLookup.GetString2(-871719713)
		SaveDialog.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			SaveDialog.InitialDirectory = Application.StartupPath
		Else
			SaveDialog.InitialDirectory = AppUtils._workFolder
		End If
		If SaveDialog.ShowDialog = Windows.Forms.DialogResult.OK AndAlso SaveDialog.FileName <> String.Empty Then
			AppUtils._workFolder = Path.GetDirectoryName(SaveDialog.FileName)
			DetailTextBox.Text = SaveDialog.FileName
		End If
	End Sub

	Private Sub OpenOutputFolder2(ByVal sender As Object, ByVal e As EventArgs)
		Try
			' A blank or whitespace-only path returns without a message. Any exception from path
			' handling or Process.Start is caught here, so the button then does nothing.
			If DetailTextBox.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}) = String.Empty Then
				Exit Sub
			End If
			If Directory.Exists(Path.GetDirectoryName(DetailTextBox.Text)) Then
				Dim startInfo As New ProcessStartInfo
				' Starting a process on a folder path opens that folder in the Windows shell.
				startInfo.FileName = Path.GetDirectoryName(DetailTextBox.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf}))
				startInfo.WindowStyle = ProcessWindowStyle.Normal
				Process.Start(startInfo)
			Else
				MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub ShowReport(ByVal sender As Object, ByVal e As EventArgs)
		If SecondRadio.Checked Then
			If HistoryGrid.Rows.Count > 0 Then
				' This default report path must stay equal to the one RunAnalysis writes to when
				' SecondRadio is checked.
				DoShowAnalysisReport(Application.StartupPath & StringLookup.GetString2(-871699997), False)
			End If
		Else
			DoShowAnalysisReport(DetailTextBox.Text, True)
		End If
	End Sub


	Private Sub RunAnalysis()
		' The job needs at least one file. The message depends on which file type mode is
		' selected.
		If HistoryGrid.Rows.Count > 0 Then
		Else
			If SortComboBox2.SelectedIndex = 0 Then
				MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
			Else
				MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
			End If
			Exit Sub
		End If


		' An output path is required only when the user chose to specify one. Otherwise the
		' default path under the startup folder is used.
		If Not SecondRadio.Checked Then
			If DetailTextBox.Text.Trim = String.Empty Then
				MsgBox(StringLookup.GetString2(-871719690), MsgBoxStyle.Information, AppUtils._appTitle)
				Exit Sub
			End If
		End If

		' These controls are disabled before the job starts, and nothing in this method enables
		' them again.
		GetFooterPanel.Enabled = False
		CType(SideListBar, Control).Enabled = False
		GetExportButton.Enabled = False
		GetImportButton.Enabled = False
		If Not _analysis Is Nothing Then
			_analysis = Nothing
		End If
		' A new job is built on every run, so no settings carry over from a previous run.
		_analysis = New AnalysisJob
		_analysis.FileList.Clear()
		For Each row As DataGridViewRow In HistoryGrid.Rows
			' Duplicates are dropped by exact string match, so paths differing only in case both
			' go to the job.
			If Not _analysis.FileList.Contains(row.Cells(0).Value.ToString) Then
				_analysis.FileList.Add(row.Cells(0).Value.ToString)
			End If
		Next
		_analysis.OutputPath = DetailTextBox.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab})
		If GetAutoCheckBox.Checked Then
			_analysis.Spec = AppUtils.DataSpec.Automatic
		Else
			_analysis.Spec = AppUtils.DataSpec.Manual
		End If

		' Index 0 means no filter. Other indexes are cast straight to FilterKind, so the combo
		' item order must match the enum values.
		If GetFormatComboBox.SelectedIndex = 0 Then
			_analysis.Filter = AppUtils.FilterKind.None
		Else
			_analysis.Filter = CType(GetFormatComboBox.SelectedIndex, AppUtils.FilterKind)

			If _analysis.Filter = AppUtils.FilterKind.Custom Then
				_analysis.FilterText = SearchTextBox.Text
			Else
				_analysis.FilterText = String.Empty
			End If
		End If

		' The combo indexes are cast directly to enum values here and below. Reordering combo
		' items changes which kind is sent to the job.
		_analysis.Filter2 = CType(CategoryComboBox.SelectedIndex, AppUtils.FilterKind2)
		If _analysis.Filter2 = AppUtils.FilterKind2.Custom Then
			_analysis.Filter2Text = NoteTextBox.Text
		End If
		_analysis.Scope = CType(StatusComboBox.SelectedIndex, AppUtils.ScopeKind)
		_analysis.Grouping = CType(FilterComboBox2.SelectedIndex, AppUtils.GroupKind)

		_analysis.Edition = CType(PageSizeComboBox.SelectedIndex, AppUtils.EditionKind)
		If _analysis.Edition = AppUtils.EditionKind.Custom Then
			_analysis.EditionText = SearchBox.Text
		End If


		' When SecondRadio is checked, the output path set above is replaced by the fixed report
		' path under the startup folder.
		If SecondRadio.Checked Then
			_analysis.Source = AnalysisJob.SourceKind.UseDefault
			_analysis.OutputPath = Application.StartupPath & StringLookup.GetString2(-871699997)
		Else
			_analysis.Source = AnalysisJob.SourceKind.UseSpecified
			_analysis.OutputPath = DetailTextBox.Text.Trim(New Char() {" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab})
		End If

		' Output is always CSV, whatever the other options are.
		_analysis.Format = AppUtils.OutputFormat.CSV

		_analysis.OwnerForm = Me

		If AppUtils._registrationSlotA.Status = AppUtils.LicenseStatus.Unregistered Then
			AppUtils._registrationSlotA.Status = AppUtils._registrationSlotA.Status
			AppUtils._registrationSlotB.Status = AppUtils._registrationSlotD.Status
		End If
		If AppUtils._registrationSlotC.Status = AppUtils._registrationSlotA.Status Then
			AppUtils._registrationSlotB.Status = AppUtils._registrationSlotC.Status
			AppUtils._registrationSlotA.Status = AppUtils._registrationSlotD.Status
		End If
		' An unregistered status only shows a message. The job still starts after it is dismissed.
		If AppUtils._registration.Status = AppUtils.LicenseStatus.Unregistered Then
			MsgBox(_analysis.GetTrialMessage(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
		End If

		_analysis.Start()
	End Sub

	Private Sub ResetForm3()
		If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
			' ClearAllRows does not use its sender or event arguments, so Nothing is passed for
			' both.
			ClearAllRows(Nothing, Nothing)
			OptionCheckBox.Checked = False
			SortComboBox2.SelectedIndex = 0
			GetAutoCheckBox.Checked = False
			PageSizeComboBox.SelectedIndex = 0
			CategoryComboBox.SelectedIndex = 0
			NoteTextBox.Clear()
			StatusComboBox.SelectedIndex = 0
			FilterComboBox2.SelectedIndex = 0
			GetFormatComboBox.SelectedIndex = 0
			SearchTextBox.Clear()
			DetailTextBox.Clear()
			OutputTextBox.Clear()
			OptionCheckBox.Checked = False
			' _analysis is Nothing until the first run, so Reset is only called once a job exists.
			If Not _analysis Is Nothing Then
				_analysis.Reset()
			End If

			DoStatusText(StringLookup.GetString2(-871710913))
		End If
	End Sub

	Private Sub UpdateSecondBoxVisibility(ByVal sender As Object, ByVal e As EventArgs)
		If SourceCombo.SelectedIndex = 5 Then
			CodeTextBox.Clear()
			CodeTextBox.Visible = True
			CodeTextBox.Focus()
		Else
			CodeTextBox.Visible = False
		End If
	End Sub

	Private Sub BrowseFolder3(ByVal sender As Object, ByVal e As EventArgs)
		If System.IO.Directory.Exists(AppUtils._workFolder) Then
			FolderDialog.SelectedPath = AppUtils._workFolder
		Else
			FolderDialog.SelectedPath = Application.StartupPath
		End If
		FolderDialog.Description = StringLookup.GetString2(-871720735)
		FolderDialog.ShowNewFolderButton = False
		If FolderDialog.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso Directory.Exists(FolderDialog.SelectedPath) Then
			' The same ActiveCheckBox flag later decides whether removing a folder also removes
			' files from its subfolders.
			Me.AddAlternateFolder(FolderDialog.SelectedPath, ActiveCheckBox.Checked)
		End If
	End Sub

	Private Sub RemoveSelectedWithSubfolders(ByVal sender As Object, ByVal e As EventArgs)
		If ResultsGrid.SelectedRows.Count > 0 Then
			Dim removedFiles As New ArrayList
			Dim row As DataGridViewRow
			For Each row In ResultsGrid.SelectedRows
				Dim fileName As String
				Dim folderPath As String
				' Folder and file paths are both lowercased, so the matches below ignore case.
				folderPath = row.Cells(0).Value.ToString.ToLower
				' When checked, a prefix match on the directory also takes files in nested
				' folders. When unchecked, only files directly in the folder are removed.
				If ActiveCheckBox.Checked Then
					For Each fileRow As DataGridViewRow In ArchiveGrid.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						If Path.GetDirectoryName(fileName).StartsWith(folderPath) Then
							removedFiles.Add(fileName)
						End If
					Next
				Else
					For Each fileRow As DataGridViewRow In ArchiveGrid.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						If Path.GetDirectoryName(fileName) = folderPath Then
							removedFiles.Add(fileName)
						End If
					Next
				End If
				ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
				For Each removedFile As String In removedFiles
					For Each fileRow As DataGridViewRow In ArchiveGrid.Rows
						fileName = fileRow.Cells(0).Value.ToString.ToLower
						If fileName = removedFile Then
							ArchiveGrid.Rows.Remove(fileRow)
							Exit For
						End If
					Next
				Next
				ResultsGrid.Rows.Remove(row)
			Next
			If ArchiveGrid.SelectedRows.Count > 0 Then
				ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
			UpdateSheetCountHeader()
			If ResultsGrid.SelectedRows.Count > 0 Then
				ResultsGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				ResultsGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
			UpdateFifthGridHeader()
		End If
	End Sub

	Private Sub BrowseAddFiles(ByVal sender As Object, ByVal e As EventArgs)

		Me.OpenDialog.Filter = StringLookup.GetString2(-871720821)
		Me.OpenDialog.FileName = String.Empty
		If AppUtils._workFolder = String.Empty Then
			Me.OpenDialog.InitialDirectory = Application.StartupPath
		Else
			Me.OpenDialog.InitialDirectory = AppUtils._workFolder
		End If
		Me.OpenDialog.Title = StringLookup.GetString2(-871720787)
		Me.OpenDialog.Multiselect = True

		Me.OpenDialog.ShowDialog()
		' Multiselect is on, so FileNames holds every picked file. The length test guards
		' AddFilesAndRefresh against an empty array.
		If Not Me.OpenDialog.FileName = String.Empty AndAlso Me.OpenDialog.FileNames.Length > 0 Then
			Me.AddFilesAndRefresh(Me.OpenDialog.FileNames)
		End If
	End Sub

	Private Sub RemoveSelectedSecondList(ByVal sender As Object, ByVal e As EventArgs)
		If ArchiveGrid.SelectedRows.Count > 0 Then
			Dim row As DataGridViewRow
			For Each row In ArchiveGrid.SelectedRows
				ArchiveGrid.Rows.Remove(row)
			Next
			If ArchiveGrid.SelectedRows.Count > 0 Then
				ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			Else
				ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
			End If
		End If
		UpdateSheetCountHeader()
	End Sub

	Private Sub ClearBothLists(ByVal sender As Object, ByVal e As EventArgs)
		ArchiveGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		ArchiveGrid.Rows.Clear()
		ResultsGrid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
		ResultsGrid.Rows.Clear()
		UpdateSheetCountHeader()
		UpdateFifthGridHeader()
	End Sub

#End Region

#End Region

End Class
