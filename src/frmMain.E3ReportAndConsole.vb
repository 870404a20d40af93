' Handles the report-export tab, the shared console Run and Reset buttons, and the folder and file
' lists of the C5 tab. RunExport checks the inputs, fills a new ReportExporter from the file grid
' and the chosen sheet list, and starts it. DoShowAnalysisReport reads the delimited report back
' into a read-only table window, and ShowReportE3 uses the same preview path as RunExport.
' RunCurrentAction and ResetCurrentAction pick a handler from AppUtils._modeFlag. Several handlers
' read and write AppUtils._workFolder, so the folder last picked in one dialog becomes the start
' folder of the next.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the selected sheet into the target list, skipping an entry already there. With no
    ''' selection, SelectedIndex is -1 and nothing happens. RunExport later uses each target entry
    ''' as a key into _e3SheetNames.
    ''' </summary>
    Private Sub AddSelectedSheetE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdE3AddCommonSheet.Click
        If Me.lstE3AllSheets.SelectedIndex >= 0 Then
            Dim sItem As String = lstE3AllSheets.Items(lstE3AllSheets.SelectedIndex).ToString
            If Not Me.lstE3TargetCommonSheets.Items.Contains(sItem) Then
                Me.lstE3TargetCommonSheets.Items.Add(sItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected target sheet. With no selection it does nothing.
    ''' </summary>
    Private Sub RemoveSelectedSheetE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdE3RemoveCommonSheet.Click
        If Me.lstE3TargetCommonSheets.SelectedIndex >= 0 Then
            Me.lstE3TargetCommonSheets.Items.RemoveAt(Me.lstE3TargetCommonSheets.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Only picks a path and shows it in the text box; no file is written here. The dialog opens in
    ''' the startup folder until a work folder has been recorded.
    ''' </summary>
    Private Sub BrowseReportFileE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdE3ReportFilePath.Click

        Me.sfdMain.Filter = StringLookup.GetString2(-871719879)
        Me.sfdMain.Title = StringLookup.GetString2(-871719713)
        Me.sfdMain.FileName = String.Empty

        If AppUtils._workFolder = String.Empty Then
            Me.sfdMain.InitialDirectory = Application.StartupPath
        Else
            Me.sfdMain.InitialDirectory = AppUtils._workFolder
        End If

        If Me.sfdMain.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' On OK with a name, the chosen file's folder becomes the shared work folder, so later
            ' dialogs start there.
            If Me.sfdMain.FileName <> String.Empty Then
                'Get the path and save...
                AppUtils._workFolder = System.IO.Path.GetDirectoryName(Me.sfdMain.FileName)
                Me.txtE3ReportFilePath.Text = Me.sfdMain.FileName
            End If
        End If

    End Sub

    Private Sub OpenReportFolderE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdE3BrowseReportFilePath.Click
        Try
            ' CChar(vbCrLf) takes only its first character, so this trims spaces, carriage returns
            ' and line feeds. An empty path does nothing.
            If Me.txtE3ReportFilePath.Text.Trim(CChar(" "), CChar(vbCrLf), CChar(vbLf)) <> String.Empty Then
                If IO.Directory.Exists(IO.Path.GetDirectoryName(Me.txtE3ReportFilePath.Text)) Then
                    Dim startInfo As New ProcessStartInfo
                    ' Passing a folder path to Process.Start opens it in the shell. Any exception
                    ' is swallowed by the empty Catch, so failures give no message.
                    startInfo.FileName = IO.Path.GetDirectoryName(Me.txtE3ReportFilePath.Text.Trim(CChar(" "), CChar(vbCrLf), CChar(vbLf)))
                    startInfo.WindowStyle = ProcessWindowStyle.Normal

                    'show the processing folder with windows explorer
                    Process.Start(startInfo)
                Else
                    MsgBox("The directory path is not existing and cannot open." & _
                           vbNewLine & "You may type a new path to save report." & _
                           vbNewLine & "Or to preview this report without saving to file, check the preview report first.", MsgBoxStyle.Information, AppUtils._appTitle)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub RunExport()
        'check error
        If Me.dgvE3Files.Rows.Count <= 0 Then
            MsgBox("No files are processing now.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf Me.cboE3AnalyseSheets.SelectedIndex <> 0 AndAlso Me.lstE3TargetCommonSheets.Items.Count <= 0 Then
            MsgBox("It is necessary to select at least one chart column for output CSV report.", MsgBoxStyle.OkOnly)
            Exit Sub
        ElseIf Me.cboE3ExcelFileType.SelectedIndex < 2 AndAlso AppUtils.CheckFileAssociation() <> AppUtils.ResultCode.Success Then
            MsgBox("The quick condenced report format only can be exported into csv/tsv file," & _
                   vbCrLf & "and it cannot include the header information.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf Me.optE3ShowReportDirectly.Checked = False AndAlso Me.txtE3ReportFilePath.Text.Trim = String.Empty Then
            MsgBox("It is necessary to specify a report path first.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        ' These controls stay disabled when this method returns.
        Me.pnlE3ExcelAnalysis.Enabled = False
        Me.lbrMain.Enabled = False
        Me.cmdConsoleRun.Enabled = False
        Me.cmdConsoleResetAll.Enabled = False

        ' A fresh exporter per run means the source-file and sheet lists start empty, instead of
        ' growing with entries from an earlier run.
        If _reportExporter IsNot Nothing Then
            _reportExporter = Nothing
        End If
        _reportExporter = New ReportExporter


        For Each dr As DataGridViewRow In Me.dgvE3Files.Rows
            ' Column 0 of each row holds a file path. A path listed twice is passed only once.
            If Not _reportExporter._sourceFiles.Contains(dr.Cells(0).Value.ToString) Then
                _reportExporter._sourceFiles.Add(dr.Cells(0).Value.ToString)
            End If
        Next

        Dim sItem As String
        For Each Item In Me.lstE3TargetCommonSheets.Items
            sItem = CType(Item, String)
            ' Every entry in the source list must be a key in _e3SheetNames. A missing key makes the
            ' dictionary throw KeyNotFoundException.
            _reportExporter._selectedSheets.Add(_e3SheetNames.Item(sItem))
        Next

        ' True only for combo index 0. IIf returns Object, which is converted to the Boolean field
        ' on assignment.
        _reportExporter._scanFileSheets = IIf(Me.cboE3AnalyseSheets.SelectedIndex = 0, True, False)

        ' Checked header means the Whole output mode; unchecked means Condensed.
        If Me.chkE3Header.Checked Then
            _reportExporter._outputMode = AppUtils.DataSpec.Whole
        Else
            _reportExporter._outputMode = AppUtils.DataSpec.Condensed
        End If

        If Me.optE3ShowReportDirectly.Checked Then
            _reportExporter._postAction = ReportExporter.ReportAction.ByFolder
            ' Preview writes to a fixed file under the startup folder. ShowReportE3 reads the same
            ' path, so the two string ids must stay the same.
            _reportExporter._outputPath = Application.StartupPath & StringLookup.GetString2(-871697716)
        Else
            ' Saving to a named file also trims tabs, which the check above did not.
            _reportExporter._postAction = ReportExporter.ReportAction.ByFileName
            _reportExporter._outputPath = Me.txtE3ReportFilePath.Text.Trim(CChar(" "), CChar(vbCrLf), CChar(vbLf), CChar(vbTab))
        End If

        ' The format is set to CSV for every run from this method.
        _reportExporter._outputFormat = AppUtils.OutputFormat.CSV 'default to CSV
        _reportExporter.MainForm = Me

        ' If slot A's edition is Unknown, it takes both the edition and the license text from slot
        ' C. After that, if C and D have the same edition, A takes C's edition. So A ends up with
        ' C's edition whenever either condition holds.
        If AppUtils._registrationSlotA.Edition = AppUtils.LicenseStatus.Unknown Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.LicenseText = AppUtils._registrationSlotC.LicenseText
        End If

        If AppUtils._registrationSlotC.Edition = AppUtils._registrationSlotD.Edition Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
        End If

        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unknown Then
            MsgBox(_reportExporter.GetLineEnding(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If
        ' Starts only after every exporter field above has been set.
        _reportExporter.StartExport()
    End Sub

    ''' <summary>
    ''' Does nothing unless the user answers Yes.
    ''' </summary>
    Private Sub ResetExport()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            Me.chkE3Subfolders.Checked = False

            Me.cboE3ExcelFileType.SelectedIndex = 0
            Me.txtE3ReportFilePath.Clear()
            Me.chkE3Header.Checked = False
            Me.lstE3AllSheets.Items.Clear()
            Me.lstE3TargetCommonSheets.Items.Clear()

            Me.cboE3AnalyseSheets.SelectedIndex = 0
            ' Called directly with Nothing for sender and e, as if its event had fired.
            ClearListsE3(Nothing, Nothing)

            Me.txtConsoleDisplay.Clear()
            ' Setting Checked to True raises CheckedChanged only if the option was off. In that
            ' case ToggleReportPathE3 disables the report-path controls.
            Me.optE3ShowReportDirectly.Checked = True
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless the user answers Yes.
    ''' </summary>
    Private Sub ResetFileOperation()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            Me.chkF1Subfolders.Checked = False
            ' The four operation entries are rebuilt from string lookups. Nothing is selected
            ' afterwards, because clearing a ComboBox resets SelectedIndex to -1.
            Me.cboF1Operation.Items.Clear()
            Me.cboF1Operation.Items.Add(StringLookup.GetString2(-871711757))
            Me.cboF1Operation.Items.Add(StringLookup.GetString2(-871711860))
            Me.cboF1Operation.Items.Add(StringLookup.GetString2(-871711843))
            Me.cboF1Operation.Items.Add(StringLookup.GetString2(-871711832))


            ' Every control for conditions, renaming and output folders is hidden, and text inputs
            ' are cleared. The condition combo's items are emptied here.
            Me.lblF1DeleteWarning.Visible = False
            Me.lblF1ConditionNote.Visible = False
            Me.cboF1Condition.Items.Clear()

            Me.cboF1Condition2.Visible = False
            Me.lblF1Value1.Visible = False
            Me.txtF1Value.Clear()
            Me.txtF1Value.Visible = False
            Me.dtpF1DateValue.Visible = False

            Me.lblF1RenameApproach.Visible = False
            Me.cboF1RenameApproach.Visible = False
            Me.chkF1RenIncExt.Visible = False

            Me.lblF1Rename1.Visible = False
            Me.txtF1Rename1.Visible = False
            Me.txtF1Rename1.Clear()
            Me.chkF1RenCaseSensitive.Visible = False

            Me.lblF1Rename2.Visible = False
            Me.txtF1Rename2.Visible = False
            Me.txtF1Rename2.Clear()
            Me.chkF1CaseSensitive.Visible = False

            Me.lblF1OutputFolder.Visible = False
            Me.txtF1OutputFolder.Visible = False
            Me.txtF1OutputFolder.Clear()
            Me.cmdF1OutputFolderPath.Visible = False
            Me.cmdF1ViewOutputFolder.Visible = False

            ClearF1Lists(Nothing, Nothing)
            Me.txtConsoleDisplay.Clear()

            DoStatusText(StringLookup.GetString2(-871710913))

        End If
    End Sub

    ''' <summary>
    ''' Public, and checks InvokeRequired: when called off the UI thread, it calls itself again
    ''' through Me.Invoke with the same two arguments. All grid and form work therefore happens on
    ''' the UI thread.
    ''' </summary>
    Public Sub DoShowAnalysisReport(ByVal szReportPath As String, ByVal bSaveToFile As Boolean)

        If Me.txtE3ReportFilePath.InvokeRequired Then
            Me.Invoke(New ReportInvoker(AddressOf DoShowAnalysisReport), New Object() {szReportPath, bSaveToFile})
        Else

            Dim Status As AppUtils.ResultCode
            Dim tempFileID As Integer
            Dim sReportData As String = String.Empty
            Dim aReportData As New ArrayList
            Dim readpos As AppUtils.DataSpec = AppUtils.DataSpec.Whole
            Dim CommaTabChar As String = StringLookup.GetString2(-871701440)
            Dim fieldsep As String = StringLookup.GetString2(-871701432)
            Dim rcrdsep As String = StringLookup.GetString2(-871701487)
            Dim HeadTitle() As String
            Dim enLineBreakKind As AppUtils.EditionKind = AppUtils.EditionKind.Undefined
            Dim sHeaderLine As String = String.Empty
            Dim sFileDelimiter As String = String.Empty
            Dim sFirstRowData As String = String.Empty
            Dim fTableForm As New frmTable()

            Dim sColumnTitle As String = String.Empty
            ' If the file is missing, or probing or opening fails, the method returns without any
            ' message and no window is shown.
            If File.Exists(szReportPath) Then
                ' ProbeFile fills the delimiter, the header line and the first data row. Its final
                ' True argument is passed as is.
                If AppUtils.ExportWriter.ProbeFile(szReportPath, String.Empty, tempFileID, sFileDelimiter, sHeaderLine, sFirstRowData, enLineBreakKind, True) = AppUtils.ResultCode.Success Then
                    '1. set the column header information
                    HeadTitle = Split(sHeaderLine, CommaTabChar)
                    ' One column per header field, named Column0, Column1 and so on, with sorting
                    ' off. Row values are then added by position.
                    fTableForm.dgvTable.ReadOnly = True

                    For i As Integer = 0 To HeadTitle.Length - 1
                        sColumnTitle = HeadTitle(i).Trim(CChar(" "), CChar(vbTab))

                        fTableForm.dgvTable.Columns.Add("Column" & CStr(i), sColumnTitle)
                        fTableForm.dgvTable.Columns("Column" & CStr(i)).SortMode = DataGridViewColumnSortMode.NotSortable
                    Next

                    If AppUtils.ExportWriter.OpenFile(szReportPath, True) = AppUtils.ResultCode.Success Then 'no error for loading the data file
                        ' Positions the reader at the data after the header, using the first data
                        ' row and delimiter that ProbeFile returned.
                        Status = AppUtils.ExportWriter.SkipToData(0, sFirstRowData, readpos, sFileDelimiter, rcrdsep)

                        Do
                            sReportData = String.Empty
                            aReportData.Clear()

                            'read a row data from the report file
                            Status = AppUtils.ExportWriter.ReadNextRecord(readpos, CommaTabChar, fieldsep, fieldsep, rcrdsep, True, sReportData)
                            ' The last record can arrive with EndOfData and still hold text, so
                            ' the loop exits only when EndOfData comes with an empty record. Any
                            ' other status skips the row and reads again.
                            If Status = AppUtils.ResultCode.Success Or Status = AppUtils.ResultCode.EndOfData Then
                                If Status = AppUtils.ResultCode.EndOfData And sReportData = String.Empty Then
                                    Exit Do
                                Else
                                    'parse a row data with speparater
                                    If AppUtils.ExportWriter.SplitRecord(sReportData, CommaTabChar, fieldsep, fieldsep, aReportData) = AppUtils.ResultCode.Success Then
                                        'update the row data
                                        fTableForm.dgvTable.Rows.Add(aReportData.ToArray)
                                    End If
                                End If
                            End If
                        Loop While Status <> AppUtils.ResultCode.EndOfData
                        ' The file is closed before the modal window opens.
                        AppUtils.ExportWriter.CloseFile()
                        fTableForm.dgvTable.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                        ' A saved report shows its path in the window title. The preview gets a
                        ' fixed title.
                        If bSaveToFile Then
                            fTableForm.Text = StringLookup.GetString2(-871720910) & szReportPath
                        Else
                            fTableForm.Text = StringLookup.GetString2(-871720757)
                        End If

                        ' ShowDialog blocks until the table window closes. The window is then
                        ' closed and disposed here.
                        fTableForm.ShowDialog()

                        fTableForm.Close()
                        fTableForm.Dispose()

                        fTableForm = Nothing
                    End If
                End If
            End If


        End If
    End Sub

    ''' <summary>
    ''' The preview path is the same fixed file that RunExport writes when the preview option is
    ''' checked. The preview is shown only while the file grid has rows.
    ''' </summary>
    Private Sub ShowReportE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdE3ShowAnalysisReport.Click
        If Me.optE3ShowReportDirectly.Checked Then
            If Me.dgvE3Files.Rows.Count > 0 Then
                DoShowAnalysisReport(Application.StartupPath & StringLookup.GetString2(-871697716), False)
            End If
        Else
            ' The text box is passed untrimmed, unlike the trimmed path RunExport uses to write
            ' the report.
            DoShowAnalysisReport(Me.txtE3ReportFilePath.Text, True)
        End If
    End Sub

    ''' <summary>
    ''' All five controls are enabled only when the report goes to a named file. This includes the
    ''' Show Report button.
    ''' </summary>
    Private Sub ToggleReportPathE3(ByVal sender As Object, ByVal e As System.EventArgs) Handles optE3ShowReportDirectly.CheckedChanged
        Me.lblE3ReportFilePath.Enabled = Not Me.optE3ShowReportDirectly.Checked
        Me.txtE3ReportFilePath.Enabled = Not Me.optE3ShowReportDirectly.Checked
        Me.cmdE3BrowseReportFilePath.Enabled = Not Me.optE3ShowReportDirectly.Checked
        Me.cmdE3ReportFilePath.Enabled = Not Me.optE3ShowReportDirectly.Checked
        Me.cmdE3ShowAnalysisReport.Enabled = Not Me.optE3ShowReportDirectly.Checked
    End Sub

    ''' <summary>
    ''' Runs the handler for the current AppUtils._modeFlag. A mode not listed here does nothing
    ''' after the status line is cleared.
    ''' </summary>
    Private Sub RunCurrentAction(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConsoleRun.Click
        ' The status line is cleared before any action; the reset path in ResetCurrentAction
        ' leaves it as it is.
        DoStatusText(String.Empty)
        Select Case AppUtils._modeFlag
            Case AppUtils.ModeFlag.Convert
                RunConvert()

            Case AppUtils.ModeFlag.Extract
                RunExtract()

            Case AppUtils.ModeFlag.License
                ' The License mode runs RunSubtract.
                RunSubtract()

            Case AppUtils.ModeFlag.Scan
                StartScan()

            Case AppUtils.ModeFlag.Analysis
                RunAnalysis()

            Case AppUtils.ModeFlag.Import
                RunImport()

            Case AppUtils.ModeFlag.Archive
                RunArchive()

            Case AppUtils.ModeFlag.Export
                RunExport()

            Case AppUtils.ModeFlag.FileOperation
                RunFileOperation()

        End Select

    End Sub

    ''' <summary>
    ''' Mirrors RunCurrentAction mode by mode. Each Reset handler asks for its own confirmation, as
    ''' ResetExport and ResetFileOperation show.
    ''' </summary>
    Private Sub ResetCurrentAction(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdConsoleResetAll.Click
        Select Case AppUtils._modeFlag

            Case AppUtils.ModeFlag.Convert
                ResetConvert()

            Case AppUtils.ModeFlag.Extract
                ResetExtract()

            Case AppUtils.ModeFlag.License
                ResetSubtract()

            Case AppUtils.ModeFlag.Scan
                ResetScan()

            Case AppUtils.ModeFlag.Analysis
                ResetAnalysis()

            Case AppUtils.ModeFlag.Import
                ResetImport()

            Case AppUtils.ModeFlag.Archive
                ResetArchive()

            Case AppUtils.ModeFlag.Export
                ResetExport()

            Case AppUtils.ModeFlag.FileOperation
                ResetFileOperation()

        End Select
    End Sub

    ''' <summary>
    ''' The dialog starts in the work folder only if that folder still exists. The description
    ''' depends on whether target type index 0 is selected.
    ''' </summary>
    Private Sub SelectC5Folder(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdC5SelectFolder.Click
        If Directory.Exists(AppUtils._workFolder) Then
            Me.fbdMain.SelectedPath = AppUtils._workFolder
        Else
            Me.fbdMain.SelectedPath = Application.StartupPath
        End If

        If Me.cboC5TargetFileType.SelectedIndex = 0 Then
            Me.fbdMain.Description = StringLookup.GetString2(-871723800)
        Else
            Me.fbdMain.Description = StringLookup.GetString2(-871723874)
        End If

        ' Creating new folders is turned off in this dialog.
        Me.fbdMain.ShowNewFolderButton = False
        If Me.fbdMain.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The scan uses the subfolder checkbox as it is when the dialog closes.
            If Directory.Exists(Me.fbdMain.SelectedPath) Then
                AddFolderRows(Me.fbdMain.SelectedPath, Me.chkC5SubFolders.Checked)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the folder row if it is new, collects matching files, adds any that are not yet listed,
    ''' and then makes the folder the work folder.
    ''' </summary>
    Private Sub AddFolderRows(ByVal FileDirectory As String, ByVal bIsSearchSubFolder As Boolean)

        Dim bFolderNameCheck As Boolean

        Dim alFilePaths As New ArrayList

        '1. checkt the folder path is duplicated?
        For Each dr As DataGridViewRow In Me.dgvC5Folders.Rows
            ' Folders are compared case-insensitively. A folder that is already listed is still
            ' rescanned, and the new files are deduplicated in AddC5FilePaths.
            If dr.Cells(0).Value.ToString.ToLower = FileDirectory.ToLower Then
                bFolderNameCheck = True
                Exit For
            End If
        Next
        ' The folder keeps the case it was typed in, even though the comparison above ignores
        ' case.
        If Not bFolderNameCheck Then
            Me.dgvC5Folders.Rows.Add(New Object() {FileDirectory})
        End If

        ' Right after a folder is added, the grid has at least one row, so auto-size is set to all
        ' cells.
        If Me.dgvC5Folders.Rows.Count > 0 Then
            Me.dgvC5Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Else
            Me.dgvC5Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        End If

        '2. scan the directory
        CollectMatchingFiles(FileDirectory, bIsSearchSubFolder, alFilePaths)

        '3. update the job file to the table
        If alFilePaths.Count > 0 Then
            ' Only called with at least one path, because AddC5FilePaths reads sFilePaths(0).
            AddC5FilePaths(CType(alFilePaths.ToArray(GetType(String)), String()))
        End If

        ' Called even when no files matched, so the folder header stays in step with the folder
        ' list.
        UpdateFolderHeaderC5()

        ' Overrides the work folder that AddC5FilePaths set from the first file. For example, if
        ' c:\data has no direct matches, the first file could be c:\data\a\x.cif, setting the work
        ' folder to c:\data\a; this line then resets it to c:\data.
        AppUtils._workFolder = FileDirectory

    End Sub

    ''' <summary>
    ''' Adds each file whose lowercased extension fits the target type: .cif for index 0, .rt for
    ''' index 1, and none for any other index. A folder's own files come before its subfolders,
    ''' searched depth first.
    ''' </summary>
    Private Sub CollectMatchingFiles(ByVal FileDirectory As String, ByVal bIsSearchSubFolders As Boolean, ByRef alFilePaths As ArrayList)

        Dim FileItem As String
        Dim FilePaths() As String

        ' An exception from the top folder is not caught here or in AddFolderRows, so it reaches
        ' the click handler.
        FilePaths = IO.Directory.GetFiles(FileDirectory)
        For idx As Integer = 0 To FilePaths.Length - 1
            FileItem = FilePaths(idx)

            Dim extension As String = Path.GetExtension(FileItem).ToLower

            Select Case Me.cboC5TargetFileType.SelectedIndex
                Case 0

                    If extension = ".cif" Then
                        alFilePaths.Add(FileItem)
                    End If

                Case 1

                    If extension = ".rt" Then
                        alFilePaths.Add(FileItem)
                    End If

                Case Else

            End Select
        Next


        If bIsSearchSubFolders Then
            Dim FolderPaths() As String = Directory.GetDirectories(FileDirectory)
            For index As Integer = 0 To FolderPaths.Length - 1
                FileItem = FolderPaths(index)
                ' A subfolder that throws UnauthorizedAccessException is skipped, with its
                ' subtree. Other exceptions still propagate.
                Try
                    CollectMatchingFiles(FileItem, True, alFilePaths)
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Empty strings are skipped, and a path already in the grid is not added again. Every
    ''' exception in the method is swallowed, so partial results can remain.
    ''' </summary>
    Private Sub AddC5FilePaths(ByVal sFilePaths() As String)
        Dim bFileFound As Boolean

        Try


            For Each sFilePath In sFilePaths
                If sFilePath <> String.Empty Then
                    bFileFound = False

                    For Each dr As DataGridViewRow In Me.dgvC5Files.Rows
                        If dr.Cells(0).Value = sFilePath Then
                            bFileFound = True
                            Exit For
                        End If
                    Next

                    If Not bFileFound Then
                        Me.dgvC5Files.Rows.Add(New Object() {sFilePath})
                    End If
                End If

            Next


            ' Reads element 0, so callers pass a non-empty array. The work folder becomes that
            ' file's folder.
            AppUtils._workFolder = System.IO.Path.GetDirectoryName(sFilePaths(0))

            Me.dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            UpdateHeaderCount()
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Builds a header such as "1 CIF to be processed" or "3 RTs to be processed". Because the test
    ''' is &lt;= 1, zero rows gives "0 CIF to be processed" without the s. Any index other than 0
    ''' counts as RT.
    ''' </summary>
    Private Sub UpdateHeaderCount()
        Dim sFileType As String = "CIF"

        If Me.cboC5TargetFileType.SelectedIndex = 0 Then
            sFileType = "CIF"
        Else
            sFileType = "RT"
        End If

        If Me.dgvC5Files.Rows.Count <= 1 Then
            Me.dgvC5Files.Columns(0).HeaderText = CStr(Me.dgvC5Files.Rows.Count) & " " & sFileType & " to be processed" 'Ex 1 CIF to be processed
        Else
            Me.dgvC5Files.Columns(0).HeaderText = CStr(Me.dgvC5Files.Rows.Count) & " " & sFileType & "s to be processed" 'Ex CIFs to be processed
        End If
    End Sub

    ''' <summary>
    ''' For each selected folder, collects the listed files inside it, removes those rows, then
    ''' removes the folder row. Paths are compared in lowercase. The subfolder checkbox is read at
    ''' removal time, not as it was when the folder was added.
    ''' </summary>
    Private Sub RemoveC5Folders(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdC5DeleteFolderItem.Click
        If Me.dgvC5Folders.SelectedRows.Count > 0 Then
            Dim alCompareRemoveFiles As New ArrayList


            For Each drSelect As DataGridViewRow In Me.dgvC5Folders.SelectedRows
                Dim selectFolder As String = drSelect.Cells(0).Value.ToString.ToLower
                Dim FoundFile As String

                'scan the folder first
                If Me.chkC5SubFolders.Checked Then
                    'it is neccessary to delete the folder and its subfolders
                    '1. scanning
                    For Each itemRow As DataGridViewRow In Me.dgvC5Files.Rows
                        FoundFile = itemRow.Cells(0).Value.ToString.ToLower
                        Dim foundFolder As String = System.IO.Path.GetDirectoryName(FoundFile)
                        ' Appending the separator means a folder only matches its own subfolders,
                        ' e.g. "c:\data" matches "c:\data\a" but not "c:\data2". Both sides are
                        ' lowercased first.
                        If foundFolder = selectFolder OrElse foundFolder.StartsWith(selectFolder.TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar) Then
                            alCompareRemoveFiles.Add(FoundFile)
                        End If
                    Next
                Else
                    '2. scan the exact matching file
                    For Each itemRow As DataGridViewRow In Me.dgvC5Files.Rows
                        FoundFile = itemRow.Cells(0).Value.ToString.ToLower
                        ' Without subfolders, only files directly in the selected folder match.
                        If System.IO.Path.GetDirectoryName(FoundFile) = selectFolder Then
                            alCompareRemoveFiles.Add(FoundFile)
                        End If
                    Next

                End If

                ' Auto-size is turned off before rows are removed and set again once all removals
                ' are done.
                Me.dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                '3. delete the file info from the processing file table
                For Each removefile As String In alCompareRemoveFiles
                    ' Exit For leaves the loop right after a row is removed, so the enumeration
                    ' never continues over the changed collection. Each collected path removes at
                    ' most one row.
                    For Each itemProcessModeRow As DataGridViewRow In Me.dgvC5Files.Rows
                        If itemProcessModeRow.Cells(0).Value.ToString.ToLower = removefile Then
                            Me.dgvC5Files.Rows.Remove(itemProcessModeRow)
                            Exit For
                        End If
                    Next
                Next

                Me.dgvC5Folders.Rows.Remove(drSelect)
            Next

            ' When all files are gone, auto-size goes back to None. The folder grid gets the same
            ' treatment below.
            If Me.dgvC5Files.Rows.Count > 0 Then
                Me.dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                Me.dgvC5Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If
            UpdateHeaderCount()

            If Me.dgvC5Folders.Rows.Count > 0 Then
                Me.dgvC5Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Else
                Me.dgvC5Folders.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            End If

            UpdateFolderHeaderC5()
        End If
    End Sub

End Class
