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

    Public OwnerForm As JigWork.frmMain
    Public FileList As New ArrayList
    Public OutputPath As String = String.Empty
    Public Spec As AppUtils.DataSpec = AppUtils.DataSpec.Manual
    Public Filter As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public FilterText As String = String.Empty
    Public Filter2 As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public Filter2Text As String = String.Empty
    Public Scope As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public Grouping As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public Edition As AppUtils.EditionKind = AppUtils.EditionKind.None
    Public EditionText As String = String.Empty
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
        FileList.Clear()
        OutputPath = String.Empty
        Spec = AppUtils.DataSpec.Manual
        Filter = AppUtils.FilterKind.None
        FilterText = String.Empty
        Filter2 = AppUtils.FilterKind2.Comma
        Filter2Text = String.Empty
        Scope = AppUtils.ScopeKind.DoubleQuote
        Grouping = AppUtils.GroupKind.DoubleQualifier
        Edition = AppUtils.EditionKind.None
        EditionText = String.Empty
        Source = SourceKind.UseDefault
        Format = AppUtils.OutputFormat.CSV
    End Sub

    ''' <summary>
    ''' Writes the report's title line and starts the count. When the report cannot be written,
    ''' the job logs why and sends Finished itself, so the form is enabled again.
    ''' </summary>
    Public Function Start() As AppUtils.ResultCode
        Select Case Filter2
            Case AppUtils.FilterKind2.Semicolon
                _delimiter = ";"
            Case AppUtils.FilterKind2.Tab
                _delimiter = vbTab
            Case AppUtils.FilterKind2.Pipe
                _delimiter = "|"
            Case AppUtils.FilterKind2.Period
                _delimiter = "."
            Case AppUtils.FilterKind2.Custom
                _delimiter = Filter2Text
            Case Else
                _delimiter = ","
        End Select

        If Scope = AppUtils.ScopeKind.DoubleQuote Then
            _qualifier = """"
        Else
            _qualifier = "'"
        End If
        If Grouping = AppUtils.GroupKind.DoubleQualifier Then
            _escape = _qualifier
        Else
            _escape = "\"
        End If

        ' The three markers of the list are the texts of its items 1 to 3.
        Select Case Filter
            Case AppUtils.FilterKind.Item1
                _comment = StringLookup.GetString2(-871712206)
            Case AppUtils.FilterKind.Item2
                _comment = StringLookup.GetString2(-871712063)
            Case AppUtils.FilterKind.Item3
                _comment = StringLookup.GetString2(-871712035)
            Case AppUtils.FilterKind.Custom
                _comment = FilterText
            Case Else
                _comment = String.Empty
        End Select

        ' An empty line break lets the reader end a record at CRLF, LF or CR.
        Select Case Edition
            Case AppUtils.EditionKind.Lf
                _lineBreak = vbLf
            Case AppUtils.EditionKind.Cr
                _lineBreak = vbCr
            Case AppUtils.EditionKind.Custom
                _lineBreak = EditionText
            Case Else
                _lineBreak = String.Empty
        End Select

        Try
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
        If AppUtils.ExportWriter.CreateNewFile(OutputPath, AppUtils._useByteOrderMark, AppUtils.DataSpec.CSV, String.Empty, titles, String.Empty, ",", vbCrLf) <> AppUtils.ResultCode.Success Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The report cannot be created: " & OutputPath)
            AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
            Return AppUtils.ResultCode.FileNotFound
        End If

        If _worker IsNot Nothing Then
            _worker.Abort()
            _worker = Nothing
        End If
        _worker = New Thread(AddressOf CountAll)
        _worker.IsBackground = True
        _worker.Start()
        Return AppUtils.ResultCode.Success
    End Function

    Private Sub CountAll()
        Dim index As Integer = 0
        Dim total As Integer = 0
        Dim mode As AppUtils.DataSpec = AppUtils.DataSpec.Whole
        Dim status As AppUtils.ResultCode
        Dim record As String = String.Empty
        Dim fields As New ArrayList
        Dim names As ArrayList
        Dim rows As Integer
        Dim maxFields As Integer
        Dim line As String
        Dim writer As StreamWriter

        For Each sourceFile As String In FileList
            ' Unregistered use stops after ten files.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered AndAlso index >= 10 Then Exit For
            index += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871701096) & index & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))

            If AppUtils.ExportWriter.HandleFile(sourceFile) <> AppUtils.ResultCode.Success Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "The file is missing or cannot be opened.")
                Continue For
            End If
            names = Nothing
            rows = 0
            maxFields = 0
            Do
                status = AppUtils.ExportWriter.HandleFile(mode, _delimiter, _qualifier, _escape, _lineBreak, True, record)
                ' Empty records are skipped by the reader; comment records are skipped here.
                If status = AppUtils.ResultCode.Success AndAlso Not (_comment <> String.Empty AndAlso record.StartsWith(_comment)) Then
                    fields.Clear()
                    AppUtils.ExportWriter.HandleFile(record, _delimiter, _qualifier, _escape, fields)
                    If Spec = AppUtils.DataSpec.Automatic AndAlso names Is Nothing Then
                        names = New ArrayList(fields)
                    Else
                        rows += 1
                        maxFields = Math.Max(maxFields, fields.Count)
                    End If
                End If
            Loop While status <> AppUtils.ResultCode.EndOfData
            AppUtils.ExportWriter.HandleFile()

            If names Is Nothing Then
                names = New ArrayList
                For n As Integer = 1 To maxFields
                    names.Add(StringLookup.GetString2(-871701505) & n)
                Next
            End If
            total += rows

            line = vbCrLf & index & "," & Quote(Path.GetFileName(sourceFile)) & "," & Quote(sourceFile) & "," & _
                   rows & "," & total & "," & names.Count & "," & Quote(String.Join(",", CType(names.ToArray(GetType(String)), String())))
            ' Appended, so the title line written by Start stays in place.
            writer = New StreamWriter(OutputPath, True, AppUtils.GetTextEncoding)
            writer.Write(line)
            writer.Close()
            writer.Dispose()
            AppUtils.SendCommand(AppUtils.MessageKind.Log, rows & " records, " & names.Count & " fields.")
        Next

        If Source = SourceKind.UseDefault Then
            OwnerForm.DoShowAnalysisReport(OutputPath, False)
        Else
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "The report was saved to " & OutputPath)
        End If
        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871700934))
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    Private Shared Function Quote(ByVal value As String) As String
        Return """" & AppUtils.ExportWriter.EscapeField(value, """", """", 0) & """"
    End Function

    Public Function GetTrialMessage() As String
        Return StringLookup.GetString2(-871697755) & 10 & StringLookup.GetString2(-871697609)
    End Function
End Class
