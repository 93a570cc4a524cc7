' Stand-in for System.Data.SqlServerCe.SqlCeTransaction and CommitMode (SQL Server Compact's
' provider): one SQLite transaction on the connection; both commit modes commit at once.
Namespace System.Data.SqlServerCe
    Public Enum CommitMode
        Deferred = 0
    End Enum

    Public Class SqlCeTransaction
        Private ReadOnly mConn As SqlCeConnection

        Friend Sub New(ByVal conn As SqlCeConnection)
            mConn = conn
        End Sub

        Public Sub Commit(ByVal mode As CommitMode)
            CeStore.EndTransaction(mConn, True)
        End Sub

        Public Sub Rollback()
            CeStore.EndTransaction(mConn, False)
        End Sub
    End Class
End Namespace
