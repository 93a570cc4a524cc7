' Stand-in for System.Data.SqlServerCe.SqlCeDataAdapter (SQL Server Compact's provider): fills a
' DataSet from its select command, opening a closed connection and closing it again.
Namespace System.Data.SqlServerCe
    Public Class SqlCeDataAdapter
        Public Property SelectCommand As SqlCeCommand

        Public Sub New(ByVal sql As String, ByVal conn As SqlCeConnection)
            SelectCommand = New SqlCeCommand(sql, conn)
        End Sub

        ''' <summary>Adds the result as a table named "Table" and returns its row count.</summary>
        Public Function Fill(ByVal ds As DataSet) As Integer
            Dim conn As SqlCeConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = conn.State = ConnectionState.Closed
            If wasClosed Then conn.Open()
            Try
                Dim t As DataTable = CeStore.Execute(SelectCommand, True)
                t.TableName = If(ds.Tables.Contains("Table"), "Table" & ds.Tables.Count, "Table")
                ds.Tables.Add(t)
                Return t.Rows.Count
            Finally
                If wasClosed Then conn.Close()
            End Try
        End Function
    End Class
End Namespace
