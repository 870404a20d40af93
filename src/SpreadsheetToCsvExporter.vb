' Exports sheets of spreadsheet workbooks to delimited text files on a background thread, one
' output file per source workbook. Callers set the public fields, then call StartExport, which
' turns the enum choices into the delimiter, line-break, qualifier, escape and extension strings
' kept in fields, and starts ExportAll on a new thread. ExportAll walks Files, picks a free output
' path and hands each workbook to ExportFile, which reads each sheet through OLE DB and writes one
' line per row, calling WriteLineBreak before each line. Progress, log lines and completion are
' reported only through AppUtils.SendCommand, since StartExport returns before any work is done. A
' module at the end transforms a byte array in place with a keystream from a linear congruential
' generator.
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading

Public NotInheritable Class SpreadsheetToCsvExporter

    ''' <summary>
    ''' Paths of the workbooks to export, read in order by ExportAll; an unlicensed edition
    ''' processes only the first five.
    ''' </summary>
    Public Files As New ArrayList
    ''' <summary>
    ''' When True, each workbook's own sheet list from GetTableNames is exported; when False, every
    ''' workbook gets the SelectedSheets names, and ExportFile logs and skips the ones it lacks.
    ''' </summary>
    Public ScanSources As Boolean = True
    Public SelectedSheets As New ArrayList
    Public OutputFolder As String = String.Empty
    ''' <summary>
    ''' Picks both the connection string variant and how columns are found: NamedColumns and
    ''' WithHeader read column names from the sheet, Positional builds numbered names from the
    ''' column count.
    ''' </summary>
    Public FormatMode As AppUtils.DataSpec = AppUtils.DataSpec.Positional
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    ''' <summary>
    ''' Public, but StartExport overwrites it for every DelimiterChoice its Select lists, so a value
    ''' set here directly lasts only when DelimiterChoice holds some other value.
    ''' </summary>
    Public Delimiter As String = StringLookup.GetString2(-871701440)
    ''' <summary>
    ''' None suppresses the separator between rows in ExportFile; the other listed choices set
    ''' _lineBreak in StartExport.
    ''' </summary>
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.CrLf
    Private _lineBreak As String = StringLookup.GetString2(-871701487)
    Public QuoteMode As AppUtils.QuoteKind = AppUtils.QuoteKind.Always
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Private _qualifier As String = StringLookup.GetString2(-871701432)
    ''' <summary>
    ''' With DoubleQualifier a qualifier inside a value is escaped with the qualifier itself;
    ''' otherwise StartExport uses a separate escape string.
    ''' </summary>
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Private _escape As String = StringLookup.GetString2(-871701432)
    Public OutputFormat As AppUtils.OutputFormat = AppUtils.OutputFormat.CSV
    Private _extension As String = StringLookup.GetString2(-871699557)
    ''' <summary>
    ''' Set once a record has been written to the current output file; WriteLineBreak uses it to
    ''' skip the separator before the first record in Positional and NamedColumns modes.
    ''' </summary>
    Private _wroteRecord As Boolean = False
    ''' <summary>
    ''' Suppresses the separator in WriteLineBreak when True; cleared at every start and for every
    ''' file, and set only by UpdateEndsWithBreak.
    ''' </summary>
    Private _endsWithBreak As Boolean = False
    ''' <summary>
    ''' The single export thread; StartExport aborts a previous one before starting another.
    ''' </summary>
    Private _worker As Thread

    ''' <summary>
    ''' Returns the settings to their starting values, except that the line-break choice becomes
    ''' None with an empty break string, where the field initializers use CrLf; an export started
    ''' after Reset writes rows with no separator unless LineBreakChoice is set again.
    ''' </summary>
    Public Sub Reset()
        Files.Clear()
        ScanSources = True
        SelectedSheets.Clear()
        OutputFolder = String.Empty
        FormatMode = AppUtils.DataSpec.Positional
        DelimiterChoice = AppUtils.FilterKind2.Comma
        Delimiter = StringLookup.GetString2(-871701440)
        LineBreakChoice = AppUtils.EditionKind.None
        _lineBreak = String.Empty
        QuoteMode = AppUtils.QuoteKind.Always
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        _qualifier = StringLookup.GetString2(-871701432)
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        _escape = _qualifier
        _wroteRecord = False
        _endsWithBreak = False
        OutputFormat = AppUtils.OutputFormat.CSV
        _extension = StringLookup.GetString2(-871699557)
    End Sub

    ''' <summary>
    ''' Turns the enum settings into the strings the worker uses, then runs ExportAll on a
    ''' background thread and returns Success at once, whatever the export's outcome. Settings must
    ''' be final before this call, because the worker keeps reading the public fields while it runs.
    ''' </summary>
    Public Function StartExport() As AppUtils.ResultCode
        ' A DelimiterChoice not listed here keeps whatever Delimiter already holds.
        Select Case DelimiterChoice
            Case AppUtils.FilterKind2.Comma
                Delimiter = StringLookup.GetString2(-871701440)
            Case AppUtils.FilterKind2.Semicolon
                Delimiter = StringLookup.GetString2(-871701399)
            Case AppUtils.FilterKind2.Tab
                Delimiter = StringLookup.GetString2(-871701391)
            Case AppUtils.FilterKind2.Pipe
                Delimiter = StringLookup.GetString2(-871701383)
            Case AppUtils.FilterKind2.Period
                Delimiter = StringLookup.GetString2(-871701503)
        End Select

        ' No case for None, so _lineBreak keeps its earlier value; ExportFile never writes it in
        ' that mode.
        Select Case LineBreakChoice
            Case AppUtils.EditionKind.CrLf
                _lineBreak = StringLookup.GetString2(-871701487)
            Case AppUtils.EditionKind.Lf
                _lineBreak = StringLookup.GetString2(-871701478)
            Case AppUtils.EditionKind.Cr
                _lineBreak = StringLookup.GetString2(-871701470)
        End Select

        If OutputFormat = AppUtils.OutputFormat.CSV Then
            _extension = StringLookup.GetString2(-871699557)
        Else
            _extension = StringLookup.GetString2(-871699539)
        End If

        If QualifierChoice = AppUtils.ScopeKind.DoubleQuote Then
            _qualifier = StringLookup.GetString2(-871701432)
        Else
            _qualifier = StringLookup.GetString2(-871701416)
        End If

        If EscapeChoice = AppUtils.GroupKind.DoubleQualifier Then
            _escape = _qualifier
        Else
            _escape = StringLookup.GetString2(-871701495)
        End If

        _wroteRecord = False
        _endsWithBreak = False

        ' Aborting raises ThreadAbortException in the old worker, so ExportFile's Finally block
        ' still closes that workbook's reader, connection and writer.
        If _worker IsNot Nothing Then
            _worker.Abort()
            _worker = Nothing
        End If

        _worker = New Thread(AddressOf ExportAll)
        ' A background thread does not keep the process alive, so closing the application ends an
        ' unfinished export.
        _worker.IsBackground = True
        _worker.Start()

        Return AppUtils.ResultCode.Success
    End Function

    ''' <summary>
    ''' Runs on the worker thread: exports each path in Files to its own output file and ends with a
    ''' log line and a Finished message. ExportFile's result is not inspected, so one failed
    ''' workbook does not stop the rest.
    ''' </summary>
    Private Sub ExportAll()
        Dim sheets As ArrayList = Nothing
        Dim result As AppUtils.ResultCode
        Dim fileCount As Integer = 0
        Dim suffix As Integer
        Dim target As String = String.Empty
        suffix = 0

        For Each sourceFile As String In Files
            ' Checked before the count is raised, so an unlicensed edition exports files one to
            ' five and stops at the sixth.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso fileCount >= 5 Then
                Exit For
            End If
            fileCount += 1
            ' Per-file state, so the first row of each output file gets no leading separator in
            ' Positional and NamedColumns modes.
            _wroteRecord = False
            _endsWithBreak = False
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871701096) & CStr(fileCount) & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))

            If ScanSources Then
                ' The scanned list is created once and cleared for each file, so names from the
                ' previous workbook are not carried over.
                If sheets Is Nothing Then
                    sheets = New ArrayList
                Else
                    sheets.Clear()
                End If
                result = AppUtils._database.GetTableNames(sourceFile, sheets)
                ' Without the driver the workbook is skipped with a log line and no output file.
                If result = AppUtils.ResultCode.DriverMissing Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                    Continue For
                End If
            Else
                ' Every file is exported with the same list object, SelectedSheets.
                sheets = SelectedSheets
            End If

            ' Finds the first free output name: the plain name in OutputFolder first, then
            ' numbered variants with suffix 1, 2 and so on. If the plain name and suffix 1 both
            ' exist, the loop ends with suffix 2 and the export goes there, so an existing file is
            ' not chosen.
            suffix = 0
            Do
                If suffix = 0 Then
                    target = OutputFolder & StringLookup.GetString2(-871701495) & Path.GetFileNameWithoutExtension(sourceFile) & StringLookup.GetString2(-871701503) & _extension
                Else
                    target = OutputFolder & StringLookup.GetString2(-871701495) & Path.GetFileNameWithoutExtension(sourceFile) & StringLookup.GetString2(-871702200) & CStr(suffix) & StringLookup.GetString2(-871697286) & _extension
                End If
                If Not File.Exists(target) Then
                    Exit Do
                End If
                suffix += 1
            Loop

            ' A numbered name means an earlier output was present; the log shows the path actually
            ' used.
            If suffix > 0 Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698377) & _extension.ToUpper() & StringLookup.GetString2(-871698228) & _extension.ToUpper() & StringLookup.GetString2(-871698208) & target & StringLookup.GetString2(-871701264))
            End If

            ExportFile(sourceFile, sheets, target)
        Next

        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871700934))
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    ''' <summary>
    ''' Exports the listed sheets of one workbook into the single file at target, appending rows
    ''' sheet after sheet. Returns early with FileNotFound, DriverMissing, UnsupportedFormat,
    ''' CreateFailed or a failed column lookup status; an exception outside the sheet loop gives
    ''' UnexpectedError. The Finally block releases the reader, command, connection and writer on
    ''' every path.
    ''' </summary>
    Private Function ExportFile(sourceFile As String, sheets As ArrayList, target As String) As AppUtils.ResultCode
        Dim columnCount As Integer
        Dim result As AppUtils.ResultCode
        Dim workbookSheets As ArrayList
        Dim columns As ArrayList
        Dim command As OleDbCommand = Nothing
        Dim connection As OleDbConnection = Nothing
        Dim status As AppUtils.ResultCode
        Dim position As Integer
        Dim rowIndex As Integer
        Dim totalRows As Integer
        Dim sheetRows As Integer
        Dim reader As OleDbDataReader = Nothing
        Dim writer As StreamWriter = Nothing
        Dim line As String
        Dim sheetLabel As String
        Dim value As String

        Try
            ' Only this existence test uses the trimmed path; everything after uses the path as
            ' given.
            If Not File.Exists(sourceFile.Trim()) Then
                Return AppUtils.ResultCode.FileNotFound
            End If

            connection = Nothing
            command = Nothing
            reader = Nothing
            columns = New ArrayList
            writer = Nothing
            line = String.Empty
            value = String.Empty
            sheetRows = 0
            totalRows = 0
            workbookSheets = New ArrayList
            sheetLabel = String.Empty

            workbookSheets.Clear()
            ' The workbook's real sheet names, used only to check each requested name before it is
            ' queried.
            status = AppUtils._database.GetTableNames(sourceFile, workbookSheets)
            If status = AppUtils.ResultCode.DriverMissing Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                Return status
            End If

            ' The extension picks the connection string family and FormatMode picks its variant;
            ' any other extension returns before a connection is opened.
            Dim extension As String = Path.GetExtension(sourceFile).ToLower()
            If extension = StringLookup.GetString2(-871696947) Then
                If FormatMode = AppUtils.DataSpec.NamedColumns Or FormatMode = AppUtils.DataSpec.WithHeader Then
                    connection = New OleDbConnection(StringLookup.GetString2(-871696943) & sourceFile & StringLookup.GetString2(-871698186))
                Else
                    connection = New OleDbConnection(StringLookup.GetString2(-871696943) & sourceFile & StringLookup.GetString2(-871698250))
                End If
            ElseIf extension = StringLookup.GetString2(-871696875) Then
                If FormatMode = AppUtils.DataSpec.NamedColumns Or FormatMode = AppUtils.DataSpec.WithHeader Then
                    connection = New OleDbConnection(StringLookup.GetString2(-871696872) & sourceFile & StringLookup.GetString2(-871696684))
                Else
                    connection = New OleDbConnection(StringLookup.GetString2(-871696872) & sourceFile & StringLookup.GetString2(-871696764))
                End If
            Else
                Return AppUtils.ResultCode.UnsupportedFormat
            End If

            connection.Open()
            If command Is Nothing Then
                command = New OleDbCommand()
            End If
            command.Connection = connection

            ' Each sheet runs in its own Try, so a failing sheet is logged and the next one is
            ' still exported.
            For Each sheet As String In sheets
                Try
                    sheetLabel = sheet
                    columns.Clear()
                    AppUtils.TrimSlashes(sheetLabel)

                    ' Names not found in the workbook are logged and skipped; with ScanSources
                    ' True every name comes from the workbook itself.
                    If workbookSheets.IndexOf(sheet) >= 0 Then
                        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698059) & sheetLabel & StringLookup.GetString2(-871698161) & Path.GetFileName(target) & StringLookup.GetString2(-871701264))
                    Else
                        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871697086) & sheet & StringLookup.GetString2(-871698151) & Path.GetFileName(sourceFile) & StringLookup.GetString2(-871701264))
                        Continue For
                    End If

                    ' If the header-mode name lookup fails, the whole workbook stops, not just
                    ' this sheet, and only DriverMissing gets a log line.
                    If FormatMode = AppUtils.DataSpec.WithHeader Or FormatMode = AppUtils.DataSpec.NamedColumns Then
                        status = AppUtils._database.GetColumnNames(sourceFile, sheet, columns)
                        Select Case status
                            Case AppUtils.ResultCode.Success
                            Case AppUtils.ResultCode.DriverMissing
                                AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                                Return status
                            Case Else
                                Return status
                        End Select
                    Else
                        ' Positional mode builds names from a prefix plus 1 to columnCount; a
                        ' count of 3 gives three names ending in 1, 2 and 3, and a count of 0
                        ' gives none, so each row is written as an empty line. Any failure here is
                        ' logged with the driver message and ends the workbook.
                        status = AppUtils._database.GetColumnCount(sourceFile, sheet, columnCount)
                        If status = AppUtils.ResultCode.Success Then
                            For position = 1 To columnCount
                                columns.Add(StringLookup.GetString2(-871701505) & CStr(position))
                            Next
                        Else
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                            Return status
                        End If
                    End If

                    ' The output file is created, given the column list, delimiter and break, only
                    ' for the first sheet that reaches this point; the append-mode writer opened
                    ' here then stays open for the remaining sheets of this workbook.
                    If Not File.Exists(target) Then
                        If AppUtils.ExportWriter.CreateFile(target, AppUtils._useByteOrderMark, FormatMode, String.Empty, columns, String.Empty, Delimiter, _lineBreak) <> AppUtils.ResultCode.Success Then
                            Return AppUtils.ResultCode.CreateFailed
                        End If
                        writer = New StreamWriter(target, True, AppUtils.GetTextEncoding())
                    End If

                    ' The closing text of the query depends on how the sheet name ends.
                    If sheet.EndsWith(StringLookup.GetString2(-871702208)) Or sheet.EndsWith(StringLookup.GetString2(-871696725)) Then
                        command.CommandText = StringLookup.GetString2(-871699909) & sheet & StringLookup.GetString2(-871701264)
                    Else
                        command.CommandText = StringLookup.GetString2(-871699909) & sheet & StringLookup.GetString2(-871696708)
                    End If

                    reader = command.ExecuteReader()
                    rowIndex = 0
                    sheetRows = 0
                    ' rowIndex numbers rows for progress and error messages and also counts failed
                    ' rows; sheetRows and totalRows count only written rows.
                    If reader.HasRows Then
                        While reader.Read()
                            Try
                                line = String.Empty
                                AppUtils.SendCommand(AppUtils.MessageKind.Progress, StringLookup.GetString2(-871696571) & Path.GetFileName(sourceFile) & StringLookup.GetString2(-871696560) & sheetLabel & StringLookup.GetString2(-871696532) & CStr(rowIndex + 1) & StringLookup.GetString2(-871702192))

                                ' Fields follow the order of columns and are looked up by name. A
                                ' column whose GetOrdinal or escaping throws is left out of the
                                ' line with no delimiter in its place.
                                For Each columnName As String In columns
                                    Try
                                        position = reader.GetOrdinal(columnName)
                                        value = String.Empty
                                        ' GetString fails for non-text cells, so the value falls
                                        ' back to CStr of the raw value, and to an empty string
                                        ' when that also throws, as CStr does for DBNull.
                                        Try
                                            value = reader.GetString(position)
                                        Catch readEx As Exception
                                            Try
                                                value = CStr(reader.GetValue(position))
                                            Catch valueEx As Exception
                                                value = String.Empty
                                            End Try
                                        End Try

                                        ' Always wraps every field in the qualifier after
                                        ' escaping; otherwise only values containing the
                                        ' delimiter, the qualifier or either string StartExport
                                        ' uses for the Cr and Lf choices are wrapped, and the rest
                                        ' are written bare. A value holding the delimiter between
                                        ' two words is therefore qualified, so a reader keeps it
                                        ' as one field.
                                        If QuoteMode = AppUtils.QuoteKind.Always Then
                                            If line = String.Empty Then
                                                line = _qualifier & AppUtils.ExportWriter.EscapeField(value, _qualifier, _escape, 0) & _qualifier
                                            Else
                                                line = line & Delimiter & _qualifier & AppUtils.ExportWriter.EscapeField(value, _qualifier, _escape, 0) & _qualifier
                                            End If
                                        ElseIf value.IndexOf(Delimiter) >= 0 Or value.IndexOf(_qualifier) >= 0 Or value.IndexOf(StringLookup.GetString2(-871701470)) >= 0 Or value.IndexOf(StringLookup.GetString2(-871701478)) >= 0 Then
                                            If line = String.Empty Then
                                                line = _qualifier & AppUtils.ExportWriter.EscapeField(value, _qualifier, _escape, 0) & _qualifier
                                            Else
                                                line = line & Delimiter & _qualifier & AppUtils.ExportWriter.EscapeField(value, _qualifier, _escape, 0) & _qualifier
                                            End If
                                        ElseIf line = String.Empty Then
                                            line = value
                                        Else
                                            line = line & Delimiter & value
                                        End If
                                    Catch columnEx As Exception
                                    End Try
                                Next

                                ' The separator is written before a record, not after it, so the
                                ' file does not end with a trailing break.
                                If LineBreakChoice <> AppUtils.EditionKind.None Then
                                    WriteLineBreak(writer, _lineBreak)
                                End If
                                writer.Write(line)
                                _wroteRecord = True
                                rowIndex += 1
                                sheetRows += 1
                                totalRows += 1
                                ' The unlicensed row limit applies per sheet, since rowIndex
                                ' restarts at zero for each sheet; the 100th row is written before
                                ' the loop exits.
                                If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso rowIndex >= 100 Then
                                    Exit While
                                End If
                            Catch rowEx As Exception
                                ' A failed row is logged by its index and skipped; rowIndex still
                                ' advances so later messages keep their numbering.
                                AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871697118) & Path.GetFileNameWithoutExtension(sourceFile) & StringLookup.GetString2(-871701503) & sheet & StringLookup.GetString2(-871698128) & CStr(rowIndex))
                                rowIndex += 1
                            End Try
                        End While
                    End If

                    ' Closed here so the next sheet's query runs on the same connection with no
                    ' reader open.
                    If reader IsNot Nothing Then
                        reader.Close()
                        reader = Nothing
                    End If
                Catch sheetEx As Exception
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, sheet & ": " & sheetEx.Message)
                End Try

                ' Logged even when the sheet failed, after its error, showing the rows written for
                ' this sheet and for the whole file.
                AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(sheetRows) & StringLookup.GetString2(-871697978) & Path.GetFileName(target) & StringLookup.GetString2(-871697959) & CStr(totalRows) & StringLookup.GetString2(-871701961))
            Next

            status = AppUtils.ResultCode.Success
            result = status
        Catch methodEx As Exception
            AppUtils.SendCommand(AppUtils.MessageKind.Log, Path.GetFileName(sourceFile) & ": " & methodEx.Message)
            result = AppUtils.ResultCode.UnexpectedError
        Finally
            ' Also on an early return, a failure or an abort, so the rows already written are
            ' flushed and the workbook is released.
            If reader IsNot Nothing Then
                reader.Close()
            End If
            If command IsNot Nothing Then
                command.Dispose()
            End If
            If connection IsNot Nothing Then
                connection.Close()
                connection.Dispose()
            End If
            If writer IsNot Nothing Then
                writer.Close()
                writer.Dispose()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Writes the separator before a record unless _endsWithBreak is set. In Positional and
    ''' NamedColumns modes nothing is written until this file has a record, so the first row starts
    ''' the file; in WithHeader mode a separator precedes even the first row. A Nothing writer
    ''' writes nothing, and any write error is ignored.
    ''' </summary>
    Private Sub WriteLineBreak(ByRef writer As StreamWriter, lineBreak As String)
        Try
            If writer IsNot Nothing Then
                If FormatMode = AppUtils.DataSpec.Positional Or FormatMode = AppUtils.DataSpec.NamedColumns Then
                    If _wroteRecord Then
                        If Not _endsWithBreak Then
                            writer.Write(lineBreak)
                        End If
                    End If
                ElseIf Not _endsWithBreak Then
                    writer.Write(lineBreak)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets _endsWithBreak from the last non-empty argument, checking third, then second, then
    ''' first, and clears it only when all three are empty. With third empty and second ending in
    ''' _lineBreak the flag becomes True whatever first holds; with _lineBreak empty, any non-empty
    ''' argument sets it True, since every string ends with an empty string.
    ''' </summary>
    Private Sub UpdateEndsWithBreak(first As String, second As String, third As String)
        If third <> String.Empty Then
            If third.EndsWith(_lineBreak) Then
                _endsWithBreak = True
            Else
                _endsWithBreak = False
            End If
        ElseIf second <> String.Empty Then
            If second.EndsWith(_lineBreak) Then
                _endsWithBreak = True
            Else
                _endsWithBreak = False
            End If
        ElseIf first <> String.Empty Then
            If first.EndsWith(_lineBreak) Then
                _endsWithBreak = True
            Else
                _endsWithBreak = False
            End If
        ElseIf first = String.Empty And second = String.Empty And third = String.Empty Then
            _endsWithBreak = False
        End If
    End Sub

    ''' <summary>
    ''' Uses the same numbers as the limits in ExportAll and ExportFile: five files and 100 rows per
    ''' sheet.
    ''' </summary>
    Public Function DescribeLimits() As String
        Return StringLookup.GetString2(-871697943) & CStr(5) & StringLookup.GetString2(-871696455) & CStr(100) & StringLookup.GetString2(-871701699)
    End Function

End Class

Friend Module KeystreamCipher

    ''' <summary>
    ''' Transforms kbuf in place and returns that same array. initData needs at least three bytes:
    ''' bytes 0 and 2 form a 16-bit seed and byte 1 is XORed into every output byte.
    ''' </summary>
    Public Function ApplyKeystream(initData As Byte(), kbuf As Byte()) As Byte()

        Dim sd = initData(1)
        Dim k = kbuf.Length

        ' Visual Basic evaluates + before Xor, so this is (k + 11) Xor (sd + 7), masked to a byte;
        ' it feeds the seed and serves as the first byte's chaining value.
        Dim u = CByte((k + 11 Xor sd + 7) And &HFF)
        ' Seed is byte 0 plus byte 2 shifted left 8, plus u times 8; the largest sum, 65535 +
        ' 2040, fits in UInteger.
        Dim rsd = CUInt(initData(0) Or CUInt(initData(2)) << 8) + (CUInt(u) << 3)
        Dim sd2 = CUShort(0)
        For i As Integer = 0 To k - 1
            If (i And 1) = 0 Then
                ' One linear congruential step per two bytes, multiplied in ULong and masked back
                ' to 32 bits; its high 16 bits supply the next two keystream bytes, low byte
                ' first.
                rsd = CUInt((CULng(rsd) * 214013UL + 2531011UL) And &HFFFFFFFFUL)
                sd2 = CUShort(rsd >> 16)
            End If
            Dim c = CByte(sd2 And &HFFUS)
            sd2 >>= 8
            ' u takes the original input byte, so each output byte depends on the untransformed
            ' byte before it; for i = 0 the computed u is used instead.
            Dim t = kbuf(i)
            ' Reads as t Xor sd Xor (u + 3) Xor c; the mask keeps results such as 258 from u = 255
            ' inside CByte's range.
            kbuf(i) = CByte((t Xor sd Xor u + 3 Xor c) And &HFF)
            u = t
        Next

        Return kbuf

    End Function

End Module
