Imports System.IO
Imports System.Threading

''' <summary>
''' Counts the records and fields of each listed CSV file on a background thread and writes one
''' report line per file: number, file name, path, records, running total, fields, field names.
''' </summary>
Public NotInheritable Class AnalysisJob

#Region " Settings "
    Public Enum SourceKind
        UseDefault = 0
        UseSpecified = 1
    End Enum

    ''' <summary>
    ''' Used only at the end of CountAll, and only when Source is UseDefault, to show the finished
    ''' report, so it must be set before Start in that case.
    ''' </summary>
    Public OwnerForm As JigWork.frmMain
    ''' <summary>
    ''' CountAll reads these paths in list order, and each path it reaches takes the next number in
    ''' the report's No. column.
    ''' </summary>
    Public FileList As New ArrayList
    Public OutputPath As String = String.Empty
    ''' <summary>
    ''' With Automatic (value 1), the first record read from each file supplies the field names and
    ''' is not counted. With Manual (value 0), every record is counted and the names are generated.
    ''' </summary>
    Public HeaderMode As AppUtils.DataSpec = AppUtils.DataSpec.Manual
    Public CommentChoice As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public CommentText As String = String.Empty
    Public DelimiterChoice As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public DelimiterText As String = String.Empty
    Public QualifierChoice As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public EscapeChoice As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.None
    Public LineBreakText As String = String.Empty
    Public Source As SourceKind = SourceKind.UseDefault
    Public Format As AppUtils.OutputFormat = AppUtils.OutputFormat.CSV

    ' Resolved once by Start, so later changes to the settings do not reach a running job.
    Private _delimiter As String = ","
    Private _qualifier As String = """"
    Private _escape As String = """"
    Private _comment As String = String.Empty
    Private _lineBreak As String = String.Empty
    Private _worker As Thread
#End Region

    ''' <summary>
    ''' Restores every setting to its default. It does not stop a running job.
    ''' </summary>
    Public Sub Reset()
        ' Clears the existing list object rather than replacing it. OwnerForm and the values that
        ' Start resolved are left as they are.
        FileList.Clear()
        OutputPath = String.Empty
        HeaderMode = AppUtils.DataSpec.Manual
        CommentChoice = AppUtils.FilterKind.None
        CommentText = String.Empty
        DelimiterChoice = AppUtils.FilterKind2.Comma
        DelimiterText = String.Empty
        QualifierChoice = AppUtils.ScopeKind.DoubleQuote
        EscapeChoice = AppUtils.GroupKind.DoubleQualifier
        LineBreakChoice = AppUtils.EditionKind.None
        LineBreakText = String.Empty
        Source = SourceKind.UseDefault
        Format = AppUtils.OutputFormat.CSV
    End Sub

    ''' <summary>
    ''' Writes the report's title line and starts the count. When the report cannot be written,
    ''' the job logs why and sends Finished itself, so the form is enabled again.
    ''' </summary>
    Public Function Start() As AppUtils.ResultCode
        _delimiter = CsvSubtractor.DelimiterOf(DelimiterChoice, DelimiterText)
        _qualifier = CsvSubtractor.QualifierOf(QualifierChoice)
        ' The escape is derived from _qualifier, so this line must come after the qualifier line.
        _escape = CsvSubtractor.EscapeOf(EscapeChoice, _qualifier)
        _comment = CsvSubtractor.MarkerOf(CommentChoice, CommentText)
        _lineBreak = CsvSubtractor.LineBreakOf(LineBreakChoice, LineBreakText)

        Try
            ' A missing report is not an error. Only a failed delete ends the job here, before any
            ' worker exists.
            If File.Exists(OutputPath) Then File.Delete(OutputPath)
        Catch ex As Exception
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The old report cannot be deleted: " & OutputPath)
            AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
            Return AppUtils.ResultCode.DelExcelError
        End Try

        Dim titles As New ArrayList
        titles.Add("No.")
        titles.Add("File name")
        titles.Add("File path")
        titles.Add("Records")
        titles.Add("Total records")
        titles.Add("Fields")
        titles.Add("Field names")
        ' DataSpec.CSV has the same value as WithHeader, so CreateFile writes the titles joined by
        ' commas. It drops the empty leading and trailing parts and puts no break after the title
        ' line, which is why CountAll starts each row with vbCrLf. The report is comma-separated
        ' whatever delimiter the source files use.
        If AppUtils.ExportWriter.CreateNewFile(OutputPath, AppUtils._useByteOrderMark, AppUtils.DataSpec.CSV, String.Empty, titles, String.Empty, ",", vbCrLf) <> AppUtils.ResultCode.Success Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The report cannot be created: " & OutputPath)
            AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
            Return AppUtils.ResultCode.FileNotFound
        End If

        ' Returns Success as soon as CountAll is handed to the worker. The report rows and the
        ' closing Finished message come later, from CountAll.
        CsvSubtractor.StartWorker(_worker, AddressOf CountAll)
        Return AppUtils.ResultCode.Success
    End Function

    Private Sub CountAll()
        Dim index As Integer = 0
        Dim total As Integer = 0
        Dim record As String = String.Empty
        Dim fields As ArrayList
        Dim names As ArrayList
        Dim rows As Integer
        Dim maxFields As Integer
        Dim line As String
        Dim writer As StreamWriter

        For Each sourceFile As String In FileList
            ' Unregistered use stops after ten files.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered AndAlso index >= 10 Then Exit For
            ' The number is taken before the file is opened. A file that fails to open still uses
            ' a number and counts toward the ten, and that number is then missing from the report.
            index += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871701096) & index & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))

            If AppUtils.ExportWriter.OpenFile(sourceFile) <> AppUtils.ResultCode.Success Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "The file is missing or cannot be opened.")
                Continue For
            End If
            ' Per-file state is reset here. Only total carries over from one file to the next.
            names = Nothing
            rows = 0
            maxFields = 0
            ' Empty records and comment records are passed over.
            Do While CsvSubtractor.NextRecord(_delimiter, _qualifier, _escape, _lineBreak, _comment, record)
                fields = CsvSubtractor.SplitRecord(record, _delimiter, _qualifier, _escape)
                ' Example: a file with a header and three data rows gives names from the header
                ' and rows = 3 in Automatic mode. In Manual mode it gives rows = 4 and generated
                ' names.
                If HeaderMode = AppUtils.DataSpec.Automatic AndAlso names Is Nothing Then
                    names = fields
                Else
                    rows += 1
                    ' Only data records set maxFields, and maxFields is used only when no header
                    ' row was taken. In Automatic mode the Fields column therefore shows the
                    ' header's count.
                    maxFields = Math.Max(maxFields, fields.Count)
                End If
            Loop
            AppUtils.ExportWriter.CloseFile()

            ' Reached in Manual mode. It is also reached in Automatic mode when the file had no
            ' records at all, and then maxFields is 0.
            If names Is Nothing Then names = CsvSubtractor.NumberedNames(StringLookup.GetString2(-871701505), maxFields)
            total += rows

            ' Each text value goes through Quote. The names are first joined by commas into one
            ' field, so fields a and b appear as "a,b".
            line = vbCrLf & index & "," & Quote(Path.GetFileName(sourceFile)) & "," & Quote(sourceFile) & "," & _
                   rows & "," & total & "," & names.Count & "," & Quote(String.Join(",", CType(names.ToArray(GetType(String)), String())))
            ' Appended, so the title line written by Start stays in place.
            writer = New StreamWriter(OutputPath, True, AppUtils.GetTextEncoding)
            ' The report is closed after every file, so each row is on disk before the next file
            ' is read.
            writer.Write(line)
            writer.Close()
            writer.Dispose()
            AppUtils.SendCommand(AppUtils.MessageKind.Log, rows & " records, " & names.Count & " fields.")
        Next

        ' The report is shown only for UseDefault; otherwise its path is only logged.
        If Source = SourceKind.UseDefault Then
            OwnerForm.DoShowAnalysisReport(OutputPath, False)
        Else
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The report was saved to " & OutputPath)
        End If
        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871700934))
        ' Sent last, so the form is enabled again only after the report has been shown or its path
        ' logged.
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    ''' <summary>
    ''' Wraps value in double quotes after doubling each quote inside it; a limit of 0 means nothing
    ''' is cut. Example: ab"c becomes "ab""c", and an empty value becomes "".
    ''' </summary>
    Private Shared Function Quote(ByVal value As String) As String
        Return """" & AppUtils.ExportWriter.EscapeField(value, """", """", 0) & """"
    End Function

    Public Function GetTrialMessage() As String
        Return CsvSubtractor.DescribeFileLimit()
    End Function
End Class
