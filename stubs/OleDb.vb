' Stand-in for the Excel OLE DB provider (System.Data.OleDb with Microsoft.Jet/ACE), which is not
' installed here. A plain stand-in, not the real library: only the classes and members the project
' calls, compiled into the project so that they win over the framework's types of the same name.
' Open fails as an unregistered provider does on Windows, so no command ever runs.

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
        Public Shared ReadOnly Columns As New Guid("c8b52214-5cf3-11ce-ade5-00aa0044773d")

        Private Sub New()
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Public Sub New(ByVal connectionString As String)
        End Sub

        ' The provider is never registered, so the connection never opens.
        Public Sub Open()
            Throw New InvalidOperationException("The provider is not registered on the local machine.")
        End Sub

        Public Sub Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Throw NotOpen("GetOleDbSchemaTable")
        End Function

        Friend Shared Function NotOpen(ByVal method As String) As InvalidOperationException
            Return New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Property Connection As OleDbConnection
        Public Property CommandText As String

        Public Function ExecuteReader() As OleDbDataReader
            Throw NotReady("ExecuteReader")
        End Function

        Public Function ExecuteScalar() As Object
            Throw NotReady("ExecuteScalar")
        End Function

        Public Function ExecuteNonQuery() As Integer
            Throw NotReady("ExecuteNonQuery")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' A connection cannot be open (Open always fails), so every command fails here.
        Private Function NotReady(ByVal method As String) As InvalidOperationException
            If Connection Is Nothing Then
                Return New InvalidOperationException(method & ": Connection property has not been initialized.")
            End If
            Return OleDbConnection.NotOpen(method)
        End Function
    End Class

    ' Never created: only ExecuteReader could return one, and it always throws.
    Public Class OleDbDataReader
        Friend Sub New()
        End Sub

        Public ReadOnly Property HasRows() As Boolean
            Get
                Throw Closed()
            End Get
        End Property

        Public Function Read() As Boolean
            Throw Closed()
        End Function

        Public Function GetOrdinal(ByVal name As String) As Integer
            Throw Closed()
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Throw Closed()
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Throw Closed()
        End Function

        Public Sub Close()
        End Sub

        Private Function Closed() As InvalidOperationException
            Return New InvalidOperationException("Invalid attempt to read when the reader is closed.")
        End Function
    End Class

End Namespace
