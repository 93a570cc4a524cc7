' Stand-in for System.Data.SqlServerCe.SqlCeTransaction and CommitMode (SQL Server Compact's
' provider): one SQLite transaction on the connection; both commit modes commit at once.
Namespace System.Data.SqlServerCe
    Public Enum CommitMode
        Deferred = 0
        Immediate = 1
    End Enum

    Public Class SqlCeTransaction
        Implements IDisposable

        Private ReadOnly mConn As SqlCeConnection

        Friend Sub New(ByVal conn As SqlCeConnection)
            mConn = conn
        End Sub

        Public Sub Commit()
            Commit(CommitMode.Deferred)
        End Sub

        Public Sub Commit(ByVal mode As CommitMode)
            CeStore.EndTransaction(mConn, True)
        End Sub

        Public Sub Rollback()
            CeStore.EndTransaction(mConn, False)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If mConn.InTx Then Rollback()
        End Sub
    End Class
End Namespace
