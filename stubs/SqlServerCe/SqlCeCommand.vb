' Stand-in for System.Data.SqlServerCe.SqlCeCommand (SQL Server Compact's provider): runs one
' statement of SQL Server Compact's dialect against the SQLite file (see CeStore and CeDdl).
Namespace System.Data.SqlServerCe
    Public Class SqlCeCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As SqlCeConnection
        ''' <summary>Kept for the caller: statements always run in the connection's transaction.</summary>
        Public Property Transaction As SqlCeTransaction
        Public ReadOnly Property Parameters As New SqlCeParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal sql As String, ByVal conn As SqlCeConnection)
            CommandText = sql
            Connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return CeStore.Execute(Me, False)
        End Function

        ''' <summary>The rows are read at once; the reader walks the copy.</summary>
        Public Function ExecuteReader() As IDataReader
            Return CType(CeStore.Execute(Me, True), DataTable).CreateDataReader()
        End Function

        ''' <summary>First column of the first row, or Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Dim t As DataTable = CeStore.Execute(Me, True)
            If t.Rows.Count = 0 OrElse t.Columns.Count = 0 Then Return Nothing
            Return t.Rows(0)(0)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
