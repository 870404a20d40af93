Imports System.IO
Imports System.Text

Partial Public Module AppUtils

    ''' <summary>
    ''' Creates delimited text files and reads them back record by record. OpenFile(path) opens
    ''' one shared reader that SkipToData and ReadNextRecord use until CloseFile() closes it.
    ''' An empty delimiter, qualifier or escape turns that feature off; an empty line break or
    ''' vbCrLf accepts CRLF, LF and CR alike.
    ''' </summary>
    Public NotInheritable Class ExportWriter

        Private Shared ReadOnly AnyBreak() As String = New String() {vbCrLf, vbLf, vbCr}
        Private Shared _cursor As TextCursor

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Creates or overwrites path: the byte order mark when useBom, then leading, the column
        ''' names (WithHeader only) and trailing, the non-empty ones joined by lineBreak. No break
        ''' follows the last part.
        ''' </summary>
        Public Shared Function CreateFile(ByVal path As String, ByVal useBom As Boolean, ByVal mode As DataSpec, ByVal leading As String, ByVal columns As ArrayList, ByVal trailing As String, ByVal delimiter As String, ByVal lineBreak As String) As ResultCode
            Try
                Dim parts As New List(Of String)
                If leading <> String.Empty Then parts.Add(leading)
                If mode = DataSpec.WithHeader AndAlso columns IsNot Nothing AndAlso columns.Count > 0 Then
                    Dim names(columns.Count - 1) As String
                    For i As Integer = 0 To columns.Count - 1
                        names(i) = Convert.ToString(columns(i))
                    Next
                    Dim header As String = String.Join(delimiter, names)
                    If header <> String.Empty Then parts.Add(header)
                End If
                If trailing <> String.Empty Then parts.Add(trailing)

                Using stream As New FileStream(path, FileMode.Create, FileAccess.Write, FileShare.Read)
                    If useBom Then
                        Dim preamble() As Byte = GetPreamble()
                        If preamble IsNot Nothing Then stream.Write(preamble, 0, preamble.Length)
                    End If
                    If parts.Count > 0 Then
                        Dim bytes() As Byte = GetTextEncoding().GetBytes(String.Join(lineBreak, parts.ToArray()))
                        stream.Write(bytes, 0, bytes.Length)
                    End If
                End Using
                Return ResultCode.Success
            Catch ex As Exception
                Return ResultCode.CreateFailed
            End Try
        End Function

        Public Shared Function CreateNewFile(ByVal path As String, ByVal useBom As Boolean, ByVal mode As DataSpec, ByVal leading As String, ByVal columns As ArrayList, ByVal trailing As String, ByVal delimiter As String, ByVal lineBreak As String) As ResultCode
            Return CreateFile(path, useBom, mode, leading, columns, trailing, delimiter, lineBreak)
        End Function

        ''' <summary>
        ''' Puts escape before every qualifier in value. A limit above 0 cuts the result to at most
        ''' that many characters without splitting an escaped qualifier.
        ''' </summary>
        Public Shared Function EscapeField(ByVal value As String, ByVal qualifier As String, ByVal escape As String, ByVal limit As Integer) As String
            If value Is Nothing OrElse value = String.Empty Then Return String.Empty
            If qualifier Is Nothing Then qualifier = String.Empty
            If escape Is Nothing Then escape = String.Empty

            Dim result As New StringBuilder
            Dim escaped As String = escape & qualifier
            Dim i As Integer = 0
            While i < value.Length
                Dim unit As String
                Dim length As Integer
                If qualifier.Length > 0 AndAlso String.CompareOrdinal(value, i, qualifier, 0, qualifier.Length) = 0 Then
                    unit = escaped
                    length = qualifier.Length
                Else
                    unit = value(i)
                    length = 1
                End If
                If limit > 0 AndAlso result.Length + unit.Length > limit Then Exit While
                result.Append(unit)
                i += length
            End While
            Return result.ToString()
        End Function

        ''' <summary>
        ''' Looks at the start of path and closes it again. Skips reserved when the text starts
        ''' with it, then empty lines. headerLine is the next line without its break, firstLine all
        ''' text from the start up to the end of headerLine, lineBreakKind the first break found.
        ''' lineCount is the number of lines read. EndOfData when the file has no non-empty line.
        ''' asWritten as for OpenReader.
        ''' </summary>
        Public Shared Function ProbeFile(ByVal path As String, ByVal reserved As String, ByRef lineCount As Integer, ByRef delimiter As String, ByRef headerLine As String, ByRef firstLine As String, ByRef lineBreakKind As EditionKind, Optional ByVal asWritten As Boolean = False) As ResultCode
            If Not File.Exists(path) Then Return ResultCode.FileNotFound

            Dim cursor As TextCursor
            Try
                cursor = New TextCursor(OpenReader(path, asWritten))
            Catch ex As Exception
                Return ResultCode.OpenFailed
            End Try

            Try
                Dim block As New StringBuilder
                Dim line As New StringBuilder
                Dim kind As EditionKind = EditionKind.Undefined
                Dim lines As Integer = 0
                Dim found As String

                If cursor.Matches(reserved) Then block.Append(cursor.Take(reserved.Length))
                Do
                    found = MatchAny(cursor, AnyBreak)
                    If found Is Nothing Then Exit Do
                    If kind = EditionKind.Undefined Then kind = KindOf(found)
                    block.Append(cursor.Take(found.Length))
                    lines += 1
                Loop
                If cursor.AtEnd Then Return ResultCode.EndOfData

                Do Until cursor.AtEnd
                    found = MatchAny(cursor, AnyBreak)
                    If found IsNot Nothing Then
                        If kind = EditionKind.Undefined Then kind = KindOf(found)
                        Exit Do
                    End If
                    line.Append(cursor.NextChar())
                Loop
                lines += 1

                headerLine = line.ToString()
                firstLine = block.ToString() & headerLine
                lineBreakKind = kind
                lineCount = lines
                If headerLine.Contains(",") Then
                    delimiter = ","
                ElseIf headerLine.Contains(vbTab) Then
                    delimiter = vbTab
                ElseIf headerLine.Contains(";") Then
                    delimiter = ";"
                Else
                    delimiter = ","
                End If
                Return ResultCode.Success
            Catch ex As Exception
                Return ResultCode.OpenFailed
            Finally
                cursor.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Closes any reader still open and opens path for sequential reading, asWritten as for
        ''' OpenReader.
        ''' </summary>
        Public Shared Function OpenFile(ByVal path As String, Optional ByVal asWritten As Boolean = False) As ResultCode
            CloseReader()
            If Not File.Exists(path) Then Return ResultCode.FileNotFound
            Try
                _cursor = New TextCursor(OpenReader(path, asWritten))
                Return ResultCode.Success
            Catch ex As Exception
                Return ResultCode.OpenFailed
            End Try
        End Function

        ''' <summary>
        ''' Moves the open reader to the first data record. Unless mode is Positional, the header
        ''' text firstLine (from ProbeFile) and its break are skipped when the text starts with it.
        ''' Then startRow more lines are skipped.
        ''' </summary>
        Public Shared Function SkipToData(ByVal startRow As Integer, ByVal firstLine As String, ByRef mode As DataSpec, ByVal delimiter As String, ByVal lineBreak As String) As ResultCode
            If _cursor Is Nothing Then Return ResultCode.OpenFailed
            Try
                Dim breaks() As String = BreakSet(lineBreak)
                Dim found As String
                If mode <> DataSpec.Positional AndAlso _cursor.Matches(firstLine) Then
                    _cursor.Skip(firstLine.Length)
                    found = MatchAny(_cursor, breaks)
                    If found Is Nothing Then found = MatchAny(_cursor, AnyBreak)
                    If found IsNot Nothing Then _cursor.Skip(found.Length)
                End If
                For row As Integer = 1 To startRow
                    Do Until _cursor.AtEnd
                        found = MatchAny(_cursor, breaks)
                        If found IsNot Nothing Then
                            _cursor.Skip(found.Length)
                            Exit Do
                        End If
                        _cursor.Skip(1)
                    Loop
                Next
                If _cursor.AtEnd Then Return ResultCode.EndOfData
                Return ResultCode.Success
            Catch ex As Exception
                Return ResultCode.EndOfData
            End Try
        End Function

        ''' <summary>
        ''' Reads the next record from the open reader, up to a line break outside qualifiers. A
        ''' qualifier opens a quoted field only at the start of a field; inside it a doubled
        ''' qualifier or escape and qualifier stand for one qualifier. The record is returned as
        ''' written, without its break. Only Success or EndOfData comes back: EndOfData always with
        ''' an empty record, once nothing is left.
        ''' </summary>
        Public Shared Function ReadNextRecord(ByRef mode As DataSpec, ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String, ByVal lineBreak As String, ByVal skipEmpty As Boolean, ByRef record As String) As ResultCode
            record = String.Empty
            If _cursor Is Nothing Then Return ResultCode.EndOfData
            Try
                Dim breaks() As String = BreakSet(lineBreak)
                Dim raw As New StringBuilder
                Do
                    raw.Length = 0
                    Dim ended As Boolean = ReadRecord(_cursor, delimiter, qualifier, escape, breaks, raw, Nothing)
                    If raw.Length > 0 Then
                        record = raw.ToString()
                        Return ResultCode.Success
                    End If
                    If Not ended Then Return ResultCode.EndOfData
                    If Not skipEmpty Then Return ResultCode.Success
                Loop
            Catch ex As Exception
                record = String.Empty
                Return ResultCode.EndOfData
            End Try
        End Function

        ''' <summary>
        ''' Splits record at each delimiter outside qualifiers and adds the fields to fields, with
        ''' their qualifiers removed and escaped qualifiers turned back into one. An unclosed
        ''' qualifier takes the rest of the record. An empty record gives one empty field.
        ''' </summary>
        Public Shared Function SplitRecord(ByVal record As String, ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String, ByRef fields As ArrayList) As ResultCode
            Try
                If fields Is Nothing Then fields = New ArrayList
                Using cursor As New TextCursor(record)
                    ReadRecord(cursor, delimiter, qualifier, escape, New String() {}, New StringBuilder, fields)
                End Using
                Return ResultCode.Success
            Catch ex As Exception
                Return ResultCode.InvalidData
            End Try
        End Function

        Public Shared Function CloseFile() As ResultCode
            CloseReader()
            Return ResultCode.Success
        End Function

        Private Shared Sub CloseReader()
            If _cursor IsNot Nothing Then
                Try
                    _cursor.Dispose()
                Catch ex As Exception
                End Try
                _cursor = Nothing
            End If
        End Sub

        ' The byte order mark decides the encoding when there is one; else input files are UTF-8
        ' and a file this program wrote (asWritten) is in the output encoding.
        Private Shared Function OpenReader(ByVal path As String, ByVal asWritten As Boolean) As TextReader
            Dim encoding As Encoding = Encoding.UTF8
            Try
                If asWritten Then encoding = GetTextEncoding()
            Catch ex As Exception
            End Try
            Dim stream As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Return New StreamReader(stream, encoding, True)
        End Function

        Private Shared Function BreakSet(ByVal lineBreak As String) As String()
            If lineBreak Is Nothing OrElse lineBreak = String.Empty OrElse lineBreak = vbCrLf Then Return AnyBreak
            Return New String() {lineBreak}
        End Function

        Private Shared Function MatchAny(ByVal cursor As TextCursor, ByVal candidates() As String) As String
            For Each candidate As String In candidates
                If cursor.Matches(candidate) Then Return candidate
            Next
            Return Nothing
        End Function

        Private Shared Function KindOf(ByVal lineBreak As String) As EditionKind
            Select Case lineBreak
                Case vbCrLf
                    Return EditionKind.CrLf
                Case vbLf
                    Return EditionKind.Lf
                Case vbCr
                    Return EditionKind.Cr
            End Select
            Return EditionKind.Undefined
        End Function

        ''' <summary>
        ''' Reads one record. raw gets the text as written, without the break that ended it; fields,
        ''' when given, gets the unquoted fields. True when a break ended the record, False when the
        ''' text did.
        ''' </summary>
        Private Shared Function ReadRecord(ByVal cursor As TextCursor, ByVal delimiter As String, ByVal qualifier As String, ByVal escape As String, ByVal breaks() As String, ByVal raw As StringBuilder, ByVal fields As ArrayList) As Boolean
            Dim field As New StringBuilder
            Dim fieldStart As Boolean = True
            Dim quoted As Boolean = False
            Dim doubled As String = Nothing
            Dim escaped As String = Nothing
            Dim token As String
            Dim c As Char

            If qualifier <> String.Empty Then
                doubled = qualifier & qualifier
                If escape <> String.Empty AndAlso escape <> qualifier Then escaped = escape & qualifier
            End If

            Do
                If cursor.AtEnd Then
                    If fields IsNot Nothing Then fields.Add(field.ToString())
                    Return False
                End If

                If quoted Then
                    If cursor.Matches(escaped) Then
                        raw.Append(cursor.Take(escaped.Length))
                        field.Append(qualifier)
                    ElseIf cursor.Matches(doubled) Then
                        raw.Append(cursor.Take(doubled.Length))
                        field.Append(qualifier)
                    ElseIf cursor.Matches(qualifier) Then
                        raw.Append(cursor.Take(qualifier.Length))
                        quoted = False
                    Else
                        c = cursor.NextChar()
                        raw.Append(c)
                        field.Append(c)
                    End If
                Else
                    token = MatchAny(cursor, breaks)
                    If token IsNot Nothing Then
                        cursor.Skip(token.Length)
                        If fields IsNot Nothing Then fields.Add(field.ToString())
                        Return True
                    End If
                    If cursor.Matches(delimiter) Then
                        raw.Append(cursor.Take(delimiter.Length))
                        If fields IsNot Nothing Then fields.Add(field.ToString())
                        field.Length = 0
                        fieldStart = True
                    ElseIf fieldStart AndAlso cursor.Matches(qualifier) Then
                        raw.Append(cursor.Take(qualifier.Length))
                        quoted = True
                        fieldStart = False
                    Else
                        c = cursor.NextChar()
                        raw.Append(c)
                        field.Append(c)
                        fieldStart = False
                    End If
                End If
            Loop
        End Function

        ''' <summary>
        ''' Text read forward with look-ahead, so that delimiters, qualifiers and breaks of several
        ''' characters can be recognised across buffer refills.
        ''' </summary>
        Private NotInheritable Class TextCursor
            Implements IDisposable

            Private _reader As TextReader
            Private _buffer() As Char
            Private _start As Integer
            Private _end As Integer
            Private _done As Boolean

            Public Sub New(ByVal reader As TextReader)
                _reader = reader
                ReDim _buffer(8191)
            End Sub

            Public Sub New(ByVal text As String)
                If text Is Nothing Then text = String.Empty
                _buffer = text.ToCharArray()
                _end = _buffer.Length
                _done = True
            End Sub

            ' True when at least count characters are there to read.
            Private Function Fill(ByVal count As Integer) As Boolean
                While _end - _start < count
                    If _done Then Return False
                    If _start > 0 Then
                        Array.Copy(_buffer, _start, _buffer, 0, _end - _start)
                        _end -= _start
                        _start = 0
                    End If
                    If _end = _buffer.Length Then ReDim Preserve _buffer(_buffer.Length * 2 - 1)
                    Dim read As Integer = _reader.Read(_buffer, _end, _buffer.Length - _end)
                    If read <= 0 Then
                        _done = True
                    Else
                        _end += read
                    End If
                End While
                Return True
            End Function

            Public ReadOnly Property AtEnd() As Boolean
                Get
                    Return Not Fill(1)
                End Get
            End Property

            Public Function Matches(ByVal text As String) As Boolean
                If text Is Nothing OrElse text.Length = 0 Then Return False
                If Not Fill(text.Length) Then Return False
                For i As Integer = 0 To text.Length - 1
                    If _buffer(_start + i) <> text(i) Then Return False
                Next
                Return True
            End Function

            Public Function NextChar() As Char
                If Not Fill(1) Then Throw New EndOfStreamException()
                Dim c As Char = _buffer(_start)
                _start += 1
                Return c
            End Function

            Public Function Take(ByVal count As Integer) As String
                Fill(count)
                Dim length As Integer = Math.Min(count, _end - _start)
                Dim text As New String(_buffer, _start, length)
                _start += length
                Return text
            End Function

            Public Sub Skip(ByVal count As Integer)
                Fill(count)
                _start += Math.Min(count, _end - _start)
            End Sub

            Public Sub Dispose() Implements IDisposable.Dispose
                If _reader IsNot Nothing Then
                    _reader.Dispose()
                    _reader = Nothing
                End If
            End Sub
        End Class

    End Class

End Module
