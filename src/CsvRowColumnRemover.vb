Imports System.IO
Imports System.Threading

''' <summary>
''' Writes each file of InputFiles to OutputFolder without the rows that RowAction names (Target
''' Rows) or without the FilterItems columns (Target Columns), on a background thread. The form
''' hands the reading options in resolved. Rows are the records after the header line, numbered
''' from 1, empty lines and comment lines included.
''' </summary>
Public NotInheritable Class CsvRowColumnRemover

    Public Enum TargetKind
        Rows = 0
        Columns = 1
    End Enum

    ''' <summary>
    ''' In the order of the radios on the rows tab.
    ''' </summary>
    Public Enum RowKind
        RemoveFirst = 0
        RemoveLast = 1
        RemoveMiddle = 2
        KeepFirst = 3
        KeepLast = 4
        KeepMiddle = 5
        RemoveEmptyDataRows = 6
        RemoveEmptyLines = 7
        RemoveComments = 8
    End Enum

    Public InputFiles As New ArrayList
    Public OutputFolder As String = String.Empty
    Public Delimiter As String = ","
    Public Qualifier As String = """"
    Public Escape As String = """"
    Public Marker As String = String.Empty
    Public LineBreakChoice As AppUtils.EditionKind = AppUtils.EditionKind.None
    Public LineBreakText As String = String.Empty
    Public HeaderMode As AppUtils.DataSpec = AppUtils.DataSpec.None
    Public Target As TargetKind = TargetKind.Rows
    Public RowAction As RowKind = RowKind.RemoveFirst
    Public RowCount As Integer = 1
    Public RowFrom As Integer = 1
    Public RowTo As Integer = 1
    ''' <summary>
    ''' The names of the columns to remove, as the form's field list shows them.
    ''' </summary>
    Public FilterItems As New ArrayList

    Public Function GetSummary() As String
        Return CsvSubtractor.TrialText
    End Function

    ''' <summary>
    ''' Returns as soon as the thread starts; the outcome is reported through SendCommand, ending
    ''' with Finished.
    ''' </summary>
    Public Sub Run()
        Dim worker As New Thread(Sub() CsvSubtractor.ProcessFiles(InputFiles, AddressOf RemoveFromFile))
        worker.IsBackground = True
        worker.Start()
    End Sub

    ''' <summary>
    ''' The names of the fields of path, as RemoveFromFile finds the columns: Nothing when the file
    ''' has no record. The reader is closed again.
    ''' </summary>
    Friend Function FieldNames(ByVal path As String) As ArrayList
        Dim header As String = String.Empty
        Dim names As ArrayList = CsvSubtractor.OpenFile(path, Delimiter, Qualifier, Escape, CsvSubtractor.LineBreakOf(LineBreakChoice, LineBreakText, path), Marker, HeaderMode <> AppUtils.DataSpec.None, StringLookup.GetString2(-871721395), header)
        AppUtils.ExportWriter.CloseFile()
        Return names
    End Function

    Private Sub RemoveFromFile(ByVal sourceFile As String)
        Dim lineBreak As String = CsvSubtractor.LineBreakOf(LineBreakChoice, LineBreakText, sourceFile)
        Dim header As String = String.Empty
        Dim record As String = String.Empty
        Dim records As New List(Of String)
        Dim positions As New List(Of Integer)
        Dim written As Integer = 0

        Dim names As ArrayList = CsvSubtractor.OpenFile(sourceFile, Delimiter, Qualifier, Escape, lineBreak, Marker, HeaderMode <> AppUtils.DataSpec.None, StringLookup.GetString2(-871721395), header)
        If names Is Nothing Then
            AppUtils.SendCommand(AppUtils.MessageKind.Log, "No records in " & sourceFile & ".")
            Return
        End If
        If Target = TargetKind.Columns Then
            positions = CsvSubtractor.PositionsOf(FilterItems, names, sourceFile)
            If positions Is Nothing Then Return
        End If

        ' Every row is read first, as the last rows are counted from the end.
        Do While AppUtils.ExportWriter.ReadNextRecord(AppUtils.DataSpec.None, Delimiter, Qualifier, Escape, lineBreak, False, record) = AppUtils.ResultCode.Success
            records.Add(record)
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unlicensed AndAlso records.Count >= 100 Then
                Exit Do
            End If
        Loop

        Dim targetPath As String = CsvSubtractor.CreateTarget(OutputFolder, sourceFile)
        Using writer As New StreamWriter(targetPath, True, AppUtils.GetTextEncoding())
            If HeaderMode = AppUtils.DataSpec.Primary Then writer.Write(Cut(header, positions) & lineBreak)
            For row As Integer = 1 To records.Count
                AppUtils.SendCommand(AppUtils.MessageKind.Progress, Path.GetFileName(sourceFile) & ": row " & CStr(row))
                If Target = TargetKind.Columns OrElse Keeps(row, records.Count, records(row - 1)) Then
                    writer.Write(Cut(records(row - 1), positions) & lineBreak)
                    written += 1
                End If
            Next
        End Using

        AppUtils.SendCommand(AppUtils.MessageKind.Log, CStr(written) & " of " & CStr(records.Count) & " rows written to " & targetPath & ".")
    End Sub

    Private Function Keeps(ByVal row As Integer, ByVal rows As Integer, ByVal record As String) As Boolean
        Select Case RowAction
            Case RowKind.RemoveFirst
                Return row > RowCount
            Case RowKind.RemoveLast
                Return row <= rows - RowCount
            Case RowKind.RemoveMiddle
                Return row < RowFrom OrElse row > RowTo
            Case RowKind.KeepFirst
                Return row <= RowCount
            Case RowKind.KeepLast
                Return row > rows - RowCount
            Case RowKind.KeepMiddle
                Return row >= RowFrom AndAlso row <= RowTo
            Case RowKind.RemoveEmptyDataRows
                Return String.Concat(CsvSubtractor.SplitRecord(record, Delimiter, Qualifier, Escape).ToArray()) <> String.Empty
            Case RowKind.RemoveEmptyLines
                Return record.Trim() <> String.Empty
        End Select
        Return Not CsvSubtractor.IsComment(record, Marker)
    End Function

    ''' <summary>
    ''' record without the fields at positions, the others joined by the delimiter. A field is
    ''' enclosed only when it holds the delimiter, the qualifier or a line break, as
    ''' SpreadsheetToCsvExporter does. With no positions, and for empty lines and comment lines,
    ''' record stays as written.
    ''' </summary>
    Private Function Cut(ByVal record As String, ByVal positions As List(Of Integer)) As String
        If positions.Count = 0 OrElse record = String.Empty OrElse CsvSubtractor.IsComment(record, Marker) Then Return record
        Dim fields As ArrayList = CsvSubtractor.SplitRecord(record, Delimiter, Qualifier, Escape)
        Dim kept As New List(Of String)
        For position As Integer = 0 To fields.Count - 1
            Dim value As String = CStr(fields(position))
            If positions.Contains(position) Then Continue For
            If value.Contains(Delimiter) OrElse value.Contains(Qualifier) OrElse value.Contains(vbCr) OrElse value.Contains(vbLf) Then
                value = Qualifier & AppUtils.ExportWriter.EscapeField(value, Qualifier, Escape, 0) & Qualifier
            End If
            kept.Add(value)
        Next
        Return String.Join(Delimiter, kept)
    End Function

End Class
