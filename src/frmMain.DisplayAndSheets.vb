' Moves status text, console lines and sheet-list updates onto the form's UI thread, and keeps the
' file, folder and sheet lists of the form's tabs and their header counts current. Each Do… method
' checks InvokeRequired and, when called from another thread, calls itself again through a
' matching delegate with Me.Invoke, so worker threads can call these methods directly.
' RemoveSelectedFilesE1 starts a worker that reads the table names of the first listed file
' through AppUtils._database and resets the per-list name dictionary. The worker then passes the
' names to the matching Do…LoadAllWorksheets, which refills the sheet lists and the dictionary.
' The header methods rebuild a count-based column title after rows change, and _syncRoot
' serialises writes to the status-strip labels.
Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to the events of these controls.
    ''' </summary>
    Friend WithEvents GetDataGridView2 As DataGridView
    Friend WithEvents GetFifthGridView As DataGridView
    Friend WithEvents GetFirstGridView As DataGridView
    Friend WithEvents SheetGridView As DataGridView
    Friend WithEvents GetThirdGridView As DataGridView
    Friend WithEvents ResultsGrid As DataGridView
    Friend WithEvents GetSixthGridView As DataGridView
    Friend WithEvents GetDataGridView1 As DataGridView
    Friend WithEvents GetDataGridView3 As DataGridView
    Friend WithEvents ItemsGrid As DataGridView
    Friend WithEvents GetSecondGridView As DataGridView
    Friend WithEvents GetRowsGrid As DataGridView
    Friend WithEvents ArchiveGrid As DataGridView
    Friend WithEvents GetFourthGridView As DataGridView
    Friend WithEvents GetDataGrid01 As DataGridView
    Friend WithEvents ItemGrid As DataGridView
    Friend WithEvents GetSixthComboBox As ComboBox
    Friend WithEvents GetComboBox1 As ComboBox
    Friend WithEvents GetComboBox9 As ComboBox
    Friend WithEvents GetComboBox7 As ComboBox
    Friend WithEvents GetComboBox8 As ComboBox
    Friend WithEvents CB_E1Sheetname As ComboBox
    Friend WithEvents GetTargetList As ComboBox
    Friend WithEvents GetSourceList As CheckedListBox
    Friend WithEvents txt_E2excelPath As Label
    Friend WithEvents GetPreviewLabel As Label
    Friend WithEvents GetToolStripStatusLabel01 As ToolStripStatusLabel

#Region " Status text"
    ''' <summary>
    ''' The signature matches DoStatusText, so the method can wrap itself in this delegate and pass
    ''' it to Me.Invoke from another thread.
    ''' </summary>
    Delegate Sub ReportStatusHandler(ByVal szText As String)


    ''' <summary>
    ''' Sets the second status-bar label from any thread. Off the UI thread it hands itself to
    ''' Me.Invoke, which blocks the caller until the UI thread has run it. On the UI thread it
    ''' writes the label while holding _syncRoot. A text of 255 or more characters is cut to its
    ''' first 255, so a 300-character message shows characters 0 to 254, and a text of exactly 255
    ''' passes through unchanged.
    ''' </summary>
    Sub DoStatusText(ByVal szText As String)
        If stsMain.InvokeRequired Then
            Dim d As New ReportStatusHandler(AddressOf DoStatusText)
            Me.Invoke(d, New Object() {szText})
        Else
            SyncLock _syncRoot
                If szText.Length >= 255 Then
                    Me.slbMain2.Text = szText.Substring(0, 255)
                Else
                    Me.slbMain2.Text = szText
                End If
            End SyncLock
        End If
    End Sub


#End Region

#Region " DoE1LoadAllWorksheets"
    ''' <summary>
    ''' Matches DoE1LoadAllWorksheets so that both arguments travel through Me.Invoke as one object
    ''' array.
    ''' </summary>
    Delegate Sub LoadE1WorksheetsHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)

    ''' <summary>
    ''' Refills the first sheet list from the names a loader has read. On the UI thread it labels
    ''' the list with the file name, empties both sheet lists and _e1SheetNames, and then adds each
    ''' name once. szExcelFilePath is used only for the label.
    ''' </summary>
    Sub DoE1LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If lstE1AllSheets.InvokeRequired Then
            Dim d As New LoadE1WorksheetsHandler(AddressOf DoE1LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            ' iLen is the label's character budget. A file name of 26 or more characters keeps its
            ' first 23 and gets "..." on both ends, so a 30-character name becomes 29 characters.
            ' A shorter name keeps every character, with "..." before it and " (*)" after it.
            Dim iLen As Integer = 26
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                lblE1AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                lblE1AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            ' Both lists and the lookup are emptied together, so the target list never keeps a
            ' sheet chosen from the previous file.
            lstE1AllSheets.Items.Clear()
            lstE1TargetCommonSheets.Items.Clear()
            _e1SheetNames.Clear()

            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimSlashes(szSheetName)
                ' Duplicates are judged on the name after TrimSlashes. When two reader entries end
                ' up with the same displayed name, only the first one's text is kept in the
                ' lookup.
                If Not lstE1AllSheets.Items.Contains(szSheetName) Then
                    lstE1AllSheets.Items.Add(szSheetName)
                    ' The key is the name as shown in the list and the value is the entry as the
                    ' reader returned it. The Contains check above keeps duplicates out of the
                    ' list, and the dictionary was cleared with the lists, so Add does not meet a
                    ' key twice.
                    _e1SheetNames.Add(szSheetName, data)
                End If
            Next
        End If
    End Sub
#End Region

#Region "DoE2LoadAllWorksheets"
    Delegate Sub LoadE2WorksheetsHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
    ''' <summary>
    ''' Follows the same steps as DoE1LoadAllWorksheets, applied to the second list, lblE2AllSheets,
    ''' lstE2TargetCommonSheets and _e2SheetNames.
    ''' </summary>
    Sub DoE2LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If lstE2AllSheets.InvokeRequired Then
            Dim d As New LoadE2WorksheetsHandler(AddressOf DoE2LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            Dim iLen As Integer = 26
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                lblE2AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                lblE2AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            lstE2AllSheets.Items.Clear()
            lstE2TargetCommonSheets.Items.Clear()
            _e2SheetNames.Clear()
            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimSlashes(szSheetName)
                If Not lstE2AllSheets.Items.Contains(szSheetName) Then
                    lstE2AllSheets.Items.Add(szSheetName)
                    _e2SheetNames.Add(szSheetName, data)
                End If
            Next
        End If

    End Sub

#End Region


#Region "DoE3LoadAllWorksheets"
    Delegate Sub LoadE3WorksheetsHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
    ''' <summary>
    ''' Same steps as the first list, for the third file list and its _e3SheetNames.
    ''' </summary>
    Sub DoE3LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If lstE3AllSheets.InvokeRequired Then
            Dim d As New LoadE3WorksheetsHandler(AddressOf DoE3LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            Dim iLen As Integer = 26
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                lblE3AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                lblE3AllSheets.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            lstE3AllSheets.Items.Clear()
            lstE3TargetCommonSheets.Items.Clear()
            _e3SheetNames.Clear()

            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimSlashes(szSheetName)
                If Not lstE3AllSheets.Items.Contains(szSheetName) Then
                    lstE3AllSheets.Items.Add(szSheetName)
                    _e3SheetNames.Add(szSheetName, data)
                End If
            Next
        End If

    End Sub

#End Region

#Region "Main Display"
    Delegate Sub StatusEncodingTextHandler(ByVal szEncoding As String)

    ''' <summary>
    ''' Writes the encoding label of the status strip. It is marshalled and locked the same way as
    ''' DoStatusText but has no length limit.
    ''' </summary>
    Sub DoStatusEncodingText(ByVal szEncoding As String)
        If stsMain.InvokeRequired Then
            Dim d As New StatusEncodingTextHandler(AddressOf DoStatusEncodingText)
            Me.Invoke(d, New Object() {szEncoding})
        Else
            SyncLock _syncRoot
                slbEncoding.Text = szEncoding
            End SyncLock
        End If
    End Sub

    Delegate Sub AddColoredLineHandler(ByVal iThreadid As Integer, ByVal szData As String, ByVal TextColor As Color, ByVal bDisplayDateTime As Boolean, ByVal bDisplayCrLf As Boolean)
    ''' <summary>
    ''' Appends text to the console box from any thread. Off the UI thread it calls itself again
    ''' through Me.Invoke. Any exception from that call, or from the writing on the UI thread, is
    ''' caught and dropped, so a failure to log never reaches the caller.
    ''' </summary>
    Sub DoMainDisplay(ByVal iThreadid As Integer, ByVal szData As String, ByVal TextColor As Color, ByVal bDisplayDateTime As Boolean, ByVal bDisplayCrLf As Boolean)
        If txtConsoleDisplay.InvokeRequired Then
            Try
                Dim d As New AddColoredLineHandler(AddressOf DoMainDisplay)
                Me.Invoke(d, New Object() {iThreadid, szData, TextColor, bDisplayDateTime, bDisplayCrLf})
            Catch ex As Exception
            End Try

        Else
            Try

                Dim szMsg As String = String.Empty
                Dim iHalfPos As Integer


                ' Once the box holds 24000 or more characters, only the newest half is kept. For
                ' 24001 characters, iHalfPos is 12000 and Substring(12001, 12000) keeps the last
                ' 12000. The caret is then moved to the end so that the appends below land after
                ' the kept text.
                If txtConsoleDisplay.TextLength >= 24000 Then
                    iHalfPos = txtConsoleDisplay.TextLength \ 2
                    txtConsoleDisplay.Text = txtConsoleDisplay.Text.Substring(txtConsoleDisplay.TextLength - iHalfPos, iHalfPos)
                    txtConsoleDisplay.SelectionStart = txtConsoleDisplay.TextLength
                End If


                ' With bDisplayDateTime the entry starts with a local-time stamp in hours,
                ' minutes, seconds and milliseconds inside brackets, followed by a second space,
                ' so two spaces separate the stamp from the data.
                If bDisplayDateTime Then
                    szMsg = Now.ToString("[HH:mm:ss.fff] ")
                    txtConsoleDisplay.AppendText(szMsg)
                    szMsg = szMsg & " "
                    txtConsoleDisplay.AppendText(" ")
                End If

                szMsg = szMsg & szData
                txtConsoleDisplay.AppendText(szData)

                ' vbNewLine ends the entry, so without bDisplayCrLf the next call continues on the
                ' same line.
                If bDisplayCrLf Then
                    szMsg = szMsg & vbNewLine
                    txtConsoleDisplay.AppendText(vbNewLine)
                End If


                ' AppendText leaves the caret at the end, so ScrollToCaret brings the newest text
                ' into view.
                txtConsoleDisplay.ScrollToCaret()

            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#Region "Sheet and file lists"
    ''' <summary>
    ''' Copies the selected sheet from the all-sheets list to the target list. Nothing happens when
    ''' nothing is selected (index -1), and a name already in the target list is not added twice.
    ''' </summary>
    Private Sub AddSelectedSheetE1(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdE1AddCommonSheet.Click
        If lstE1AllSheets.SelectedIndex >= 0 Then
            Dim szTextSelected As String = String.Empty
            szTextSelected = lstE1AllSheets.Items(lstE1AllSheets.SelectedIndex).ToString
            If Not lstE1TargetCommonSheets.Items.Contains(szTextSelected) Then

                lstE1TargetCommonSheets.Items.Add(szTextSelected)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes only the single selected target entry, and nothing changes when there is no
    ''' selection.
    ''' </summary>
    Private Sub RemoveSelectedSheetE1(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdE1RemoveCommonSheet.Click
        If lstE1TargetCommonSheets.SelectedIndex >= 0 Then
            lstE1TargetCommonSheets.Items.RemoveAt(lstE1TargetCommonSheets.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Empties the first tab's file and folder grids, resets their headers to a zero count, sets
    ''' cboE1ConvertSheets back to its first item and empties both sheet lists. Auto-sizing of
    ''' column 0 is switched off before each clear. Setting SelectedIndex to 0 needs the combo to
    ''' hold at least one item, or it throws.
    ''' </summary>
    Private Sub ClearListsE1(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdE1ClearAll.Click
        dgvE1Files.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        dgvE1Files.Rows.Clear()
        dgvE1Folders.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        dgvE1Folders.Rows.Clear()
        UpdateFileHeaderE1()
        UpdateFolderHeaderE1()
        cboE1ConvertSheets.SelectedIndex = 0
        lstE1AllSheets.Items.Clear()
        lstE1TargetCommonSheets.Items.Clear()
    End Sub

    Private Sub ClearListsE2(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdE2ClearAll.Click
        ' Same clearing order as ClearListsE1, for the second file list.
        dgvE2Files.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        dgvE2Files.Rows.Clear()
        dgvE2Folders.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        dgvE2Folders.Rows.Clear()
        UpdateFileHeaderE2()
        UpdateFolderHeaderE2()
        cboE2MergeSheets.SelectedIndex = 0
        lstE2AllSheets.Items.Clear()
        lstE2TargetCommonSheets.Items.Clear()
    End Sub

    ''' <summary>
    ''' Removes the selected file rows, updates the header and then reloads the sheet lists for
    ''' whichever file is now first. Column 0 of dgvE1Files holds the path that is passed to the
    ''' loader.
    ''' </summary>
    Private Sub RemoveSelectedFilesE1(ByVal sender As System.Object, ByVal e As EventArgs) Handles cmdE1DeleteFileItem.Click
        Dim row As DataGridViewRow
        Dim t As Thread
        If dgvE1Files.SelectedRows.Count > 0 Then
            For Each row In dgvE1Files.SelectedRows
                dgvE1Files.Rows.Remove(row)
            Next
            ' This checks what remains after removal. Column 0 auto-sizes only while some row is
            ' left.
            If dgvE1Files.Rows.Count > 0 Then
                dgvE1Files.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
            Else
                dgvE1Files.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateFileHeaderE1()
        If dgvE1Files.Rows.Count > 0 Then
            ' The read runs off the UI thread, and LoadSheetsE1 reaches the controls only through
            ' the Invoke-based Do methods and Me.Invoke. IsBackground lets the process exit
            ' without waiting for the thread. The path goes in as the single Object that
            ' Thread.Start passes on.
            t = New Thread(AddressOf LoadSheetsE1)
            t.IsBackground = True
            t.Start(dgvE1Files.Rows(0).Cells(0).Value)
        Else
            ' With no rows left, the label gets a fixed lookup text and both sheet lists are
            ' emptied without starting a loader.
            lblE1AllSheets.Text = StringLookup.GetString2(-871706103)
            lstE1AllSheets.Items.Clear()
            lstE1TargetCommonSheets.Items.Clear()
        End If
    End Sub

#End Region

#Region "Load worksheets"

    ''' <summary>
    ''' Worker body for reading one file's sheet names. It writes a start line to the console and
    ''' asks GetTableNames to fill alSheetname and return a ResultCode. After resetting
    ''' _e1SheetNames it acts on that code: Success refills the lists through DoE1LoadAllWorksheets,
    ''' OpenFailed sends a failure message through AppUtils.SendCommand, and Cancelled returns. Any
    ''' other code falls out of the Select with no action.
    ''' </summary>
    Private Sub LoadSheetsE1(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        ' The path arrives as an Object and is converted with CStr each time it is used. Only the
        ' file-name part appears in the console line.
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils._database.GetTableNames(CStr(oExcelFilePath), alSheetname)
        ' The lookup is reset before the UI fill, which adds entries to it, so names from the
        ' previously loaded file never remain. The reset happens even when the read fails or is
        ' cancelled, and on the UI thread, as the fill clears it again, so that two loaders never
        ' change it at once.
        If _e1SheetNames Is Nothing Then
            _e1SheetNames = New Dictionary(Of String, String)
        Else
            Me.Invoke(New MethodInvoker(AddressOf _e1SheetNames.Clear))
        End If
        Select Case result
            Case AppUtils.ResultCode.Success
                DoE1LoadAllWorksheets(CStr(oExcelFilePath), alSheetname)
            Case AppUtils.ResultCode.OpenFailed
                AppUtils.SendCommand(AppUtils.MessageKind.Failure, StringLookup.GetString2(-871726792))
                Exit Sub
            Case AppUtils.ResultCode.Cancelled
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same flow as LoadSheetsE1, for the second list, DoE2LoadAllWorksheets and
    ''' _e2SheetNames.
    ''' </summary>
    Private Sub LoadSheetsE2(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils._database.GetTableNames(CStr(oExcelFilePath), alSheetname)
        If _e2SheetNames Is Nothing Then
            _e2SheetNames = New Dictionary(Of String, String)
        Else
            Me.Invoke(New MethodInvoker(AddressOf _e2SheetNames.Clear))
        End If
        Select Case result
            Case AppUtils.ResultCode.Success
                DoE2LoadAllWorksheets(CStr(oExcelFilePath), alSheetname)
            Case AppUtils.ResultCode.OpenFailed
                AppUtils.SendCommand(AppUtils.MessageKind.Failure, StringLookup.GetString2(-871726792))
                Exit Sub
            Case AppUtils.ResultCode.Cancelled
                Exit Sub
        End Select
    End Sub

    Private Sub LoadSheetsE3(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils._database.GetTableNames(CStr(oExcelFilePath), alSheetname)
        ' Same reset rule as the first loader, applied to _e3SheetNames.
        If _e3SheetNames Is Nothing Then
            _e3SheetNames = New Dictionary(Of String, String)
        Else
            Me.Invoke(New MethodInvoker(AddressOf _e3SheetNames.Clear))
        End If
        Select Case result
            Case AppUtils.ResultCode.Success
                DoE3LoadAllWorksheets(CStr(oExcelFilePath), alSheetname)
            Case AppUtils.ResultCode.OpenFailed
                AppUtils.SendCommand(AppUtils.MessageKind.Failure, StringLookup.GetString2(-871726792))
                Exit Sub
            Case AppUtils.ResultCode.Cancelled
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Adds file paths to dgvC3Files, skipping empty strings and any path already present in column
    ''' 0. Repeats within the same call are also skipped, because each added row is checked on the
    ''' next pass. Each path is checked by a scan of all rows, so n paths against m rows cost about
    ''' n·m comparisons.
    ''' </summary>
    Private Sub AddFilesC3(ByVal szFiles As String())
        Dim bFound As Boolean
        Dim szFile As String
        Dim row As DataGridViewRow
        Try
            bFound = False
            For Each szFile In szFiles
                If szFile <> String.Empty Then
                    bFound = False
                    For Each row In dgvC3Files.Rows
                        If row.Cells(0).Value = szFile Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        dgvC3Files.Rows.Add(szFile)
                    End If
                End If
            Next
            ' The work folder comes from the first array entry, whether or not that entry was
            ' added. An empty array makes szFiles(0) throw, and the empty Catch drops that
            ' exception, so the auto-size and header steps below are skipped in that case.
            AppUtils._workFolder = Path.GetDirectoryName(szFiles(0))
            dgvC3Files.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateFileHeaderC3()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Grid headers"

    ''' <summary>
    ''' The column title is the row count followed by one of two lookup texts. Counts of 0 and 1 use
    ''' the first text and counts of 2 and above use the second, so 3 folders give "3" joined to the
    ''' second text.
    ''' </summary>
    Private Sub UpdateFolderHeaderE1()
        If dgvE1Folders.Rows.Count <= 1 Then
            dgvE1Folders.Columns(0).HeaderText = dgvE1Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvE1Folders.Columns(0).HeaderText = dgvE1Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same count rule and texts as UpdateFolderHeaderE1, for dgvE2Folders.
    ''' </summary>
    Private Sub UpdateFolderHeaderE2()
        If dgvE2Folders.Rows.Count <= 1 Then
            dgvE2Folders.Columns(0).HeaderText = dgvE2Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvE2Folders.Columns(0).HeaderText = dgvE2Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderE3()
        If dgvE3Folders.Rows.Count <= 1 Then
            dgvE3Folders.Columns(0).HeaderText = dgvE3Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvE3Folders.Columns(0).HeaderText = dgvE3Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    ''' <summary>
    ''' The C and F folder grids below reuse the same pair of texts as the E grids, so every folder
    ''' header is built the same way.
    ''' </summary>
    Private Sub UpdateFolderHeaderC1()
        If dgvC1Folders.Rows.Count <= 1 Then
            dgvC1Folders.Columns(0).HeaderText = dgvC1Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvC1Folders.Columns(0).HeaderText = dgvC1Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderF1()
        If dgvF1Folders.Rows.Count <= 1 Then
            dgvF1Folders.Columns(0).HeaderText = dgvF1Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvF1Folders.Columns(0).HeaderText = dgvF1Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderC2()
        If dgvC2Folders.Rows.Count <= 1 Then
            dgvC2Folders.Columns(0).HeaderText = dgvC2Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvC2Folders.Columns(0).HeaderText = dgvC2Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderC3()
        If dgvC3Folders.Rows.Count <= 1 Then
            dgvC3Folders.Columns(0).HeaderText = dgvC3Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvC3Folders.Columns(0).HeaderText = dgvC3Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderC4()
        If dgvC4Folders.Rows.Count <= 1 Then
            dgvC4Folders.Columns(0).HeaderText = dgvC4Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvC4Folders.Columns(0).HeaderText = dgvC4Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFolderHeaderC5()
        If dgvC5Folders.Rows.Count <= 1 Then
            dgvC5Folders.Columns(0).HeaderText = dgvC5Folders.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            dgvC5Folders.Columns(0).HeaderText = dgvC5Folders.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    ''' <summary>
    ''' The file grids follow the same count rule with their own pair of lookup texts, and they are
    ''' called after rows are added, removed or cleared.
    ''' </summary>
    Private Sub UpdateFileHeaderE1()
        If dgvE1Files.Rows.Count <= 1 Then
            dgvE1Files.Columns(0).HeaderText = dgvE1Files.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            dgvE1Files.Columns(0).HeaderText = dgvE1Files.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    Private Sub UpdateFileHeaderE2()
        If dgvE2Files.Rows.Count <= 1 Then
            dgvE2Files.Columns(0).HeaderText = dgvE2Files.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            dgvE2Files.Columns(0).HeaderText = dgvE2Files.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    Private Sub UpdateFileHeaderE3()
        If dgvE3Files.Rows.Count <= 1 Then
            dgvE3Files.Columns(0).HeaderText = dgvE3Files.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            dgvE3Files.Columns(0).HeaderText = dgvE3Files.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    ''' <summary>
    ''' dgvF1Files uses a different pair of texts, and the C file headers below use that same pair
    ''' as their last part.
    ''' </summary>
    Private Sub UpdateFileHeaderF1()
        If dgvF1Files.Rows.Count <= 1 Then
            dgvF1Files.Columns(0).HeaderText = dgvF1Files.Rows.Count & StringLookup.GetString2(-871726659)
        Else
            dgvF1Files.Columns(0).HeaderText = dgvF1Files.Rows.Count & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Builds the title from the count, a joining text, a mode text and the suffix for the count.
    ''' szMode is the first mode text when cboC1TargetFileType has index 0 and the second for any
    ''' other index, including -1 when nothing is selected, so its initial value is always
    ''' overwritten. For example, 2 rows with index 1 give "2", the joining text, the second mode
    ''' text and the suffix used for counts above 1.
    ''' </summary>
    Private Sub UpdateFileHeaderC1()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If cboC1TargetFileType.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If dgvC1Files.Rows.Count <= 1 Then
            dgvC1Files.Columns(0).HeaderText = dgvC1Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            dgvC1Files.Columns(0).HeaderText = dgvC1Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateFileHeaderC1, driven by cboC2TargetFileType for dgvC2Files.
    ''' </summary>
    Private Sub UpdateFileHeaderC2()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If cboC2TargetFileType.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If dgvC2Files.Rows.Count <= 1 Then
            dgvC2Files.Columns(0).HeaderText = dgvC2Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            dgvC2Files.Columns(0).HeaderText = dgvC2Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateFileHeaderC1, driven by cboC3TargetFileType for dgvC3Files, and
    ''' refreshed after paths are added.
    ''' </summary>
    Private Sub UpdateFileHeaderC3()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If cboC3TargetFileType.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If dgvC3Files.Rows.Count <= 1 Then
            dgvC3Files.Columns(0).HeaderText = dgvC3Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            dgvC3Files.Columns(0).HeaderText = dgvC3Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateFileHeaderC1, driven by cboC4TargetFileType for dgvC4Files.
    ''' </summary>
    Private Sub UpdateFileHeaderC4()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If cboC4TargetFileType.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If dgvC4Files.Rows.Count <= 1 Then
            dgvC4Files.Columns(0).HeaderText = dgvC4Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            dgvC4Files.Columns(0).HeaderText = dgvC4Files.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

#End Region


End Class
