' Stand-in for System.Data.SqlServerCe.SqlCeCommand (SQL Server Compact's provider): runs one
' statement of SQL Server Compact's dialect against the SQLite file (see CeStore and CeDdl).
Namespace System.Data.SqlServerCe
    Public Class SqlCeCommand
        Public Property CommandText As String = ""
        Public Property Connection As SqlCeConnection
        ''' <summary>Kept for the caller: statements always run in the connection's transaction.</summary>
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Public Sub New(ByVal sql As String, ByVal conn As SqlCeConnection)
            CommandText = sql
            Connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return CeStore.Execute(Me, False)
        End Function
    End Class
End Namespace
