Imports System.IO
Imports System.Threading

''' <summary>
''' Writes each file of InputFiles to OutputFolder without the records that also stand in
''' SourcePath, on a background thread. Records match on all their fields or on the FilterItems
''' fields; with a header line the fields are found by name, so the files may order them
''' differently. The options are resolved once, in Run. The Friend Shared members also serve
''' the other engines (option characters, reading, output names, trial texts) and the form's
''' field lists.
''' </summary>
Public NotInheritable Class CsvSubtractor

    Public Enum ListMode
        All = 0
        Selected = 1
    End Enum

    ''' <summary>
    ''' The caps that ProcessFiles (files) and the engines (records per file) apply to unlicensed
    ''' copies.
    ''' </summary>
    Friend Const TrialText As String = "This copy is not licensed: only the first 5 files and the first 100 records of each file are processed."

    Public InputFiles As New ArrayList
    Public SourcePath As String = String.Empty
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.CrLf
    Public LineBreakText As String = String.Empty
    Public HeaderMode As AppUtils.DataSpec = AppUtils.DataSpec.None
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public DelimiterText As String = String.Empty
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    ''' <summary>
    ''' The escape of a qualifier inside a field, used as handed in.
    ''' </summary>
    Public Escape As String = String.Empty
    Public CommentChoice As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public CommentText As String = String.Empty
    Public FilterMode As ListMode = ListMode.All
    Public FilterItems As New ArrayList
    Public OutputFolder As String = String.Empty
    Private _delimiter As String
    Private _qualifier As String
    Private _marker As String
    Private _keys As New HashSet(Of String)
    Private _keyNames As ArrayList

    Public Function GetSummary() As String
        Return TrialText
    End Function

    ''' <summary>
    ''' Returns as soon as the thread starts. The outcome is reported only through SendCommand
    ''' messages, ending with Finished.
    ''' </summary>
    Public Sub Run()
        _delimiter = DelimiterOf(DelimiterChoice, DelimiterText)
        _qualifier = QualifierOf(QualifierChoice)
        _marker = MarkerOf(CommentChoice, CommentText)
        Dim worker As New Thread(AddressOf SubtractAll)
        worker.IsBackground = True
        worker.Start()
    End Sub

    ''' <summary>
    ''' Sets every member back to its declared value and forgets the records read.
    ''' </summary>
    Public Sub ClearResults()
        InputFiles.Clear()
        SourcePath = String.Empty
        LineBreakChoice = AppUtils.EditionKind.CrLf
        LineBreakText = String.Empty
        HeaderMode = AppUtils.DataSpec.None
        DelimiterChoice = AppUtils.FilterKind2.Comma
        DelimiterText = String.Empty
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        Escape = String.Empty
        CommentChoice = AppUtils.FilterKind.None
        CommentText = String.Empty
        FilterMode = ListMode.All
        FilterItems.Clear()
        OutputFolder = String.Empty
        _keys.Clear()
    End Sub

    Private Sub SubtractAll()
        ProcessFiles(If(ReadKeys(), InputFiles, New ArrayList), AddressOf SubtractFile)
    End Sub

    ''' <summary>
    ''' Reads the key of every record of SourcePath into _keys. False, logged, when the file has
    ''' no record or lacks a key field.
    ''' </summary>
    Private Function ReadKeys() As Boolean
        Dim lineBreak As String = LineBreakOf(LineBreakChoice, LineBreakText, SourcePath)
        Dim record As String = String.Empty
        Dim names As ArrayList = OpenFile(SourcePath, _delimiter, _qualifier, Escape, lineBreak, _marker, HeaderMode <> AppUtils.DataSpec.None, StringLookup.GetString2(-871701505), record)
        If names Is Nothing Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "No records to remove were read from " & SourcePath & ".")
            Return False
        End If

        ' With no header line and no selected fields, the key is the whole record.
        If FilterMode = ListMode.Selected Then
            _keyNames = FilterItems
        ElseIf HeaderMode = AppUtils.DataSpec.None Then
            _keyNames = New ArrayList
        Else
            _keyNames = names
        End If

        Dim positions As List(Of Integer) = PositionsOf(_keyNames, names, SourcePath)
        If positions Is Nothing Then Return False
        Do While NextRecord(_delimiter, _qualifier, Escape, lineBreak, _marker, record)
            _keys.Add(KeyOf(SplitRecord(record, _delimiter, _qualifier, Escape), positions))
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Copies sourceFile to its target, record by record as written, leaving out the records whose
    ''' key was read from SourcePath, the empty lines and the comment lines. The header line is
    ''' copied only when HeaderMode is Primary.
    ''' </summary>
    Private Sub SubtractFile(ByVal sourceFile As String)
        Dim lineBreak As String = LineBreakOf(LineBreakChoice, LineBreakText, sourceFile)
        Dim header As String = String.Empty
        Dim record As String = String.Empty
        Dim rows As Integer = 0
        Dim removed As Integer = 0

        Dim names As ArrayList = OpenFile(sourceFile, _delimiter, _qualifier, Escape, lineBreak, _marker, HeaderMode <> AppUtils.DataSpec.None, StringLookup.GetString2(-871701505), header)
        If names Is Nothing Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "No records in " & sourceFile & ".")
            Return
        End If
        Dim positions As List(Of Integer) = PositionsOf(_keyNames, names, sourceFile)
        If positions Is Nothing Then Return

        Dim target As String = CreateTarget(OutputFolder, sourceFile)
        Using writer As New StreamWriter(target, True, AppUtils.GetTextEncoding())
            If HeaderMode = AppUtils.DataSpec.Primary Then writer.Write(header & lineBreak)
            Do While NextRecord(_delimiter, _qualifier, Escape, lineBreak, _marker, record)
                rows += 1
                AppUtils.SendCommand(AppUtils.MessageKind.Progress, Path.GetFileName(sourceFile) & ": record " & CStr(rows))
                If _keys.Contains(KeyOf(SplitRecord(record, _delimiter, _qualifier, Escape), positions)) Then
                    removed += 1
                Else
                    writer.Write(record & lineBreak)
                End If
                If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso rows >= 100 Then
                    Exit Do
                End If
            Loop
        End Using

        AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(rows - removed) & " records written to " & target & ", " & CStr(removed) & " removed.")
    End Sub

    ''' <summary>
    ''' The values at positions joined, or all values when positions is empty. A record too short
    ''' for a position gives an empty value there.
    ''' </summary>
    Private Shared Function KeyOf(ByVal fields As ArrayList, ByVal positions As List(Of Integer)) As String
        If positions.Count = 0 Then Return String.Join(vbNullChar, fields.ToArray())
        Dim values As New List(Of String)
        For Each position As Integer In positions
            values.Add(If(position < fields.Count, CStr(fields(position)), String.Empty))
        Next
        Return String.Join(vbNullChar, values)
    End Function

    ''' <summary>
    ''' Runs work on each file, at most 5 when unlicensed, with a log line per file. A file that
    ''' fails is logged and the next one follows. Ends with Finished.
    ''' </summary>
    Friend Shared Sub ProcessFiles(ByVal files As ArrayList, ByVal work As Action(Of String))
        Dim fileCount As Integer = 0
        For Each sourceFile As String In files
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso fileCount >= 5 Then
                Exit For
            End If
            fileCount += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "File " & CStr(fileCount) & ": " & sourceFile)
            Try
                work(sourceFile)
            Catch ex As Exception
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "Could not process " & sourceFile & ": " & ex.Message)
            End Try
        Next
        AppUtils.ExportWriter.CloseFile()
        AppUtils.SendCommand(AppUtils.MessageKind.Log, "Done.")
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    ''' <summary>
    ''' Starts work on a new background thread held in worker, after aborting the thread it held
    ''' before, as SpreadsheetToCsvExporter.StartExport does.
    ''' </summary>
    Friend Shared Sub StartWorker(ByRef worker As Thread, ByVal work As ThreadStart)
        If worker IsNot Nothing Then worker.Abort()
        worker = New Thread(work)
        worker.IsBackground = True
        worker.Start()
    End Sub

    Friend Shared Function DelimiterOf(ByVal kind As AppUtils.FilterKind2, ByVal text As String) As String
        Select Case kind
            Case AppUtils.FilterKind2.Semicolon
                Return ";"
            Case AppUtils.FilterKind2.Tab
                Return vbTab
            Case AppUtils.FilterKind2.Pipe
                Return "|"
            Case AppUtils.FilterKind2.Period
                Return "."
            Case AppUtils.FilterKind2.CustomText
                Return text
        End Select
        Return ","
    End Function

    Friend Shared Function QualifierOf(ByVal kind As AppUtils.ScopeKind) As String
        Return If(kind = AppUtils.ScopeKind.DoubleQuote, """", "'")
    End Function

    Friend Shared Function EscapeOf(ByVal kind As AppUtils.GroupKind, ByVal qualifier As String) As String
        Return If(kind = AppUtils.GroupKind.DoubleQualifier, qualifier, "\")
    End Function

    ''' <summary>
    ''' The comment-line marker: the custom text, or for kinds 1 to 3 the text of that item of the
    ''' comment lists.
    ''' </summary>
    Friend Shared Function MarkerOf(ByVal kind As AppUtils.FilterKind, ByVal text As String) As String
        Select Case kind
            Case AppUtils.FilterKind.Item1
                Return StringLookup.GetString2(-871712206)
            Case AppUtils.FilterKind.Item2
                Return StringLookup.GetString2(-871712063)
            Case AppUtils.FilterKind.Item3
                Return StringLookup.GetString2(-871712035)
            Case AppUtils.FilterKind.Custom
                Return text
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' The line break that ends a record. Automatic gives none, so that the reader ends a record at
    ''' CRLF, LF or CR.
    ''' </summary>
    Friend Shared Function LineBreakOf(ByVal kind As AppUtils.EditionKind, ByVal text As String) As String
        Select Case kind
            Case AppUtils.EditionKind.CrLf
                Return vbCrLf
            Case AppUtils.EditionKind.Lf
                Return vbLf
            Case AppUtils.EditionKind.Cr
                Return vbCr
            Case AppUtils.EditionKind.Specified
                Return text
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' The line break of path. Automatic takes the first break in the file, CRLF when there is
    ''' none.
    ''' </summary>
    Friend Shared Function LineBreakOf(ByVal kind As AppUtils.EditionKind, ByVal text As String, ByVal path As String) As String
        If kind = AppUtils.EditionKind.None Then
            AppUtils.ExportWriter.ProbeFile(path, String.Empty, 0, String.Empty, String.Empty, String.Empty, kind)
        End If
        If kind = AppUtils.EditionKind.None Then Return vbCrLf
        Return LineBreakOf(kind, text)
    End Function

    Friend Shared Function IsComment(ByVal record As String, ByVal marker As String) As Boolean
        Return marker <> String.Empty AndAlso record.StartsWith(marker)
    End Function

    ''' <summary>
    ''' The next record of the file open on the ExportWriter reader, passing over empty lines and
    ''' comment lines. False at the end of the data.
    ''' </summary>
    Friend Shared Function NextRecord(ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String, ByVal lineBreak As String, ByVal marker As String, ByRef record As String) As Boolean
        Do
            If AppUtils.ExportWriter.ReadNextRecord(AppUtils.DataSpec.None, delimiter, qualifier, escape, lineBreak, True, record) <> AppUtils.ResultCode.Success Then
                Return False
            End If
        Loop While IsComment(record, marker)
        Return True
    End Function

    Friend Shared Function SplitRecord(ByVal record As String, ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String) As ArrayList
        Dim fields As New ArrayList
        AppUtils.ExportWriter.SplitRecord(record, delimiter, qualifier, escape, fields)
        Return fields
    End Function

    ''' <summary>
    ''' Opens path on the ExportWriter reader and returns the names of its fields, taken from its
    ''' first record that is not empty or a comment line. With a header line they are the fields of
    ''' that record, which goes to header and is passed over; without one they are prefix and the
    ''' field's number, and the reader starts again at the top. Nothing when there is no record.
    ''' </summary>
    Friend Shared Function OpenFile(ByVal path As String, ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String, ByVal lineBreak As String, ByVal marker As String, ByVal hasHeader As Boolean, ByVal prefix As String, ByRef header As String) As ArrayList
        header = String.Empty
        If AppUtils.ExportWriter.OpenFile(path) <> AppUtils.ResultCode.Success OrElse Not NextRecord(delimiter, qualifier, escape, lineBreak, marker, header) Then
            Return Nothing
        End If
        Dim names As ArrayList = SplitRecord(header, delimiter, qualifier, escape)
        If hasHeader Then Return names

        names = NumberedNames(prefix, names.Count)
        header = String.Empty
        AppUtils.ExportWriter.OpenFile(path)
        Return names
    End Function

    ''' <summary>
    ''' The positions of keyNames among names, or Nothing when one is missing; the file is then
    ''' logged as skipped.
    ''' </summary>
    Friend Shared Function PositionsOf(ByVal keyNames As ArrayList, ByVal names As ArrayList, ByVal sourceFile As String) As List(Of Integer)
        Dim positions As New List(Of Integer)
        For Each name As String In keyNames
            If names.IndexOf(name) < 0 Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "The field " & name & " is not in " & sourceFile & "; the file is skipped.")
                Return Nothing
            End If
            positions.Add(names.IndexOf(name))
        Next
        Return positions
    End Function

    ''' <summary>
    ''' Creates the target of sourceFile in outputFolder through ExportWriter (with the byte order
    ''' mark when set) and returns its path. An existing file is never overwritten: a number is
    ''' added to the name until it is free, as SpreadsheetToCsvExporter does.
    ''' </summary>
    Friend Shared Function CreateTarget(ByVal outputFolder As String, ByVal sourceFile As String) As String
        Dim name As String = Path.GetFileNameWithoutExtension(sourceFile)
        Dim target As String = FreePath(outputFolder, name, StringLookup.GetString2(-871702200), StringLookup.GetString2(-871697286), Path.GetExtension(sourceFile))
        If target <> Path.Combine(outputFolder, name & Path.GetExtension(sourceFile)) Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The output file exists already; writing to " & target & ".")
        End If
        AppUtils.ExportWriter.CreateFile(target, AppUtils._useByteOrderMark, AppUtils.DataSpec.None, String.Empty, Nothing, String.Empty, String.Empty, String.Empty)
        Return target
    End Function

    ''' <summary>
    ''' The path of name and extension in folder or, while a file stands there, of name with the
    ''' next number between opening and closing.
    ''' </summary>
    Friend Shared Function FreePath(ByVal folder As String, ByVal name As String, ByVal opening As String, ByVal closing As String, ByVal extension As String) As String
        Dim target As String = Path.Combine(folder, name & extension)
        Dim suffix As Integer = 0
        Do While File.Exists(target)
            suffix += 1
            target = Path.Combine(folder, name & opening & CStr(suffix) & closing & extension)
        Loop
        Return target
    End Function

    ''' <summary>
    ''' prefix with each number from 1 to count: the field names of records read without a header
    ''' line.
    ''' </summary>
    Friend Shared Function NumberedNames(ByVal prefix As String, ByVal count As Integer) As ArrayList
        Dim names As New ArrayList
        For number As Integer = 1 To count
            names.Add(prefix & CStr(number))
        Next
        Return names
    End Function

    ''' <summary>
    ''' The trial text of CsvMerger, ScanJob and ExcelMerger, as SpreadsheetToCsvExporter gives it
    ''' for the same caps: 5 files, 100 records of each.
    ''' </summary>
    Friend Shared Function DescribeLimits() As String
        Return StringLookup.GetString2(-871697943) & CStr(5) & StringLookup.GetString2(-871696455) & CStr(100) & StringLookup.GetString2(-871701699)
    End Function

    ''' <summary>
    ''' The trial text of AnalysisJob and FileOperator, as ReportExporter gives it for the same cap:
    ''' 10 files.
    ''' </summary>
    Friend Shared Function DescribeFileLimit() As String
        Return StringLookup.GetString2(-871697755) & 10 & StringLookup.GetString2(-871697609)
    End Function

End Class
