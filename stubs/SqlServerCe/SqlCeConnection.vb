' Stand-in for System.Data.SqlServerCe.SqlCeConnection (SQL Server Compact's provider): the
' database is a SQLite file opened through Mono.Data.Sqlite after its password is checked.
Namespace System.Data.SqlServerCe
    Public Class SqlCeConnection
        Implements IDisposable

        Private mConnectionString As String = ""
        Friend Db As Mono.Data.Sqlite.SqliteConnection
        Friend InTx As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return mConnectionString
            End Get
            Set(ByVal value As String)
                mConnectionString = If(value, "")
            End Set
        End Property

        ''' <summary>The Data Source as written in the connection string.</summary>
        Public ReadOnly Property DataSource() As String
            Get
                Return CeStore.ConnValue(mConnectionString, "data source")
            End Get
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return If(Db Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>Opening an open connection does nothing.</summary>
        Public Sub Open()
            If Db Is Nothing Then Db = CeStore.OpenDatabase(mConnectionString)
        End Sub

        ''' <summary>Closing rolls back a transaction still pending.</summary>
        Public Sub Close()
            If Db Is Nothing Then Return
            InTx = False
            Db.Dispose()
            Db = Nothing
        End Sub

        Public Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As SqlCeTransaction
            Return CeStore.BeginTransaction(Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class
End Namespace
