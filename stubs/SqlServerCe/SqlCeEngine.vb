' Stand-in for System.Data.SqlServerCe.SqlCeEngine (SQL Server Compact's provider): creates a new
' database file, recording its password (salted hash), LCID and Encrypt setting.
Namespace System.Data.SqlServerCe
    Public Class SqlCeEngine
        Private ReadOnly mConnectionString As String

        Public Sub New(ByVal connectionString As String)
            mConnectionString = connectionString
        End Sub

        ''' <summary>Fails with SqlCeException when the file already exists.</summary>
        Public Sub CreateDatabase()
            CeStore.CreateDatabase(mConnectionString)
        End Sub
    End Class
End Namespace
