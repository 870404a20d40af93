Imports System.IO
Imports System.Threading

''' <summary>
''' Merges the records of every file in Files into OutputPath on a background thread. Records are
''' copied as written; delimiter, enclosure and escape only tell the reader where a record ends.
''' The derived characters are set from the public choices in StartMerge.
''' </summary>
Public NotInheritable Class CsvMerger

    Public Files As New ArrayList
    Public OutputPath As String = String.Empty
    Public HeaderMode As AppUtils.DataSpec = AppUtils.DataSpec.None
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public Delimiter As String = ","
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.None
    Public LineBreakText As String = String.Empty
    Public CommentChoice As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public CommentText As String = String.Empty
    Public KeepComments As Boolean = False
    Public RemoveEmptyLines As Boolean = False
    Private _qualifier As String = """"
    Private _escape As String = """"
    Private _lineBreak As String = String.Empty
    Private _writeBreak As String = vbCrLf
    Private _comment As String = String.Empty
    Private _worker As Thread

    Public Sub Reset()
        Files.Clear()
        OutputPath = String.Empty
        HeaderMode = AppUtils.DataSpec.None
        DelimiterChoice = AppUtils.FilterKind2.Comma
        Delimiter = ","
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        LineBreakChoice = AppUtils.EditionKind.None
        LineBreakText = String.Empty
        CommentChoice = AppUtils.FilterKind.None
        CommentText = String.Empty
        KeepComments = False
        RemoveEmptyLines = False
        _qualifier = """"
        _escape = """"
        _lineBreak = String.Empty
        _writeBreak = vbCrLf
        _comment = String.Empty
    End Sub

    ''' <summary>
    ''' Returns Success as soon as the thread starts. The outcome is reported only through
    ''' SendCommand messages, ending with Finished.
    ''' </summary>
    Public Function StartMerge() As AppUtils.ResultCode
        ' A custom delimiter keeps the caller's Delimiter.
        Delimiter = CsvSubtractor.DelimiterOf(DelimiterChoice, Delimiter)
        _qualifier = CsvSubtractor.QualifierOf(QualifierChoice)
        _escape = CsvSubtractor.EscapeOf(EscapeChoice, _qualifier)

        ' None (automatic) reads any break and writes CRLF.
        _lineBreak = CsvSubtractor.LineBreakOf(LineBreakChoice, LineBreakText)
        If _lineBreak = String.Empty Then
            _writeBreak = vbCrLf
        Else
            _writeBreak = _lineBreak
        End If

        _comment = CsvSubtractor.MarkerOf(CommentChoice, CommentText)

        CsvSubtractor.StartWorker(_worker, AddressOf MergeAll)

        Return AppUtils.ResultCode.Success
    End Function

    Private Sub MergeAll()
        Dim writer As StreamWriter = Nothing
        Dim record As String = String.Empty
        Dim fileCount As Integer = 0
        Dim rows As Integer
        Dim total As Integer = 0
        Dim isFirst As Boolean
        Dim wroteRecord As Boolean = False
        Dim headerWritten As Boolean = False

        Try
            If AppUtils.ExportWriter.CreateFile(OutputPath, AppUtils._useByteOrderMark, AppUtils.DataSpec.None, String.Empty, Nothing, String.Empty, Delimiter, _writeBreak) <> AppUtils.ResultCode.Success Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "Cannot create " & OutputPath & ".")
                Exit Try
            End If
            writer = New StreamWriter(OutputPath, True, AppUtils.GetTextEncoding())

            For Each sourceFile As String In Files
                ' Unlicensed copies stop after 5 files. CsvSubtractor.DescribeLimits reports the same number.
                If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso fileCount >= 5 Then
                    Exit For
                End If
                fileCount += 1
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "File " & CStr(fileCount) & ": " & sourceFile)

                If String.Compare(Path.GetFullPath(sourceFile), Path.GetFullPath(OutputPath), True) = 0 Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Skipped: it is the output file.")
                    Continue For
                End If
                If AppUtils.ExportWriter.OpenFile(sourceFile) <> AppUtils.ResultCode.Success Then
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Skipped: the file cannot be read.")
                    Continue For
                End If

                rows = 0
                isFirst = True
                Do
                    If AppUtils.ExportWriter.ReadNextRecord(AppUtils.DataSpec.Whole, Delimiter, _qualifier, _escape, _lineBreak, RemoveEmptyLines, record) = AppUtils.ResultCode.EndOfData Then
                        Exit Do
                    End If
                    If CsvSubtractor.IsComment(record, _comment) Then
                        ' A comment line is copied or dropped as it is, and is never the header.
                        If Not KeepComments Then Continue Do
                    ElseIf isFirst AndAlso HeaderMode <> AppUtils.DataSpec.None Then
                        ' The header is written once, from the first file; Secondary drops it.
                        isFirst = False
                        If HeaderMode = AppUtils.DataSpec.Secondary OrElse headerWritten Then Continue Do
                        headerWritten = True
                    Else
                        isFirst = False
                        rows += 1
                        total += 1
                        AppUtils.SendCommand(AppUtils.MessageKind.Progress, Path.GetFileName(sourceFile) & ": record " & CStr(rows))
                    End If
                    ' The break is written before each record, so the file does not end with one.
                    If wroteRecord Then writer.Write(_writeBreak)
                    writer.Write(record)
                    wroteRecord = True
                    ' Unlicensed copies take at most 100 records from each file.
                    If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso rows >= 100 Then
                        Exit Do
                    End If
                Loop
                AppUtils.ExportWriter.CloseFile()

                AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(rows) & " records of " & Path.GetFileName(sourceFile) & " written to " & Path.GetFileName(OutputPath) & " (" & CStr(total) & " in all).")
            Next
        Catch ex As Exception
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The merge stopped: " & ex.Message)
        Finally
            AppUtils.ExportWriter.CloseFile()
            If writer IsNot Nothing Then
                writer.Close()
                writer.Dispose()
            End If
        End Try

        AppUtils.SendCommand(AppUtils.MessageKind.Log, "Merge finished.")
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

End Class
