Imports System.IO
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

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

#Region " Control Progress bar"
    Delegate Sub ReportStatusHandler(ByVal szText As String)


    ''' <summary>
    ''' Shows a status message in the elapsed label, switching to the UI thread first when needed.
    ''' Text is capped at 255 characters, so a 300-character message shows its first 255.
    ''' </summary>
    Sub DoStatusText(ByVal szText As String)
        If BottomStatusStrip.InvokeRequired Then
            Dim d As New ReportStatusHandler(AddressOf DoStatusText)
            Me.Invoke(d, New Object() {szText})
        Else
            SyncLock _syncRoot
                If szText.Length >= 255 Then
                    Me.ElapsedLabel.Text = szText.Substring(0, 255)
                Else
                    Me.ElapsedLabel.Text = szText
                End If
            End SyncLock
        End If
    End Sub


#End Region

#Region " DoE1LoadAllWorksheets"
    Delegate Sub PopulateListHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)

    ''' <summary>
    ''' Fills the sheet combo for the first file list. Background loaders call it, so it re-enters
    ''' itself on the UI thread through Invoke before it touches any control.
    ''' </summary>
    Sub DoE1LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If CB_E1Sheetname.InvokeRequired Then
            Dim d As New PopulateListHandler(AddressOf DoE1LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            Dim iLen As Integer = 26
            ' Names of 26 or more characters show only their first 23, with "..." on both sides. A
            ' 30-character name becomes 3 + 23 + 3 = 29 characters. Shorter names are shown whole,
            ' followed by " (*)".
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                CountLabel2.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                CountLabel2.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            CB_E1Sheetname.Items.Clear()
            SelectedList.Items.Clear()

            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimQuotes(szSheetName)
                If Not CB_E1Sheetname.Items.Contains(szSheetName) Then
                    CB_E1Sheetname.Items.Add(szSheetName)
                    ' The key is the name as shown in the list and the value is the entry as the
                    ' reader returned it. The Contains check above keeps duplicates out of the
                    ' list, and the dictionary was cleared before this call, so Add does not meet
                    ' a key twice.
                    _delimiterNames.Add(szSheetName, data)
                End If
            Next
        End If
    End Sub
#End Region

#Region "DoE2LoadAllWorksheets"
    Delegate Sub RefreshListHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
    ''' <summary>
    ''' Same steps as the first list, for the second file list and its own lookup.
    ''' </summary>
    Sub DoE2LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If CompletedList.InvokeRequired Then
            Dim d As New RefreshListHandler(AddressOf DoE2LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            Dim iLen As Integer = 26
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                txt_E2excelPath.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                txt_E2excelPath.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            CompletedList.Items.Clear()
            PendingList.Items.Clear()
            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimQuotes(szSheetName)
                If Not CompletedList.Items.Contains(szSheetName) Then
                    CompletedList.Items.Add(szSheetName)
                    _encodingNames.Add(szSheetName, data)
                End If
            Next
        End If

    End Sub

#End Region


#Region "DoE3LoadAllWorksheets"
    Delegate Sub ReloadItemsHandler(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
    ''' <summary>
    ''' Same steps as the first list, for the third file list and its PathLookup.
    ''' </summary>
    Sub DoE3LoadAllWorksheets(ByVal szExcelFilePath As String, ByVal alSheetname As ArrayList)
        If GetTargetList.InvokeRequired Then
            Dim d As New ReloadItemsHandler(AddressOf DoE3LoadAllWorksheets)
            Me.Invoke(d, New Object() {szExcelFilePath, alSheetname})
        Else
            Dim szSheetName As String = String.Empty
            Dim iLen As Integer = 26
            If Path.GetFileName(szExcelFilePath).Length >= iLen Then
                GetPreviewLabel.Text = "..." + Path.GetFileName(szExcelFilePath).Substring(0, iLen - 3) + "..."
            Else
                GetPreviewLabel.Text = "..." + Path.GetFileName(szExcelFilePath) + " (*)"
            End If
            GetTargetList.Items.Clear()
            GetSourceList.Items.Clear()

            For Each data As String In alSheetname
                szSheetName = data
                AppUtils.TrimQuotes(szSheetName)
                If Not GetTargetList.Items.Contains(szSheetName) Then
                    GetTargetList.Items.Add(szSheetName)
                    PathLookup.Add(szSheetName, data)
                End If
            Next
        End If

    End Sub

#End Region

#Region "Main Display"
    Delegate Sub ShowMessageHandler(ByVal szEncoding As String)

    ''' <summary>
    ''' Shows text in the second status label, switching to the UI thread first when needed, under
    ''' the same lock as DoStatusText.
    ''' </summary>
    Sub DoStatusEncodingText(ByVal szEncoding As String)
        If BottomStatusStrip.InvokeRequired Then
            Dim d As New ShowMessageHandler(AddressOf DoStatusEncodingText)
            Me.Invoke(d, New Object() {szEncoding})
        Else
            SyncLock _syncRoot
                GetToolStripStatusLabel01.Text = szEncoding
            End SyncLock
        End If
    End Sub

    Delegate Sub AddColoredLineHandler(ByVal iThreadid As Integer, ByVal szData As String, ByVal TextColor As Color, ByVal bDisplayDateTime As Boolean, ByVal bDisplayCrLf As Boolean)
    Sub DoMainDisplay(ByVal iThreadid As Integer, ByVal szData As String, ByVal TextColor As Color, ByVal bDisplayDateTime As Boolean, ByVal bDisplayCrLf As Boolean)
        If OutputTextBox.InvokeRequired Then
            Try
                Dim d As New AddColoredLineHandler(AddressOf DoMainDisplay)
                ' Invoke errors, such as when the form's handle no longer exists, are swallowed so
                ' a worker thread that logs never faults because of the log.
                Me.Invoke(d, New Object() {iThreadid, szData, TextColor, bDisplayDateTime, bDisplayCrLf})
            Catch ex As Exception
            End Try

        Else
            Try

                Dim szMsg As String = String.Empty
                Dim iHalfPos As Integer


                ' Once the log reaches 24000 characters, only its newer half is kept, so the box
                ' never grows without bound. For example, 24001 characters gives a half of 12000,
                ' the cut starts at 12001, and the last 12000 characters remain.
                If OutputTextBox.TextLength >= 24000 Then
                    iHalfPos = OutputTextBox.TextLength \ 2
                    OutputTextBox.Text = OutputTextBox.Text.Substring(OutputTextBox.TextLength - iHalfPos, iHalfPos)
                    ' Putting the caret back at the end after replacing Text lets ScrollToCaret
                    ' below show the newest line instead of the top.
                    OutputTextBox.SelectionStart = OutputTextBox.TextLength
                End If


                If bDisplayDateTime Then
                    ' Timestamps use 24-hour time with milliseconds. One more space follows the
                    ' stamp's own trailing space, so two spaces separate it from the text.
                    szMsg = Now.ToString("[HH:mm:ss.fff] ")
                    OutputTextBox.AppendText(szMsg)
                    szMsg = szMsg & " "
                    OutputTextBox.AppendText(" ")
                End If

                szMsg = szMsg & szData
                OutputTextBox.AppendText(szData)

                If bDisplayCrLf Then
                    szMsg = szMsg & vbNewLine
                    OutputTextBox.AppendText(vbNewLine)
                End If


                OutputTextBox.ScrollToCaret()

            Catch ex As Exception
            End Try
        End If
    End Sub

#End Region

#Region "Config"
    Private Sub AddSelectedSheet(ByVal sender As System.Object, ByVal e As EventArgs)
        If CB_E1Sheetname.SelectedIndex >= 0 Then
            Dim szTextSelected As String = String.Empty
            ' The entry is added only if the checked list does not already contain it, so picking
            ' the same sheet twice has no effect.
            szTextSelected = CB_E1Sheetname.Items(CB_E1Sheetname.SelectedIndex).ToString
            If Not SelectedList.Items.Contains(szTextSelected) Then

                SelectedList.Items.Add(szTextSelected)

            End If
        End If
    End Sub

    Private Sub RemoveSelectedSheet(ByVal sender As System.Object, ByVal e As EventArgs)
        ' Only the highlighted entry is removed. Check marks do not decide what gets removed.
        If SelectedList.SelectedIndex >= 0 Then
            SelectedList.Items.RemoveAt(SelectedList.SelectedIndex)
        End If
    End Sub
    Private Sub ClearFileGrid(ByVal sender As System.Object, ByVal e As EventArgs)
        ' Auto-sizing is turned off before the rows are cleared, and the headers are rebuilt
        ' afterwards so they show a count of zero.
        FileGrid.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        FileGrid.Rows.Clear()
        GetFifthGridView.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        GetFifthGridView.Rows.Clear()
        UpdateFileCountHeader()
        UpdateFileGridHeader()
        ' Resetting to index 0 needs the combo to hold at least one item. Otherwise the assignment
        ' throws.
        GetComboBox7.SelectedIndex = 0
        CB_E1Sheetname.Items.Clear()
        SelectedList.Items.Clear()
    End Sub

    Private Sub ClearSecondFileGrid(ByVal sender As System.Object, ByVal e As EventArgs)
        ' Same clearing order as ClearFileGrid, for the second file list.
        GetSecondGridView.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        GetSecondGridView.Rows.Clear()
        GetFirstGridView.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
        GetFirstGridView.Rows.Clear()
        UpdateFileCountHeaderSecond()
        UpdateSecondGridHeader()
        GetComboBox8.SelectedIndex = 0
        CompletedList.Items.Clear()
        PendingList.Items.Clear()
    End Sub

    Private Sub RemoveSelectedFiles(ByVal sender As System.Object, ByVal e As EventArgs)
        Dim row As DataGridViewRow
        Dim t As Thread
        If FileGrid.SelectedRows.Count > 0 Then
            For Each row In FileGrid.SelectedRows
                FileGrid.Rows.Remove(row)
            Next
            ' This checks what remains selected after removal. Column 0 auto-sizes only while some
            ' selection is left.
            If FileGrid.SelectedRows.Count > 0 Then
                FileGrid.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
            Else
                FileGrid.Columns(0).AutoSizeMode = Windows.Forms.DataGridViewAutoSizeColumnMode.None
            End If
        End If
        UpdateFileCountHeader()
        If FileGrid.Rows.Count > 0 Then
            ' Sheet names for the first remaining file are re-read on a background thread so the
            ' form stays responsive. IsBackground keeps this thread from holding the process open
            ' on exit.
            t = New Thread(AddressOf LoadSheetsForFile1)
            t.IsBackground = True
            t.Start(FileGrid.Rows(0).Cells(0).Value)
        Else
            ' With no files left, the label is reset and both sheet lists are emptied, because no
            ' file remains to describe.
            CountLabel2.Text = StringLookup.GetString2(-871706103)
            CB_E1Sheetname.Items.Clear()
            SelectedList.Items.Clear()
        End If
    End Sub

#End Region

#Region "Load worksheets"

    ''' <summary>
    ''' Runs on a worker thread started with the file path as its argument. The display and
    ''' list-filling calls it makes move themselves onto the UI thread.
    ''' </summary>
    Private Sub LoadSheetsForFile1(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils.ExcelReader.ReadSheetNames(CStr(oExcelFilePath), alSheetname)
        ' The lookup is reset before the UI fill, which adds entries to it, so names from the
        ' previously loaded file never remain. The reset happens even when the read fails or is
        ' cancelled.
        If _delimiterNames Is Nothing Then
            _delimiterNames = New Dictionary(Of String, String)
        Else
            _delimiterNames.Clear()
        End If
        Select Case result
            Case AppUtils.ResultCode.Success
                DoE1LoadAllWorksheets(CStr(oExcelFilePath), alSheetname)
            ' A file that cannot be opened reports a failure and leaves the current sheet lists as
            ' they were. A cancelled read returns quietly, and any other result code does nothing.
            Case AppUtils.ResultCode.OpenFailed
                AppUtils.SendCommand(AppUtils.MessageKind.Failure, StringLookup.GetString2(-871726792))
                Exit Sub
            Case AppUtils.ResultCode.Cancelled
                Exit Sub
        End Select
    End Sub

    Private Sub LoadSheetsForFile2(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils.ExcelReader.ReadSheetNames(CStr(oExcelFilePath), alSheetname)
        ' Same reset rule as the first loader, applied to the second list's lookup.
        If _encodingNames Is Nothing Then
            _encodingNames = New Dictionary(Of String, String)
        Else
            _encodingNames.Clear()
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

    Private Sub LoadSheetsForFile3(ByVal oExcelFilePath As Object)
        Dim alSheetname As New ArrayList
        DoMainDisplay(0, StringLookup.GetString2(-871726729) & Path.GetFileName(CStr(oExcelFilePath)) & StringLookup.GetString2(-871726795), Color.Black, True, True)
        Dim result As AppUtils.ResultCode = AppUtils.ExcelReader.ReadSheetNames(CStr(oExcelFilePath), alSheetname)
        ' Same reset rule as the first loader, applied to PathLookup.
        If PathLookup Is Nothing Then
            PathLookup = New Dictionary(Of String, String)
        Else
            PathLookup.Clear()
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
    ''' Adds each non-empty path that column 0 does not already hold exactly. The work folder is
    ''' then taken from the first path in the array. An empty array makes that index throw, and the
    ''' catch ends the call without changing the folder or the header.
    ''' </summary>
    Private Sub AddFilePaths(ByVal szFiles As String())
        Dim bFound As Boolean
        Dim szFile As String
        Dim row As DataGridViewRow
        Try
            bFound = False
            For Each szFile In szFiles
                If szFile <> String.Empty Then
                    bFound = False
                    For Each row In GetDataGridView2.Rows
                        If row.Cells(0).Value = szFile Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    If Not bFound Then
                        GetDataGridView2.Rows.Add(szFile)
                    End If
                End If
            Next
            ' The folder comes from szFiles(0) even when that path was a duplicate and therefore
            ' not added.
            AppUtils._workFolder = Path.GetDirectoryName(szFiles(0))
            GetDataGridView2.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            UpdateSheetCountHeaderWithModeThird()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Grid headers"

    ''' <summary>
    ''' A count of 0 or 1 takes one suffix and 2 or more takes the other, so the header reads as the
    ''' count followed by the matching text.
    ''' </summary>
    Private Sub UpdateFileGridHeader()
        If GetFifthGridView.Rows.Count <= 1 Then
            GetFifthGridView.Columns(0).HeaderText = GetFifthGridView.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetFifthGridView.Columns(0).HeaderText = GetFifthGridView.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateSecondGridHeader()
        If GetFirstGridView.Rows.Count <= 1 Then
            GetFirstGridView.Columns(0).HeaderText = GetFirstGridView.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetFirstGridView.Columns(0).HeaderText = GetFirstGridView.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateThirdGridHeader()
        If SheetGridView.Rows.Count <= 1 Then
            SheetGridView.Columns(0).HeaderText = SheetGridView.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            SheetGridView.Columns(0).HeaderText = SheetGridView.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFourthGridHeader()
        If GetThirdGridView.Rows.Count <= 1 Then
            GetThirdGridView.Columns(0).HeaderText = GetThirdGridView.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetThirdGridView.Columns(0).HeaderText = GetThirdGridView.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateFifthGridHeader()
        If ResultsGrid.Rows.Count <= 1 Then
            ResultsGrid.Columns(0).HeaderText = ResultsGrid.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            ResultsGrid.Columns(0).HeaderText = ResultsGrid.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateSixthGridHeader()
        If GetSixthGridView.Rows.Count <= 1 Then
            GetSixthGridView.Columns(0).HeaderText = GetSixthGridView.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetSixthGridView.Columns(0).HeaderText = GetSixthGridView.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateSeventhGridHeader()
        If GetDataGridView1.Rows.Count <= 1 Then
            GetDataGridView1.Columns(0).HeaderText = GetDataGridView1.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetDataGridView1.Columns(0).HeaderText = GetDataGridView1.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateEighthGridHeader()
        If GetDataGridView3.Rows.Count <= 1 Then
            GetDataGridView3.Columns(0).HeaderText = GetDataGridView3.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            GetDataGridView3.Columns(0).HeaderText = GetDataGridView3.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    Private Sub UpdateNinthGridHeader()
        If ItemsGrid.Rows.Count <= 1 Then
            ItemsGrid.Columns(0).HeaderText = ItemsGrid.Rows.Count & StringLookup.GetString2(-871726766)
        Else
            ItemsGrid.Columns(0).HeaderText = ItemsGrid.Rows.Count & StringLookup.GetString2(-871726752)
        End If
    End Sub

    ''' <summary>
    ''' Same singular and plural rule, using the file-count suffixes.
    ''' </summary>
    Private Sub UpdateFileCountHeader()
        If FileGrid.Rows.Count <= 1 Then
            FileGrid.Columns(0).HeaderText = FileGrid.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            FileGrid.Columns(0).HeaderText = FileGrid.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    Private Sub UpdateFileCountHeaderSecond()
        If GetSecondGridView.Rows.Count <= 1 Then
            GetSecondGridView.Columns(0).HeaderText = GetSecondGridView.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            GetSecondGridView.Columns(0).HeaderText = GetSecondGridView.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    Private Sub UpdateFileCountHeaderThird()
        If GetRowsGrid.Rows.Count <= 1 Then
            GetRowsGrid.Columns(0).HeaderText = GetRowsGrid.Rows.Count & StringLookup.GetString2(-871726704)
        Else
            GetRowsGrid.Columns(0).HeaderText = GetRowsGrid.Rows.Count & StringLookup.GetString2(-871726686)
        End If
    End Sub

    ''' <summary>
    ''' Same rule, using the sheet-count suffixes.
    ''' </summary>
    Private Sub UpdateSheetCountHeader()
        If ArchiveGrid.Rows.Count <= 1 Then
            ArchiveGrid.Columns(0).HeaderText = ArchiveGrid.Rows.Count & StringLookup.GetString2(-871726659)
        Else
            ArchiveGrid.Columns(0).HeaderText = ArchiveGrid.Rows.Count & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' The mode text uses the index-0 wording only when the first combo item is selected. Any other
    ''' index, including -1 for no selection, gets the alternative. The initial value equals the
    ''' index-0 wording.
    ''' </summary>
    Private Sub UpdateSheetCountHeaderWithMode()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If GetSixthComboBox.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        ' The header is made from the count, a separator, the mode text and then the singular or
        ' plural sheet suffix.
        If GetFourthGridView.Rows.Count <= 1 Then
            GetFourthGridView.Columns(0).HeaderText = GetFourthGridView.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            GetFourthGridView.Columns(0).HeaderText = GetFourthGridView.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateSheetCountHeaderWithMode, driven by ModeComboBox for GetDataGrid01.
    ''' </summary>
    Private Sub UpdateSheetCountHeaderWithModeSecond()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If ModeComboBox.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If GetDataGrid01.Rows.Count <= 1 Then
            GetDataGrid01.Columns(0).HeaderText = GetDataGrid01.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            GetDataGrid01.Columns(0).HeaderText = GetDataGrid01.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateSheetCountHeaderWithMode, driven by GetComboBox1 for GetDataGridView2, and
    ''' refreshed after paths are added.
    ''' </summary>
    Private Sub UpdateSheetCountHeaderWithModeThird()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If GetComboBox1.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If GetDataGridView2.Rows.Count <= 1 Then
            GetDataGridView2.Columns(0).HeaderText = GetDataGridView2.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            GetDataGridView2.Columns(0).HeaderText = GetDataGridView2.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

    ''' <summary>
    ''' Same as UpdateSheetCountHeaderWithMode, driven by GetComboBox9 for ItemGrid.
    ''' </summary>
    Private Sub UpdateSheetCountHeaderWithModeFourth()
        Dim szMode As String = StringLookup.GetString2(-871726506)
        If GetComboBox9.SelectedIndex = 0 Then
            szMode = StringLookup.GetString2(-871726506)
        Else
            szMode = StringLookup.GetString2(-871726504)
        End If
        If ItemGrid.Rows.Count <= 1 Then
            ItemGrid.Columns(0).HeaderText = ItemGrid.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726659)
        Else
            ItemGrid.Columns(0).HeaderText = ItemGrid.Rows.Count & StringLookup.GetString2(-871699583) & szMode & StringLookup.GetString2(-871726527)
        End If
    End Sub

#End Region


End Class
