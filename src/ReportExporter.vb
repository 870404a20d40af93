' Counts the data rows in each sheet of a list of workbook files and writes one summary record per
' sheet to a separated text file. StartExport deletes any old output, writes the title line and
' starts CollectCounts on a background thread, returning before any sheet is read. CollectCounts
' walks the files and their sheets, calls WriteSheetCount for each pair, and reports progress and
' errors through AppUtils.SendCommand. WriteSheetCount opens its own OLE DB connection for each
' sheet and appends to the file at _outputPath. All three share that file and the running
' DataCount total.
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading

Public NotInheritable Class ReportExporter

#Region " 變數宣告 "
    '從JigWork取得
    Public MainForm As JigWork.frmMain
    Public _sourceFiles As New ArrayList         '儲存資料檔清單 (包含完整路徑)
    ''' <summary>
    ''' When True, CollectCounts asks each source file for its own sheet names; when False, every
    ''' file is read with the same names from _selectedSheets.
    ''' </summary>
    Public _scanFileSheets As Boolean = True
    Public _selectedSheets As New ArrayList
    Public _outputPath As String = String.Empty '用於儲存匯出資料檔的完整路徑
    Public _outputMode As AppUtils.DataSpec = AppUtils.DataSpec.True_xls
    ''' <summary>
    ''' Joins the fields of each output record and, in CSV mode, the column names inside the last
    ''' field.
    ''' </summary>
    Public _separator As String = StringLookup.GetString2(-871701440)
    ''' <summary>
    ''' Of the three values, only ByFolder makes CollectCounts act after collection; ByFileName and
    ''' ByNone do nothing there.
    ''' </summary>
    Public _postAction As ReportAction = ReportAction.ByFolder
    Public _outputFormat As AppUtils.OutputFormat = AppUtils.OutputFormat.CSV
    Public Enum ReportAction
        ByFileName
        ByFolder
        ByNone
    End Enum

    '不由JigWork取得
    Dim CombinedExcelName As String = StringLookup.GetString2(-871699557)
    ''' <summary>
    ''' Running row total across every sheet written so far, written as the sixth field of each
    ''' record; a 40-row sheet followed by a 25-row sheet writes 40 and then 65.
    ''' </summary>
    Dim DataCount As Integer = 0
    ''' <summary>
    ''' Holds the single background collection thread started by StartExport.
    ''' </summary>
    Dim GetDataThread As Threading.Thread
#End Region

    ''' <summary>
    ''' Clears all settings, but leaves MainForm and any running collection thread as they are.
    ''' </summary>
    Public Sub Reset()
        ClearSettings()
    End Sub

    Private Sub ClearSettings()
        _sourceFiles.Clear()
        _scanFileSheets = True
        _selectedSheets.Clear()
        _outputPath = String.Empty
        _outputMode = AppUtils.DataSpec.True_xls
        _separator = StringLookup.GetString2(-871701440)
        _outputFormat = AppUtils.OutputFormat.CSV
        CombinedExcelName = StringLookup.GetString2(-871699557)
        ' DataCount is set to zero only here, so calling StartExport again without Reset keeps
        ' adding to the previous run's total.
        DataCount = 0
        _postAction = ReportAction.ByFolder
    End Sub

    '匯出data/log報表
    Public Function StartExport() As AppUtils.ResultCode
        '決定目的資料檔格式,如果已存在先刪除掉
        Dim titles As New ArrayList
        If GetDataThread IsNot Nothing Then
            ' A previous collection thread that still exists is aborted, which raises
            ' ThreadAbortException in it, and then it is replaced. This comes first, so that it
            ' cannot write into the new output file.
            GetDataThread.Abort()
            GetDataThread = Nothing
        End If
        Try
            ' The old file is removed so that CreateNewFile starts from nothing; a failed delete
            ' returns DelExcelError before anything is written.
            If File.Exists(_outputPath) Then File.Delete(_outputPath)
        Catch ex As Exception
            Return AppUtils.ResultCode.DelExcelError
        End Try
        ' CSV mode gets ten titles, matching the ten fields WriteSheetCount writes per record in
        ' that mode; other modes get the first seven, matching their seven-field records.
        If _outputMode = AppUtils.DataSpec.CSV Then
            titles.Add(StringLookup.GetString2(-871697797))
            titles.Add(StringLookup.GetString2(-871700155))
            titles.Add(StringLookup.GetString2(-871700139))
            titles.Add(StringLookup.GetString2(-871697901))
            titles.Add(StringLookup.GetString2(-871700123))
            titles.Add(StringLookup.GetString2(-871700112))
            titles.Add(StringLookup.GetString2(-871700204))
            titles.Add(StringLookup.GetString2(-871700185))
            titles.Add(StringLookup.GetString2(-871700168))
            titles.Add(StringLookup.GetString2(-871700015))
        Else
            titles.Add(StringLookup.GetString2(-871697797))
            titles.Add(StringLookup.GetString2(-871700155))
            titles.Add(StringLookup.GetString2(-871700139))
            titles.Add(StringLookup.GetString2(-871697901))
            titles.Add(StringLookup.GetString2(-871700123))
            titles.Add(StringLookup.GetString2(-871700112))
            titles.Add(StringLookup.GetString2(-871700204))
        End If
        ' The title file is created with DataSpec.CSV whatever _outputMode is, and any result
        ' other than Success is returned to the caller as FileNotFound.
        If AppUtils.ExportWriter.CreateNewFile(_outputPath, AppUtils._useByteOrderMark, AppUtils.DataSpec.CSV, String.Empty, titles, String.Empty, _separator, StringLookup.GetString2(-871701487)) <> AppUtils.ResultCode.Success Then Return AppUtils.ResultCode.FileNotFound
        '------------------------準備產生新檔案end-----------------------------------
        '開始收集資料
        GetDataThread = New Thread(AddressOf CollectCounts)
        ' As a background thread it does not keep the process alive if the application closes
        ' during an export.
        GetDataThread.IsBackground = True
        GetDataThread.Start()
        ' Success here only means the file was prepared and collection started; the end of the run
        ' is signalled later by the Main message at the end of CollectCounts.
        Return AppUtils.ResultCode.Success
    End Function

    '匯出csv/xls檔案
    Private Sub CollectCounts()
        Dim Index As Integer
        Dim sheets As ArrayList = Nothing
        Dim result As AppUtils.ResultCode
        Dim sheetLabel As String = String.Empty
        Dim baseName As String = String.Empty
        For Each sourceFile As String In _sourceFiles
            ' Index is checked before it is incremented, so an unregistered edition processes
            ' files 1 to 10 and stops when it reaches the eleventh.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered AndAlso Index >= 10 Then Exit For
            ' Index is the 1-based file number; every sheet of the same file writes it as the
            ' first field of its record.
            Index += 1
            '步驟1
            AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871701096) & Index & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))
            If _scanFileSheets Then
                '刪去上一個集合
                If sheets Is Nothing Then '第一次
                    sheets = New ArrayList
                Else '第二次開始
                    sheets.Clear()
                End If
                '取得下一個集合
                result = AppUtils._database.GetTableNames(sourceFile, sheets)
                ' Only GetTitleError skips the file. Other results go on with whatever sheets holds.
                If result = AppUtils.ResultCode.GetTitleError Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871699529))
                    Continue For
                End If
            Else
                ' sheets now refers to the same list as _selectedSheets rather than a copy.
                sheets = _selectedSheets
            End If
            '步驟2
            For Each sheet As String In sheets
                ' The raw name sheet goes into the query, and the trimmed copy goes to the log and
                ' the output line.
                sheetLabel = sheet
                AppUtils.TrimSlashes(sheetLabel)
                AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871697880) & sheetLabel & StringLookup.GetString2(-871701264))
                result = WriteSheetCount(Index, sourceFile, sheet, sheetLabel)
                ' Used only by the log messages below.
                baseName = Path.GetFileNameWithoutExtension(sourceFile)
                ' Success logs nothing; each failure is logged and the loop goes on with the next
                ' sheet, so one bad sheet does not stop the export.
                Select Case result
                    Case AppUtils.ResultCode.Success
                    Case AppUtils.ResultCode.GetTitleError
                        AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871697268))
                    Case AppUtils.ResultCode.GetTestNumber
                        AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871697086) & sheetLabel & StringLookup.GetString2(-871697052) & baseName & StringLookup.GetString2(-871701264))
                    Case Else
                        AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871697118) & baseName & StringLookup.GetString2(-871701503) & sheetLabel & StringLookup.GetString2(-871701264))
                End Select
            Next
        Next
        ' Runs on the collection thread once every file has been processed.
        If _postAction = ReportAction.ByFolder Then
            MainForm.DoShowAnalysisReport(Application.StartupPath & StringLookup.GetString2(-871697716), False)
        End If

        AppUtils.SendCommand(AppUtils.MessageKind.Section, StringLookup.GetString2(-871700934))
        ' The Main message with empty text is the last step and marks the end of the run.
        AppUtils.SendCommand(AppUtils.MessageKind.Main, String.Empty)
    End Sub

    '匯出測試資料/記錄/參數檔
    Private Function WriteSheetCount(ByVal RowNumber As Integer, ByVal sourceFile As String, ByVal sheet As String, ByVal sheetLabel As String) As AppUtils.ResultCode
        Dim OLEDBConnection As OleDbConnection = Nothing 'Excel檔連線
        Dim OLEDBCommand As OleDbCommand = Nothing 'Excel檔執行參數
        Dim ColumnList As New ArrayList 'SourceData檔中所有的參數
        Dim out As AppUtils.ResultCode
        Dim Stream As StreamWriter = Nothing
        Dim lineStr As String = String.Empty
        Dim IntbDataCount As Integer = 0        '本資料表各有幾筆
        Dim LineCount As Integer
        Dim ColumnCount As Integer
        Dim ColumnListStr As String = String.Empty

        ' CSV and OLEDB modes read the real column names and join them with _separator into
        ' ColumnListStr; with a comma as separator, names A, B and C give "A,B,C" of length 5.
        ' Other modes only need a column count.
        If _outputMode = AppUtils.DataSpec.CSV Or _outputMode = AppUtils.DataSpec.OLEDB Then
            out = AppUtils._database.GetColumnNames(sourceFile, sheet, ColumnList)
            If out = AppUtils.ResultCode.Success Then
                For LineCount = 0 To ColumnList.Count - 1
                    If ColumnListStr = String.Empty Then
                        ColumnListStr = ColumnList(LineCount)
                    Else
                        ColumnListStr = ColumnListStr & _separator & ColumnList(LineCount)
                    End If
                Next
            Else
                ' A failed column lookup is passed straight back so that CollectCounts can log it.
                Return out
            End If
        Else
            out = AppUtils._database.GetColumnCount(sourceFile, sheet, ColumnCount)
            If out = AppUtils.ResultCode.Success Then
                ' In non-CSV modes the entries are synthetic names numbered from 1 up to
                ' ColumnCount.
                For index As Integer = 1 To ColumnCount
                    ColumnList.Add(StringLookup.GetString2(-871701505) & index)
                Next
            Else
                Return out
            End If
        End If

        ' Only two file extensions are accepted. Each has two connection strings, one for CSV and
        ' OLEDB modes and one for the rest. Any other extension returns ExcelFileTypeNotSupport
        ' before a connection exists.
        Dim fileTypeString As String = IO.Path.GetExtension(sourceFile).ToLower
        If fileTypeString = StringLookup.GetString2(-871696947) Then
            If _outputMode = AppUtils.DataSpec.OLEDB Or _outputMode = AppUtils.DataSpec.CSV Then
                OLEDBConnection = New OleDbConnection(StringLookup.GetString2(-871696943) & sourceFile & StringLookup.GetString2(-871697010))
            Else
                OLEDBConnection = New OleDbConnection(StringLookup.GetString2(-871696943) & sourceFile & StringLookup.GetString2(-871696822))
            End If
        ElseIf fileTypeString = StringLookup.GetString2(-871696875) Then
            If _outputMode = AppUtils.DataSpec.OLEDB Or _outputMode = AppUtils.DataSpec.CSV Then
                OLEDBConnection = New OleDbConnection(StringLookup.GetString2(-871696872) & sourceFile & StringLookup.GetString2(-871696684))
            Else
                OLEDBConnection = New OleDbConnection(StringLookup.GetString2(-871696872) & sourceFile & StringLookup.GetString2(-871696764))
            End If
        Else
            Return AppUtils.ResultCode.ExcelFileTypeNotSupport
        End If
        Try
            OLEDBConnection.Open()
            If OLEDBCommand Is Nothing Then OLEDBCommand = New OleDbCommand
            OLEDBCommand.Connection = OLEDBConnection
            ' The query text ends differently depending on whether the sheet name already ends
            ' with one of two suffixes; the names are placed into the text as they are, without
            ' parameters.
            If sheet.EndsWith(StringLookup.GetString2(-871702208)) Or sheet.EndsWith(StringLookup.GetString2(-871696725)) Then
                ' The count query uses the first entry of ColumnList, so that list must not
                ' be empty.
                OLEDBCommand.CommandText = StringLookup.GetString2(-871697687) & ColumnList(0) & StringLookup.GetString2(-871697787) & sheet & StringLookup.GetString2(-871701264)
            Else
                OLEDBCommand.CommandText = StringLookup.GetString2(-871697687) & ColumnList(0) & StringLookup.GetString2(-871697787) & sheet & StringLookup.GetString2(-871696708)
            End If
            ' The scalar result is converted to Integer; a value that cannot convert raises an
            ' exception, and the sheet is then reported as UnexpectedError.
            IntbDataCount = OLEDBCommand.ExecuteScalar
            DataCount += IntbDataCount
            ' The writer opens in append mode, so each record lands after the title line and the
            ' earlier records.
            Stream = New StreamWriter(_outputPath, True, AppUtils.GetTextEncoding)
            ' An empty sheet whose only column has one specific name gets a record of placeholder
            ' text in place of counts, with ten fields whatever the mode.
            If (IntbDataCount = 0 And ColumnList.Count = 1) And ColumnList(0) = StringLookup.GetString2(-871697772) Then
                lineStr = RowNumber & _separator & Path.GetFileName(sourceFile) & _separator & sourceFile & _separator & sheetLabel & _separator & _
                                    StringLookup.GetString2(-871697763) & _separator & DataCount & _separator & StringLookup.GetString2(-871697763) & _separator & StringLookup.GetString2(-871697763) & _separator & StringLookup.GetString2(-871697763) & _separator & StringLookup.GetString2(-871697763)
            Else
                ' Only CSV mode adds the column count, the length of the joined names, and the
                ' names wrapped in a quoting string; the seventh field is one looked-up label in
                ' CSV mode and another in the other modes.
                If _outputMode = AppUtils.DataSpec.CSV Then
                    lineStr = RowNumber & _separator & Path.GetFileName(sourceFile) & _separator & sourceFile & _separator & sheetLabel & _separator & _
                                        IntbDataCount & _separator & DataCount & _separator & IIf(_outputMode = AppUtils.DataSpec.CSV, StringLookup.GetString2(-871700071), StringLookup.GetString2(-871700063)) & _separator & ColumnList.Count & _separator & ColumnListStr.Length & _separator & StringLookup.GetString2(-871701432) & ColumnListStr & StringLookup.GetString2(-871701432)
                Else
                    lineStr = RowNumber & _separator & Path.GetFileName(sourceFile) & _separator & sourceFile & _separator & sheetLabel & _separator & _
                                        IntbDataCount & _separator & DataCount & _separator & IIf(_outputMode = AppUtils.DataSpec.CSV, StringLookup.GetString2(-871700071), StringLookup.GetString2(-871700063))
                End If
            End If

            ' The string written ahead of each record is the same one passed as the last argument
            ' to CreateNewFile.
            Stream.Write(StringLookup.GetString2(-871701487))
            Stream.Write(lineStr)
            Stream.Close()
            Stream.Dispose()
            Return AppUtils.ResultCode.Success
        Catch ex As Exception
            ' A workbook that is locked, damaged or lacks the sheet fails here; the caller logs it
            ' as a failed sheet.
            Return AppUtils.ResultCode.UnexpectedError
        Finally
            ' The connection and the command serve this sheet only.
            If OLEDBCommand IsNot Nothing Then OLEDBCommand.Dispose()
            ' The connection always exists here, because every path that leaves it unset returns
            ' before the Try.
            OLEDBConnection.Close()
            OLEDBConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Builds the text from two looked-up strings placed on either side of the number 10.
    ''' </summary>
    Public Function GetLineEnding() As String
        Return StringLookup.GetString2(-871697755) & 10 & StringLookup.GetString2(-871697609)
    End Function
End Class
