' Wraps OLE DB access to database files whose kind is picked by file extension, plus a lock entry
' kept inside an archive of the same name. Open builds and opens one shared connection and
' command. CreateTable, ExecuteInsert and UpdateRows then build command text from looked-up
' pieces, pass each value through FormatSqlValue, and run it on that shared command until Close
' releases both. The schema methods take a file name and work on a local connection, so they never
' touch the shared one. IsReadOnly and SetReadOnly each start with ExtractLockFile, work on the
' extracted copy, and delete it afterwards.
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' One connection and one command are kept in fields for CreateTable, ExecuteInsert and
''' UpdateRows, so Open must succeed before any of them runs. The schema methods do not use these
''' fields; each opens and closes its own connection.
''' </summary>
Public NotInheritable Class DatabaseHelper
    ''' <summary>
    ''' The shared connection built by Open. It is Nothing before the first Open, after Close, after
    ''' an Open that fails, and after an Open given an unrecognised extension. The command methods
    ''' test for Nothing to tell that they cannot run.
    ''' </summary>
    Private adoCon As OleDbConnection
    ''' <summary>
    ''' Created by the first Open and kept across later Opens, which only repoint its Connection.
    ''' Close disposes it, so the next Open makes a fresh one.
    ''' </summary>
    Private adoCmd As OleDbCommand

#Region "Connection"
    ''' <summary>
    ''' The connection string is chosen by the lower-cased extension of strFileName, so a name
    ''' ending in an upper-case extension still matches. Any other extension returns ArgumentCode
    ''' after the old connection is released, which leaves adoCon as Nothing. blnIsTmp picks the
    ''' piece placed after the file name. blnNewFile picks the closing piece.
    ''' </summary>
    Public Function Open(ByVal strFileName As String, ByVal blnIsTmp As Boolean, ByVal blnNewFile As Boolean) As AppUtils.ResultCode

        Dim strReadOrWrite As String
        Dim strWrite As String

        Try
            ' A connection left by an earlier Open is closed before it is replaced.
            If Not adoCon Is Nothing Then adoCon.Dispose()
            adoCon = Nothing
            ' IIf evaluates both lookups and returns Object, which is converted to String on
            ' assignment.
            strReadOrWrite = IIf(blnIsTmp, StringLookup.GetString2(-871697462), StringLookup.GetString2(-871697444))
            strWrite = IIf(blnNewFile, StringLookup.GetString2(-871697435), StringLookup.GetString2(-871697427))
            Select Case Path.GetExtension(strFileName).ToLower()
                Case StringLookup.GetString2(-871696947)
                    If blnNewFile Then
                        adoCon = New OleDbConnection(StringLookup.GetString2(-871696943) + strFileName + _
                            StringLookup.GetString2(-871697419) + strReadOrWrite + StringLookup.GetString2(-871697499))
                    Else
                        adoCon = New OleDbConnection(StringLookup.GetString2(-871696943) + strFileName + _
                            StringLookup.GetString2(-871697419) + strReadOrWrite + StringLookup.GetString2(-871701416))
                    End If
                Case StringLookup.GetString2(-871696875)
                    If blnNewFile Then
                        adoCon = New OleDbConnection(StringLookup.GetString2(-871696872) + strFileName + _
                            StringLookup.GetString2(-871697483) + strReadOrWrite + StringLookup.GetString2(-871695272))
                    Else
                        adoCon = New OleDbConnection(StringLookup.GetString2(-871696872) + strFileName + _
                            StringLookup.GetString2(-871697483) + strReadOrWrite + StringLookup.GetString2(-871701416))
                    End If
                Case Else
                    Return AppUtils.ResultCode.ArgumentCode
            End Select
            ' The connection is opened after the Select so that a provider failure lands in the
            ' Catch below, where Close clears both fields.
            adoCon.Open()
            If adoCmd Is Nothing Then
                adoCmd = New OleDbCommand
            End If
            adoCmd.Connection = adoCon
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception
            ' A connection that failed to open is not kept.
            Close()
            Return AppUtils.ResultCode.UnkownActionCode
        End Try
    End Function

    ''' <summary>
    ''' Can be called any number of times. Each field is checked for Nothing, so after the first
    ''' call both are Nothing and later calls just return SuccessCode.
    ''' </summary>
    Public Function Close() As AppUtils.ResultCode
        If Not adoCon Is Nothing Then
            ' An error from Close is swallowed so that Dispose and the reset to Nothing still
            ' happen.
            Try
                adoCon.Close()
            Catch ex As Exception
                'ignore exception
            End Try
            adoCon.Dispose()
            adoCon = Nothing
        End If

        If Not adoCmd Is Nothing Then
            adoCmd.Dispose()
            adoCmd = Nothing
        End If
        Return AppUtils.ResultCode.SuccessCode
    End Function
#End Region

#Region "Commands"
    ''' <summary>
    ''' Needs a prior successful Open and a non-empty arrValueList. Every failure returns
    ''' NoInitFileCode: a Nothing list (it throws inside the Try), an empty list and a provider
    ''' error all do. That is the same code as for a closed connection, so callers cannot tell these
    ''' cases apart.
    ''' </summary>
    Public Function CreateTable(ByVal strTableName As String, ByVal spec As AppUtils.DataSpec, ByVal arrValueList As ArrayList) As AppUtils.ResultCode
        If (adoCon Is Nothing) Or (adoCmd Is Nothing) Then
            Return AppUtils.ResultCode.NoInitFileCode
        End If
        Dim strExecSQL As String
        Dim i As Integer
        Try
            If arrValueList.Count <= 0 Then
                Return AppUtils.ResultCode.NoInitFileCode
            End If
            strExecSQL = StringLookup.GetString2(-871695249) + strTableName + StringLookup.GetString2(-871701971)
            ' The last item gets a different closing piece than the others. With three items,
            ' items 0 and 1 get the separator suffix and item 2 gets the closing one.
            For i = 0 To arrValueList.Count - 1
                If i < arrValueList.Count - 1 Then
                    strExecSQL = strExecSQL + StringLookup.GetString2(-871699596) & FormatSqlValue(arrValueList(i), 0) & StringLookup.GetString2(-871695356)
                Else
                    strExecSQL = strExecSQL + StringLookup.GetString2(-871699596) & FormatSqlValue(arrValueList(i), 0) & StringLookup.GetString2(-871695350)
                End If
            Next i
            adoCmd.CommandText = strExecSQL
            adoCmd.ExecuteNonQuery()
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception
            Return AppUtils.ResultCode.NoInitFileCode
        End Try
    End Function

    ''' <summary>
    ''' Same shape as CreateTable on the shared command, but a closed connection and any failure
    ''' both return GetNoneDataesultCode. Items are handed to FormatSqlValue's String parameter, so
    ''' non-string items are converted implicitly.
    ''' </summary>
    Public Function ExecuteInsert(ByVal strTableName As String, ByVal arrValueList As ArrayList) As AppUtils.ResultCode
        If (adoCon Is Nothing) Or (adoCmd Is Nothing) Then
            Return AppUtils.ResultCode.GetNoneDataesultCode
        End If
        Dim strExecSQL As String
        Dim i As Integer
        Try
            strExecSQL = StringLookup.GetString2(-871695336) + strTableName + StringLookup.GetString2(-871695308)
            ' A Nothing or empty list is allowed here. The statement is then sent with only the
            ' pieces built around strTableName.
            If (Not arrValueList Is Nothing) AndAlso (arrValueList.Count > 0) Then
                For i = 0 To arrValueList.Count - 1
                    If i < arrValueList.Count - 1 Then
                        strExecSQL = strExecSQL + StringLookup.GetString2(-871701416) + FormatSqlValue(arrValueList(i), 0) + StringLookup.GetString2(-871695163)
                    Else
                        strExecSQL = strExecSQL + StringLookup.GetString2(-871701416) + FormatSqlValue(arrValueList(i), 0) + StringLookup.GetString2(-871695154)
                    End If
                Next i
            End If
            adoCmd.CommandText = strExecSQL
            adoCmd.ExecuteNonQuery()
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception
            Return AppUtils.ResultCode.GetNoneDataesultCode
        End Try

    End Function

    ''' <summary>
    ''' Builds one command from two numbered lists, each walked with a 1-based counter. Each entry
    ''' is written as a fixed piece, its position number, another piece, the formatted value and a
    ''' closing piece. With two values, the value list reads entry 1, separator, entry 2; the column
    ''' list uses a different separator. The final text is a leading piece, the table name, the
    ''' value list and the column list, in that order. An empty list leaves only its starting piece.
    ''' </summary>
    Public Function UpdateRows(ByVal strTableName As String, ByVal arrColumn As ArrayList, _
                        ByVal arrValueList As ArrayList, ByVal blnLimit As Boolean) As AppUtils.ResultCode
        If (adoCon Is Nothing) Or (adoCmd Is Nothing) Then
            Return AppUtils.ResultCode.GetNoneDataesultCode
        End If
        Dim strValueList As String
        Dim strExecSQL As String
        Dim strValue As String
        Dim strColumnList As String
        Dim j As Integer
        Dim k As Integer
        Try
            strValueList = StringLookup.GetString2(-871695145)
            strColumnList = StringLookup.GetString2(-871695141)
            strValue = String.Empty
            ' A Nothing arrValueList throws here and ends in the Catch with GetNoneDataesultCode.
            For j = 1 To arrValueList.Count
                ' A Nothing element gives Len 0 below, and FormatSqlValue turns it into an empty
                ' string.
                strValue = arrValueList(j - 1)
                If blnLimit = True Then
                    ' The 255 limit is applied before escaping, so it counts the value's own
                    ' characters and never cuts an escaped quote in half. A 300-character value
                    ' keeps its first 255 characters.
                    If Len(strValue) > 255 Then
                        strValue = strValue.Substring(0, 255)
                    End If
                End If
                strValue = FormatSqlValue(strValue, 0)
                strValueList = strValueList + StringLookup.GetString2(-871701505) + CStr(j) _
                                     + StringLookup.GetString2(-871695127) + strValue + StringLookup.GetString2(-871701416)
                If j < arrValueList.Count Then
                    strValueList += StringLookup.GetString2(-871695108)
                End If
            Next j
            ' Column entries are never truncated, even when blnLimit is True.
            For k = 1 To arrColumn.Count
                strColumnList = strColumnList + StringLookup.GetString2(-871701505) + CStr(k) _
                                      + StringLookup.GetString2(-871695127) + FormatSqlValue(arrColumn(k - 1), 0) + StringLookup.GetString2(-871701416)
                If k < arrColumn.Count Then
                    strColumnList += StringLookup.GetString2(-871699035)
                End If
            Next k
            strExecSQL = StringLookup.GetString2(-871695227) + strTableName + strValueList + strColumnList

            adoCmd.CommandText = strExecSQL
            adoCmd.ExecuteNonQuery()
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception
            Return AppUtils.ResultCode.GetNoneDataesultCode
        End Try
    End Function

    ''' <summary>
    ''' Replaces every occurrence of one looked-up string with another, then truncates to lngLimit
    ''' characters when lngLimit is positive. With lngLimit 5, a 7-character result keeps its first
    ''' 5 characters, and a result of exactly 5 is returned whole. A limit of 0 or less never
    ''' truncates, and that is what every caller in this class passes. Because truncation follows
    ''' replacement, it counts replaced characters.
    ''' </summary>
    Public Function FormatSqlValue(ByVal strInput As String, ByVal lngLimit As Integer) As String
        If strInput Is Nothing Then
            Return String.Empty
        End If
        If strInput = String.Empty Then
            Return String.Empty
        End If

        Dim strReplace As String = strInput.Replace(StringLookup.GetString2(-871701416), StringLookup.GetString2(-871698932))
        If lngLimit > 0 Then
            If strReplace.Length >= lngLimit Then
                Return strReplace.Substring(0, lngLimit)
            End If
        End If
        Return strReplace
    End Function

#End Region

#Region "Lock file"
    ''' <summary>
    ''' Extracts the lock entry from the archive named by strFileName into that file's folder. Any
    ''' leftover copy is removed first, so the later read sees the archived content.
    ''' </summary>
    Private Function ExtractLockFile(ByVal strFileName As String) As AppUtils.ResultCode
        ' Any exception from building the paths or from AppUtils.ExtractZipEntry becomes
        ' RunActionFailedCode. Both callers treat that code as a reason to skip all lock work.
        Try
            ' The folder and lock paths are built the same way in IsReadOnly and SetReadOnly, so
            ' all three must stay in step.
            Dim strPath As String = Path.GetDirectoryName(strFileName) + StringLookup.GetString2(-871695033)
            Dim strFileLock As String = strPath + StringLookup.GetString2(-871695031)
            If File.Exists(strFileLock) Then
                Try
                    File.Delete(strFileLock)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If
            If Directory.Exists(strPath) Then
                Try
                    ' Directory.Delete without recursion fails on a folder that still holds files.
                    ' That failure is swallowed and extraction goes ahead anyway.
                    Directory.Delete(strPath)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If

            AppUtils.ExtractZipEntry(strFileName, StringLookup.GetString2(-871695003), Path.GetDirectoryName(strFileName))
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception

            Return AppUtils.ResultCode.RunActionFailedCode
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the extracted lock text contains either of two looked-up markers. It
    ''' returns False when the text holds neither marker or when no lock file exists after
    ''' extraction. If ExtractLockFile fails, the function reaches its end without a Return, which
    ''' in Visual Basic yields the default False. File.ReadAllText is outside any Try, so a read
    ''' error reaches the caller.
    ''' </summary>
    Public Function IsReadOnly(ByVal strFileName As String) As Boolean
        Dim strPath As String = Path.GetDirectoryName(strFileName) + StringLookup.GetString2(-871695033)
        Dim strFileLock As String = strPath + StringLookup.GetString2(-871695031)
        Dim strTmp As String = String.Empty
        Dim blnReadOnly As Boolean = False
        If ExtractLockFile(strFileName) = AppUtils.ResultCode.SuccessCode Then
            If File.Exists(strFileLock) Then
                strTmp = File.ReadAllText(strFileLock)
                If (strTmp.IndexOf(StringLookup.GetString2(-871694989)) >= 0) Or (strTmp.IndexOf(StringLookup.GetString2(-871695094)) >= 0) Then
                    blnReadOnly = True
                Else
                    blnReadOnly = False
                End If
            Else
                blnReadOnly = False
            End If
            ' The extracted copy is removed after reading, so the next call extracts afresh and
            ' never reads leftover content.
            If File.Exists(strFileLock) Then
                Try
                    File.Delete(strFileLock)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If
            If Directory.Exists(strPath) Then
                Try
                    Directory.Delete(strPath)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If
            Return blnReadOnly
        End If
    End Function

    ''' <summary>
    ''' Changes the lock text between its read-only and writable forms, writes it back, stores it in
    ''' the archive with AppUtils.UpdateZipEntry, then deletes the extracted copy. Which replacement
    ''' runs depends on which of two looked-up markers the text contains. A third pair is used when
    ''' neither is found. As in IsReadOnly, read and write errors are not caught.
    ''' </summary>
    Public Sub SetReadOnly(ByVal strFileName As String, ByVal blnReadOnly As Boolean)
        Dim strPath As String = Path.GetDirectoryName(strFileName) + StringLookup.GetString2(-871695033)
        Dim strFileLock As String = strPath + StringLookup.GetString2(-871695031)
        Dim strTmp As String = String.Empty
        Dim blnReadOnlyTmp As Boolean = False
        If ExtractLockFile(strFileName) = AppUtils.ResultCode.SuccessCode Then
            If File.Exists(strFileLock) Then
                strTmp = File.ReadAllText(strFileLock)
                ' The first two branches undo each other across set and clear. Setting maps one
                ' string to a marker that IsReadOnly checks, and clearing maps that marker back.
                ' The third branch replaces the same string in both directions but with different
                ' results.
                If blnReadOnly = True Then
                    If strTmp.IndexOf(StringLookup.GetString2(-871695065)) >= 0 Then
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871695053), StringLookup.GetString2(-871694989))
                    ElseIf strTmp.IndexOf(StringLookup.GetString2(-871694902)) >= 0 Then
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871694876), StringLookup.GetString2(-871695094))
                    Else
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871694863), StringLookup.GetString2(-871694964))
                    End If
                Else
                    If strTmp.IndexOf(StringLookup.GetString2(-871695065)) >= 0 Then
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871694989), StringLookup.GetString2(-871695053))
                    ElseIf strTmp.IndexOf(StringLookup.GetString2(-871694902)) >= 0 Then
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871695094), StringLookup.GetString2(-871694876))
                    Else
                        strTmp = strTmp.Replace(StringLookup.GetString2(-871694863), StringLookup.GetString2(-871694930))
                    End If
                End If
            Else
                blnReadOnlyTmp = False
            End If

            ' Runs even when no lock file was extracted. strTmp is then still empty, so an empty
            ' lock file is written and stored in the archive.
            File.WriteAllText(strFileLock, strTmp)
            ' The cleanup below runs whatever UpdateZipEntry returns.
            If AppUtils.UpdateZipEntry(strFileName, StringLookup.GetString2(-871695003)) = AppUtils.ResultCode.SuccessCode Then
            End If
            If File.Exists(strFileLock) Then
                Try
                    File.Delete(strFileLock)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If
            If Directory.Exists(strPath) Then
                Try
                    Directory.Delete(strPath)
                Catch ex As Exception
                    'ignore exception
                End Try
            End If
        End If
    End Sub

#End Region

#Region "Schema"
    ''' <summary>
    ''' Uses a local connection that shadows the adoCon field, so an open shared connection is not
    ''' affected. The schema query limits the table type to a looked-up value. Only names ending in
    ''' one of two looked-up suffixes are added. Names are appended to the caller's arrList without
    ''' clearing it, so reusing a list across calls accumulates entries. A Nothing list throws and
    ''' returns GetNoneDataesultCode.
    ''' </summary>
    Public Function GetTableNames(ByVal strFileName As String, ByRef arrList As ArrayList) As AppUtils.ResultCode

        Dim adoCon As OleDbConnection = Nothing
        Dim adoTbl As DataTable
        Dim adoRow As DataRow
        Dim strTableName As String

        Try
            If Not File.Exists(strFileName.Trim) Then
                Return AppUtils.ResultCode.FileNotFindCode
            End If

            Select Case Path.GetExtension(strFileName).ToLower()
                Case StringLookup.GetString2(-871696947)
                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696943) + strFileName + StringLookup.GetString2(-871697010))
                Case StringLookup.GetString2(-871696875)
                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696872) + strFileName + StringLookup.GetString2(-871696684))
                Case Else
                    Return AppUtils.ResultCode.ArgumentCode
            End Select
            Try
                ' After an open failure, the connection is disposed here and again in Finally.
                ' Disposing an OleDbConnection twice is allowed.
                adoCon.Open()
            Catch ex As Exception
                adoCon.Close()
                adoCon.Dispose()
                Return AppUtils.ResultCode.OpenFileFailedCode
            End Try
            ' The restriction array is ordered catalog, schema, table name, table type.
            adoTbl = adoCon.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, StringLookup.GetString2(-871695221)})
            If adoTbl Is Nothing Then
                Return AppUtils.ResultCode.GetNoneDataesultCode
            End If
            For Each adoRow In adoTbl.Rows
                strTableName = adoRow.Item(StringLookup.GetString2(-871695201)).ToString
                If (strTableName.EndsWith(StringLookup.GetString2(-871702208))) _
               Or (strTableName.EndsWith(StringLookup.GetString2(-871696725))) Then
                    arrList.Add(strTableName)
                End If
            Next
            If adoCon IsNot Nothing Then
                adoCon.Close()
                adoCon.Dispose()
            End If

            adoTbl.Dispose()
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception

            Return AppUtils.ResultCode.GetNoneDataesultCode
        Finally
            ' Also on an early return or a failure after the connection was made.
            If adoCon IsNot Nothing Then adoCon.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Matching ignores case. It also accepts a listed name equal to strTable plus the first of
    ''' GetTableNames' two suffixes; for example, "Orders" matches "orders", or "ORDERS" followed by
    ''' that suffix. Names ending in the other suffix match only when strTable already includes it.
    ''' Any GetTableNames failure, including a missing file, returns FileIsNotExistsCode, the same
    ''' as no match.
    ''' </summary>
    Public Function TableExists(ByVal strFileName As String, ByVal strTable As String) As AppUtils.ResultCode
        Dim arrlist As New ArrayList
        If GetTableNames(strFileName, arrlist) = AppUtils.ResultCode.SuccessCode Then
            For Each tmp As String In arrlist
                If (tmp.ToLower = strTable.ToLower) _
                    Or tmp.ToLower = strTable.ToLower + StringLookup.GetString2(-871702208) Then
                    Return AppUtils.ResultCode.SuccessCode
                End If
            Next
        End If
        Return AppUtils.ResultCode.FileIsNotExistsCode
    End Function

    ''' <summary>
    ''' Counts the rows of the OLE DB Columns schema rowset limited to strTableName, one row per
    ''' column. lngCount is assigned only on the success path; on any earlier return it keeps the
    ''' caller's value.
    ''' </summary>
    Public Function GetColumnCount(ByVal strFileName As String, _
                                   ByVal strTableName As String, ByRef lngCount As Integer) As AppUtils.ResultCode

        Dim adoCon As OleDbConnection = Nothing
        Dim adoTbl As DataTable
        Try
            If Not File.Exists(strFileName.Trim) Then
                Return AppUtils.ResultCode.FileNotFindCode
            End If

            Select Case Path.GetExtension(strFileName).ToLower()
                Case StringLookup.GetString2(-871696947)

                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696943) + strFileName + StringLookup.GetString2(-871697010))
                Case StringLookup.GetString2(-871696875)
                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696872) + strFileName + StringLookup.GetString2(-871696684))
                Case Else
                    Return AppUtils.ResultCode.ArgumentCode
            End Select
            Try
                adoCon.Open()
            Catch ex As Exception
                adoCon.Close()
                adoCon.Dispose()
                Return AppUtils.ResultCode.OpenFileFailedCode
            End Try
            adoTbl = adoCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strTableName})
            If adoTbl Is Nothing Then
                Return AppUtils.ResultCode.GetNoneDataesultCode
            End If
            lngCount = adoTbl.Rows.Count
            adoTbl.Dispose()
            If adoCon IsNot Nothing Then
                adoCon.Close()
                adoCon.Dispose()
            End If
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception
            Return AppUtils.ResultCode.GetNoneDataesultCode
        Finally
            If adoCon IsNot Nothing Then adoCon.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads column names in the order set by a looked-up sort expression. It takes ItemArray(3),
    ''' which in the OLE DB Columns rowset is COLUMN_NAME, after catalog, schema and table name.
    ''' Names are appended to arrColumn without clearing it. Unlike GetColumnCount, a missing file
    ''' returns NoFindFileCode, and other failures return UnkownActionCode.
    ''' </summary>
    Public Function GetColumnNames(ByVal strFileName As String, _
                               ByVal strTableName As String, ByRef arrColumn As ArrayList) As AppUtils.ResultCode
        Dim adoCon As OleDbConnection = Nothing
        Dim adoTbl As DataTable
        Dim adoRows As DataRow()
        Dim i As Integer
        Try
            If Not File.Exists(strFileName.Trim) Then
                Return AppUtils.ResultCode.NoFindFileCode
            End If

            Select Case Path.GetExtension(strFileName).ToLower()
                Case StringLookup.GetString2(-871696947)

                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696943) + strFileName + StringLookup.GetString2(-871697010))
                Case StringLookup.GetString2(-871696875)
                    adoCon = New OleDbConnection(StringLookup.GetString2(-871696872) + strFileName + StringLookup.GetString2(-871696684))
                Case Else
                    Return AppUtils.ResultCode.ArgumentCode
            End Select
            Try
                adoCon.Open()
            Catch ex As Exception
                adoCon.Close()
                adoCon.Dispose()
                Return AppUtils.ResultCode.OpenFileFailedCode
            End Try
            adoTbl = adoCon.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, strTableName, Nothing})
            If adoTbl Is Nothing Then
                Return AppUtils.ResultCode.GetNoneDataesultCode
            End If


            adoRows = adoTbl.Select(Nothing, StringLookup.GetString2(-871695192), DataViewRowState.CurrentRows)
            For i = 0 To adoRows.Length - 1
                arrColumn.Add(adoRows(i).ItemArray(3))
            Next
            If Not adoCon Is Nothing Then
                adoCon.Close()
                adoCon.Dispose()
            End If
            adoTbl.Dispose()
            Return AppUtils.ResultCode.SuccessCode
        Catch ex As Exception

            Return AppUtils.ResultCode.UnkownActionCode
        Finally
            If adoCon IsNot Nothing Then adoCon.Dispose()
        End Try
    End Function
#End Region

End Class
