Imports System.Data.OleDb
Imports System.IO
Imports System.Threading

''' <summary>
''' Merges the sheets of every workbook in Files into one delimited text file in OutputFolder, on a
''' background thread. The choices are those of SpreadsheetToCsvExporter and are derived only in
''' StartExport. The merged file is named Merged.csv (or .txt), or Merged(1).csv and so on when
''' that name exists, so an existing file is never overwritten.
''' </summary>
Public NotInheritable Class ExcelMerger

    ''' <summary>
    ''' Workbooks are read in list order and all of them feed the one merged file; in the unlicensed
    ''' edition only the first five are read.
    ''' </summary>
    Public Files As New ArrayList
    ''' <summary>
    ''' When True, each workbook's own sheet list is read and every sheet in it is merged; when
    ''' False, the same SelectedSheets are looked for in every workbook, and any that a workbook
    ''' lacks are logged and skipped.
    ''' </summary>
    Public ScanSources As Boolean = True
    Public SelectedSheets As New ArrayList
    Public OutputFolder As String = String.Empty
    ''' <summary>
    ''' NamedColumns and WithHeader read each sheet's own column names and pick the naming
    ''' connection tail in MergeFile; any other mode reads numbered columns. Only WithHeader puts a
    ''' header line in the merged file.
    ''' </summary>
    Public FormatMode As AppUtils.DataSpec = AppUtils.DataSpec.Positional
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    ''' <summary>
    ''' StartExport replaces this from DelimiterChoice, so a value set here counts only for a custom
    ''' choice.
    ''' </summary>
    Public Delimiter As String = ","
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.CrLf
    ''' <summary>
    ''' Always wraps every field in the qualifier; any other value wraps only a field holding the
    ''' delimiter, the qualifier, CR or LF.
    ''' </summary>
    Public QuoteMode As AppUtils.QuoteKind = AppUtils.QuoteKind.Always
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public OutputFormat As AppUtils.OutputFormat = AppUtils.OutputFormat.CSV
    ''' <summary>
    ''' The underscored fields are derived in StartExport from the public choices above; Reset
    ''' leaves them alone because the next StartExport sets them again.
    ''' </summary>
    Private _lineBreak As String = vbCrLf
    Private _qualifier As String = """"
    Private _escape As String = """"
    Private _extension As String = "csv"
    ''' <summary>
    ''' Shared by every workbook of a run, so once one record is written, each later record gets a
    ''' leading break, even if it comes from another workbook.
    ''' </summary>
    Private _wroteRecord As Boolean = False
    Private _worker As Thread

    ''' <summary>
    ''' Puts every public choice back to its default; the private derived fields and the worker are
    ''' not touched.
    ''' </summary>
    Public Sub Reset()
        Files.Clear()
        ScanSources = True
        SelectedSheets.Clear()
        OutputFolder = String.Empty
        FormatMode = AppUtils.DataSpec.Positional
        DelimiterChoice = AppUtils.FilterKind2.Comma
        Delimiter = ","
        LineBreakChoice = AppUtils.EditionKind.CrLf
        QuoteMode = AppUtils.QuoteKind.Always
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        OutputFormat = AppUtils.OutputFormat.CSV
    End Sub

    ''' <summary>
    ''' Returns Success as soon as the thread starts; the outcome is reported through SendCommand
    ''' messages, ending with Finished. A custom delimiter keeps the caller's Delimiter.
    ''' </summary>
    Public Function StartExport() As AppUtils.ResultCode
        ' All derived values are set here, before the worker starts, so MergeAll and MergeFile
        ' read the same values for the whole run.
        Delimiter = CsvSubtractor.DelimiterOf(DelimiterChoice, Delimiter)
        _lineBreak = CsvSubtractor.LineBreakOf(LineBreakChoice, String.Empty)
        _extension = If(OutputFormat = AppUtils.OutputFormat.CSV, "csv", "txt")
        _qualifier = CsvSubtractor.QualifierOf(QualifierChoice)
        ' The escape comes after the qualifier because EscapeOf is handed the qualifier just
        ' chosen.
        _escape = CsvSubtractor.EscapeOf(EscapeChoice, _qualifier)
        ' Cleared so that, outside WithHeader, the first record of this run gets no leading break.
        _wroteRecord = False

        CsvSubtractor.StartWorker(_worker, AddressOf MergeAll)
        Return AppUtils.ResultCode.Success
    End Function

    Private Sub MergeAll()
        Dim sheets As ArrayList = Nothing
        Dim fileCount As Integer = 0
        ' Owned here: MergeFile opens it through ByRef on the first usable sheet, and this method
        ' closes it after the last workbook.
        Dim writer As StreamWriter = Nothing

        ' One target for the whole run, chosen before any workbook is read.
        Dim target As String = CsvSubtractor.FreePath(OutputFolder, "Merged", "(", ")", "." & _extension)
        ' The log line appears only when the plain name was taken and FreePath chose a numbered
        ' one.
        If target <> Path.Combine(OutputFolder, "Merged." & _extension) Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698377) & _extension.ToUpper() & StringLookup.GetString2(-871698228) & _extension.ToUpper() & StringLookup.GetString2(-871698208) & target & StringLookup.GetString2(-871701264))
        End If

        For Each sourceFile As String In Files
            ' Unlicensed copies stop after 5 files, as CsvSubtractor.DescribeLimits says.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso fileCount >= 5 Then Exit For
            ' fileCount includes workbooks later skipped for a missing driver, so they count
            ' toward the five-file limit.
            fileCount += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871701096) & CStr(fileCount) & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))
            If ScanSources Then
                sheets = New ArrayList
                ' DriverMissing skips this workbook only; any other result goes on to MergeFile,
                ' which reads the sheet list again for its own check.
                If AppUtils._database.GetTableNames(sourceFile, sheets) = AppUtils.ResultCode.DriverMissing Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                    Continue For
                End If
            Else
                sheets = SelectedSheets
            End If
            MergeFile(sourceFile, sheets, target, writer)
        Next

        ' Still Nothing when no sheet ever had columns, in which case the target file was never
        ' created.
        If writer IsNot Nothing Then writer.Close()
        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871700934))
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    ''' <summary>
    ''' Appends the rows of the requested sheets of one workbook through writer, which the first
    ''' sheet with columns opens after creating the target (with the header line in WithHeader).
    ''' </summary>
    Private Sub MergeFile(sourceFile As String, sheets As ArrayList, target As String, ByRef writer As StreamWriter)
        Dim connection As OleDbConnection = Nothing
        Dim command As OleDbCommand = Nothing
        Dim reader As OleDbDataReader
        ' The sheets the workbook really has; each requested sheet is checked against this list
        ' before it is queried.
        Dim workbookSheets As New ArrayList
        Dim columns As New ArrayList
        Dim status As AppUtils.ResultCode
        Dim columnCount As Integer
        Dim rowIndex As Integer
        Dim sheetRows As Integer
        Dim totalRows As Integer = 0
        Dim sheetLabel As String
        Dim line As String
        Dim value As String

        Try
            ' A path that does not exist once trimmed ends the method with no log line.
            If Not File.Exists(sourceFile.Trim()) Then Exit Sub
            status = AppUtils._database.GetTableNames(sourceFile, workbookSheets)
            If status = AppUtils.ResultCode.DriverMissing Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                Exit Sub
            End If

            Dim extension As String = Path.GetExtension(sourceFile).ToLower()
            Dim withNames As Boolean = (FormatMode = AppUtils.DataSpec.NamedColumns Or FormatMode = AppUtils.DataSpec.WithHeader)
            ' Only these two extensions get a connection, each with its own connection-string
            ' head, and withNames picks one of two tails. Any other file is left with no log line.
            If extension = StringLookup.GetString2(-871696947) Then
                connection = New OleDbConnection(StringLookup.GetString2(-871696943) & sourceFile & StringLookup.GetString2(If(withNames, -871698186, -871698250)))
            ElseIf extension = StringLookup.GetString2(-871696875) Then
                connection = New OleDbConnection(StringLookup.GetString2(-871696872) & sourceFile & StringLookup.GetString2(If(withNames, -871696684, -871696764)))
            Else
                Exit Sub
            End If
            connection.Open()
            command = New OleDbCommand()
            command.Connection = connection

            For Each sheet As String In sheets
                sheetRows = 0
                Try
                    sheetLabel = sheet
                    columns.Clear()
                    ' sheetLabel is used only in messages; the lookup in workbookSheets and the
                    ' query both use sheet as given.
                    AppUtils.TrimSlashes(sheetLabel)
                    ' ArrayList.IndexOf uses string equality, so the name must match exactly, case
                    ' included.
                    If workbookSheets.IndexOf(sheet) < 0 Then
                        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871697086) & sheet & StringLookup.GetString2(-871698151) & Path.GetFileName(sourceFile) & StringLookup.GetString2(-871701264))
                        Continue For
                    End If
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698059) & sheetLabel & StringLookup.GetString2(-871698161) & Path.GetFileName(target) & StringLookup.GetString2(-871701264))

                    If withNames Then
                        ' Without names, numbered names are generated for columnCount columns, and
                        ' GetOrdinal below looks the fields up by those names.
                        status = AppUtils._database.GetColumnNames(sourceFile, sheet, columns)
                    Else
                        status = AppUtils._database.GetColumnCount(sourceFile, sheet, columnCount)
                        columns.AddRange(CsvSubtractor.NumberedNames(StringLookup.GetString2(-871701505), columnCount))
                    End If
                    ' A failure here leaves the sheet loop, so no further sheet of this workbook
                    ' is read.
                    If status <> AppUtils.ResultCode.Success Then
                        If status = AppUtils.ResultCode.DriverMissing Then AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871698319))
                        Exit For
                    End If

                    ' The first sheet creates the merged file; every later sheet and workbook
                    ' appends through the same writer.
                    If writer Is Nothing Then
                        ' The header in WithHeader comes from the first sheet that reaches here.
                        ' If CreateFile fails, this workbook stops, and the next workbook tries
                        ' again because writer is still Nothing.
                        If AppUtils.ExportWriter.CreateFile(target, AppUtils._useByteOrderMark, FormatMode, String.Empty, columns, String.Empty, Delimiter, _lineBreak) <> AppUtils.ResultCode.Success Then Exit For
                        ' Opened in append mode so it writes after whatever CreateFile put into
                        ' the file.
                        writer = New StreamWriter(target, True, AppUtils.GetTextEncoding())
                    End If

                    ' Names with either of the two endings get one closing text for the query;
                    ' every other name gets the other.
                    If sheet.EndsWith(StringLookup.GetString2(-871702208)) Or sheet.EndsWith(StringLookup.GetString2(-871696725)) Then
                        command.CommandText = StringLookup.GetString2(-871699909) & sheet & StringLookup.GetString2(-871701264)
                    Else
                        command.CommandText = StringLookup.GetString2(-871699909) & sheet & StringLookup.GetString2(-871696708)
                    End If
                    reader = command.ExecuteReader()
                    ' Reset for each sheet, so the unlicensed 100-record cap applies per sheet and
                    ' not per workbook.
                    rowIndex = 0
                    While reader.Read()
                        Try
                            line = String.Empty
                            AppUtils.SendCommand(AppUtils.MessageKind.Progress, StringLookup.GetString2(-871696571) & Path.GetFileName(sourceFile) & StringLookup.GetString2(-871696560) & sheetLabel & StringLookup.GetString2(-871696532) & CStr(rowIndex + 1) & StringLookup.GetString2(-871702192))
                            For Each columnName As String In columns
                                Try
                                    ' Fields are found by name, so their order in the line follows
                                    ' columns, not the sheet.
                                    Dim position As Integer = reader.GetOrdinal(columnName)
                                    Try
                                        ' GetString fails for non-string values; GetValue with
                                        ' CStr covers those, and a value that cannot be read at
                                        ' all becomes an empty field.
                                        value = reader.GetString(position)
                                    Catch readEx As Exception
                                        Try
                                            value = CStr(reader.GetValue(position))
                                        Catch valueEx As Exception
                                            value = String.Empty
                                        End Try
                                    End Try
                                    ' Example: with QuoteMode not Always and Delimiter ",", the
                                    ' value a,b is wrapped in the qualifier while ab is written
                                    ' bare.
                                    If QuoteMode = AppUtils.QuoteKind.Always OrElse value.IndexOf(Delimiter) >= 0 OrElse value.IndexOf(_qualifier) >= 0 OrElse value.IndexOf(vbCr) >= 0 OrElse value.IndexOf(vbLf) >= 0 Then
                                        value = _qualifier & AppUtils.ExportWriter.EscapeField(value, _qualifier, _escape, 0) & _qualifier
                                    End If
                                    ' A value joins the line with the delimiter in front unless
                                    ' the line is still empty. A column whose lookup throws is
                                    ' dropped by the empty catch and adds no field.
                                    line = If(line = String.Empty, value, line & Delimiter & value)
                                Catch columnEx As Exception
                                End Try
                            Next
                            ' The break goes before the record, so no break follows the last
                            ' record written here.
                            WriteLineBreak(writer)
                            writer.Write(line)
                            _wroteRecord = True
                            rowIndex += 1
                            sheetRows += 1
                            totalRows += 1
                            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso rowIndex >= 100 Then Exit While
                        Catch rowEx As Exception
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871697118) & Path.GetFileNameWithoutExtension(sourceFile) & StringLookup.GetString2(-871701503) & sheet & StringLookup.GetString2(-871698128) & CStr(rowIndex))
                            ' A failed row still advances rowIndex, so later log numbers stay
                            ' aligned, but it is not counted in sheetRows or totalRows.
                            rowIndex += 1
                        End Try
                    End While
                    reader.Close()
                Catch sheetEx As Exception
                End Try
                ' A sheet that threw part-way is still reported, with the rows written before the
                ' failure; sheets skipped by Continue For are not.
                AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(sheetRows) & StringLookup.GetString2(-871697978) & Path.GetFileName(target) & StringLookup.GetString2(-871697959) & CStr(totalRows) & StringLookup.GetString2(-871701961))
            Next
        Catch methodEx As Exception
        Finally
            ' Any failure ends this workbook with no message, yet the command and connection are
            ' released here; writer stays open for the next workbook.
            If command IsNot Nothing Then command.Dispose()
            If connection IsNot Nothing Then
                connection.Close()
                connection.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' As SpreadsheetToCsvExporter: no break before the first record in Positional and
    ''' NamedColumns modes; in WithHeader a break also follows the header line.
    ''' </summary>
    Private Sub WriteLineBreak(writer As StreamWriter)
        ' With None no breaks are written, so every record runs on from the one before.
        If LineBreakChoice = AppUtils.EditionKind.None Then Exit Sub
        ' Example in NamedColumns: the first record gets no break and the second gets one. In
        ' WithHeader the first record also gets one, which ends the header line.
        If _wroteRecord OrElse FormatMode = AppUtils.DataSpec.WithHeader Then writer.Write(_lineBreak)
    End Sub

End Class
