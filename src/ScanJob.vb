Imports System.IO
Imports System.Threading

''' <summary>
''' Writes each CSV file in Files into a worksheet through AppUtils._database on a background
''' thread: one workbook per file in OutputFolder (PerFile) or one workbook for all (OneFile). The
''' derived characters are set from the public choices in Start.
''' </summary>
Public NotInheritable Class ScanJob

    ''' <summary>
    ''' PerFile makes a new workbook in OutputFolder for each file; OneFile writes each file as its
    ''' own sheet of the workbook at OutputPath, named after the file.
    ''' </summary>
    Public Enum TargetKind
        PerFile = 0
        OneFile = 1
    End Enum

    Public Files As New ArrayList
    Public Target As TargetKind = TargetKind.PerFile
    Public OutputFolder As String = String.Empty
    ''' <summary>
    ''' Read only with PerFile; OneFile names each sheet after its source file.
    ''' </summary>
    Public CustomSheetName As Boolean = False
    Public SheetName As String = String.Empty
    Public OutputPath As String = String.Empty
    Public OutputFormat As AppUtils.OutputFormat = AppUtils.OutputFormat.Xls
    ''' <summary>
    ''' Secondary drops the file's first record before anything is written; the mode is also handed
    ''' to CreateTable.
    ''' </summary>
    Public HeaderMode As AppUtils.DataSpec = AppUtils.DataSpec.None
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public Delimiter As String = ","
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.None
    Public LineBreakText As String = String.Empty
    Public CommentChoice As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public CommentText As String = String.Empty
    Private _qualifier As String = """"
    Private _escape As String = """"
    Private _lineBreak As String = String.Empty
    Private _comment As String = String.Empty
    Private _extension As String = StringLookup.GetString2(-871696947)
    ''' <summary>
    ''' Taken from AppUtils._database when the job is created. ScanAll opens and closes it for each
    ''' file, including on every failure path.
    ''' </summary>
    Private _db As DatabaseHelper = AppUtils._database
    Private _worker As Thread

    ''' <summary>
    ''' Also resets the private derived fields, so a reset job holds the same values as a new one.
    ''' </summary>
    Public Sub Reset()
        Files.Clear()
        Target = TargetKind.PerFile
        OutputFolder = String.Empty
        CustomSheetName = False
        SheetName = String.Empty
        OutputPath = String.Empty
        OutputFormat = AppUtils.OutputFormat.Xls
        HeaderMode = AppUtils.DataSpec.None
        DelimiterChoice = AppUtils.FilterKind2.Comma
        Delimiter = ","
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        LineBreakChoice = AppUtils.EditionKind.None
        LineBreakText = String.Empty
        CommentChoice = AppUtils.FilterKind.None
        CommentText = String.Empty
        _qualifier = """"
        _escape = """"
        _lineBreak = String.Empty
        _comment = String.Empty
        _extension = StringLookup.GetString2(-871696947)
    End Sub

    ''' <summary>
    ''' Returns Success as soon as the thread starts. The outcome is reported only through
    ''' SendCommand messages, ending with Finished.
    ''' </summary>
    Public Function Start() As AppUtils.ResultCode
        ' A custom delimiter keeps the caller's Delimiter; None (automatic) reads any break.
        Delimiter = CsvSubtractor.DelimiterOf(DelimiterChoice, Delimiter)
        ' The escape comes after the qualifier because EscapeOf is handed the qualifier just
        ' chosen.
        _qualifier = CsvSubtractor.QualifierOf(QualifierChoice)
        _escape = CsvSubtractor.EscapeOf(EscapeChoice, _qualifier)
        _lineBreak = CsvSubtractor.LineBreakOf(LineBreakChoice, LineBreakText)
        _comment = CsvSubtractor.MarkerOf(CommentChoice, CommentText)

        ' The extension also picks the Jet or ACE connection in DatabaseHelper.Open.
        If OutputFormat = AppUtils.OutputFormat.Xls Then
            _extension = StringLookup.GetString2(-871696947)
        Else
            _extension = StringLookup.GetString2(-871696875)
        End If

        ' All derived values are fixed before the worker starts, and ScanAll reads them for the
        ' whole run.
        CsvSubtractor.StartWorker(_worker, AddressOf ScanAll)

        Return AppUtils.ResultCode.Success
    End Function

    ''' <summary>
    ''' Reads sourceFile with the chosen options: one list of fields per record, comment lines
    ''' dropped, empty lines kept as one empty field.
    ''' </summary>
    Friend Function ReadRows(ByVal sourceFile As String) As ArrayList
        Dim rows As New ArrayList
        Dim record As String = String.Empty
        ' A file that cannot be opened gives an empty list, which ScanAll turns into a one-column
        ' sheet with no records.
        If AppUtils.ExportWriter.OpenFile(sourceFile) <> AppUtils.ResultCode.Success Then
            Return rows
        End If
        ' Reading stops at the first result other than Success.
        Do While AppUtils.ExportWriter.ReadNextRecord(AppUtils.DataSpec.Whole, Delimiter, _qualifier, _escape, _lineBreak, False, record) = AppUtils.ResultCode.Success
            If Not CsvSubtractor.IsComment(record, _comment) Then rows.Add(CsvSubtractor.SplitRecord(record, Delimiter, _qualifier, _escape))
        Loop
        ' Reached only after OpenFile succeeded, so each open is matched by one close.
        AppUtils.ExportWriter.CloseFile()
        Return rows
    End Function

    Private Sub ScanAll()
        Dim fileCount As Integer = 0
        Dim rows As ArrayList
        Dim first As ArrayList
        Dim names As ArrayList
        Dim columnCount As Integer
        Dim baseName As String
        Dim workbook As String
        Dim sheet As String
        Dim suffix As Integer
        Dim rowIndex As Integer
        Dim written As Integer
        Dim total As Integer = 0

        For Each sourceFile As String In Files
            ' Unlicensed copies stop after 5 files. CsvSubtractor.DescribeLimits reports the same number.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso fileCount >= 5 Then
                Exit For
            End If
            fileCount += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "File " & CStr(fileCount) & ": " & sourceFile)

            Try
                If Not File.Exists(sourceFile) Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Skipped: the file does not exist.")
                    Continue For
                End If

                ' Row 1 of the sheet is the header (Primary) or the first data record; Secondary
                ' drops the header first.
                rows = ReadRows(sourceFile)
                ' Example: records H, A, B. With Primary, row 1 gets H and A and B are inserted.
                ' With Secondary, H is dropped, A goes to row 1 and B is inserted.
                If HeaderMode = AppUtils.DataSpec.Secondary AndAlso rows.Count > 0 Then rows.RemoveAt(0)
                first = Nothing
                If rows.Count > 0 Then
                    first = rows(0)
                    rows.RemoveAt(0)
                End If
                ' The width is that of the widest record, and at least 1. Example: records of 3, 2
                ' and 5 fields give 5 columns, and the shorter ones are padded.
                columnCount = 1
                If first IsNot Nothing Then columnCount = Math.Max(columnCount, first.Count)
                For Each row As ArrayList In rows
                    columnCount = Math.Max(columnCount, row.Count)
                Next
                names = CsvSubtractor.NumberedNames(StringLookup.GetString2(-871701505), columnCount)

                baseName = Path.GetFileNameWithoutExtension(sourceFile)
                If Target = TargetKind.PerFile Then
                    ' An existing workbook is never overwritten: a numbered name is taken instead.
                    workbook = CsvSubtractor.FreePath(OutputFolder, baseName, "(", ")", _extension)
                    If CustomSheetName Then
                        sheet = SheetName
                    Else
                        sheet = baseName
                    End If
                Else
                    ' In OneFile every file goes to the same workbook, so a later file can meet
                    ' the sheets of earlier ones and the loop below numbers its sheet.
                    workbook = OutputPath
                    sheet = baseName
                End If

                ' Excel sheet names hold at most 31 characters.
                If sheet.Length > 31 Then sheet = sheet.Substring(0, 31)
                ' A workbook that does not exist yet has no sheets to collide with.
                If File.Exists(workbook) Then
                    suffix = 0
                    baseName = sheet
                    ' Example: if Data is taken, Data(1) is tried, then Data(2). A 31-character
                    ' name is cut to 28 so that (1) still fits within 31.
                    Do While _db.TableExists(workbook, sheet) = AppUtils.ResultCode.SuccessCode
                        suffix += 1
                        sheet = "(" & CStr(suffix) & ")"
                        sheet = baseName.Substring(0, Math.Min(baseName.Length, 31 - sheet.Length)) & sheet
                    Loop
                End If

                AppUtils.SendCommand(AppUtils.MessageKind.Log, "Sheet " & sheet & " in " & Path.GetFileName(workbook) & ".")

                ' The third argument is True only when the workbook does not exist yet.
                If _db.Open(workbook, False, Not File.Exists(workbook)) <> AppUtils.ResultCode.SuccessCode Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Cannot open " & workbook & " for writing.")
                    ' Closed before moving on, so the next file starts with the helper closed.
                    _db.Close()
                    Continue For
                End If
                If _db.CreateTable(sheet, HeaderMode, names) <> AppUtils.ResultCode.SuccessCode Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Cannot create sheet " & sheet & " in " & Path.GetFileName(workbook) & ".")
                    _db.Close()
                    Continue For
                End If

                rowIndex = 0
                written = 0
                For Each row As ArrayList In rows
                    ' Unlicensed copies take at most 100 records from each file.
                    If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso rowIndex >= 100 Then
                        Exit For
                    End If
                    rowIndex += 1
                    ' Pad fills the row in place, giving the insert one value per column.
                    Pad(row, columnCount)
                    AppUtils.SendCommand(AppUtils.MessageKind.Progress, Path.GetFileName(sourceFile) & " > " & sheet & ": row " & CStr(rowIndex))
                    ' A failed insert is logged and the loop goes on to the next record.
                    If _db.ExecuteInsert(sheet, row) = AppUtils.ResultCode.SuccessCode Then
                        written += 1
                        total += 1
                    Else
                        AppUtils.SendCommand(AppUtils.MessageKind.Log, "Row " & CStr(rowIndex) & " of " & Path.GetFileName(sourceFile) & " could not be written.")
                    End If
                Next
                ' Closed before the second connection below is opened on the same workbook.
                _db.Close()

                ' CREATE TABLE wrote the column names as row 1; they are replaced by the first
                ' record on a connection that reads no header.
                If first IsNot Nothing Then
                    Pad(first, columnCount)
                    ' If this open fails, row 1 keeps the numbered names and no message is sent.
                    If _db.Open(workbook, True, False) = AppUtils.ResultCode.SuccessCode Then
                        If _db.UpdateRows(sheet, names, first, True) <> AppUtils.ResultCode.SuccessCode Then
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, "Row 1 of sheet " & sheet & " could not be written.")
                        End If
                    End If
                    _db.Close()
                End If

                ' written counts only inserted records, so the record placed in row 1 is not in
                ' it; total sums written over all files.
                AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(written) & " rows of " & Path.GetFileName(sourceFile) & " written to " & Path.GetFileName(workbook) & " (" & CStr(total) & " in all).")
            Catch ex As Exception
                ' Any exception ends this file: the helper is closed and the loop moves to the
                ' next file.
                _db.Close()
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "Stopped at " & Path.GetFileName(sourceFile) & ": " & ex.Message)
            End Try
        Next

        AppUtils.SendCommand(AppUtils.MessageKind.Log, "Conversion finished.")
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    ' ExecuteInsert and UpdateRows need exactly one value per column.
    Private Sub Pad(ByVal row As ArrayList, ByVal count As Integer)
        ' Rows longer than count are left as they are; ScanAll passes the widest width, so none
        ' are longer.
        While row.Count < count
            row.Add(String.Empty)
        End While
    End Sub

End Class
