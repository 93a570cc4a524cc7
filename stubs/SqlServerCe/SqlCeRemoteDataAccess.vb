' Stand-in for SQL Server Compact's Remote Data Access (SqlCeRemoteDataAccess, RdaTrackOption), written
' from its callers in fview only. The real class talks to an Internet agent (IIS) in front of a SQL
' Server; here no agent is rebuilt: InternetUrl, InternetLogin and InternetPassword are kept but unused,
' and each call goes straight to the server named in the OLE DB connection string that fview builds
' ("Provider=SQLOLEDB; Data Source=host[,port];Initial Catalog=db;User Id=u;Password=p"), which is a
' PostgreSQL server reached through Npgsql.
' Pull runs the SELECT there and, in one local transaction on LocalConnectionString (through this
' library's own SqlCeConnection and SqlCeCommand), creates the table with CREATE TABLE [t] ([col] type,
' ...) and fills it with INSERTs whose values are parameters. Column types are SQL Server Compact
' types chosen to hold the values: int, bigint, smallint, float, real, bit, datetime, numeric(p, s)
' wide enough for the server's declared precision and every value, nvarchar(n) or ntext, and
' varbinary(n) or image; other server types (time, uuid ...) become text. Like the real one, Pull
' fails when the local table already exists (the CREATE TABLE fails), and any failure leaves no table
' behind. Tracking is off, so the track option and the error table are not used; no index is copied.
' SubmitSql runs the statement on the server.

Namespace System.Data.SqlServerCe

    Public Enum RdaTrackOption
        TrackingOffWithIndexes
    End Enum

    Public Class SqlCeRemoteDataAccess
        Implements IDisposable

        Private disposed As Boolean
        Public Property InternetUrl As String
        Public Property InternetLogin As String
        Public Property InternetPassword As String
        Public Property LocalConnectionString As String

        Public Sub Pull(ByVal localTableName As String, ByVal sqlSelect As String, ByVal oledbConnectionString As String,
                        ByVal trackOption As RdaTrackOption, ByVal errorTable As String)
            Dim rows As New List(Of Object()), names As New List(Of String), defs As New List(Of String), n As Integer
            Using conn = Open(oledbConnectionString), rc As New Npgsql.NpgsqlCommand(sqlSelect, conn), r = rc.ExecuteReader()
                n = r.FieldCount
                Dim types(n - 1) As Type, pgTypes(n - 1) As String
                For i = 0 To n - 1
                    names.Add("[" & r.GetName(i) & "]")
                    types(i) = r.GetFieldType(i) : pgTypes(i) = r.GetDataTypeName(i)
                Next
                While r.Read()
                    Dim row(n - 1) As Object
                    r.GetValues(row)
                    rows.Add(row)
                End While
                For i = 0 To n - 1
                    defs.Add(names(i) & " " & ColumnType(types(i), pgTypes(i), rows, i))
                Next
            End Using
            Using local As New SqlCeConnection(LocalConnectionString)
                local.Open()
                Dim tx = local.BeginTransaction(IsolationLevel.ReadCommitted)
                Try
                    Dim cmd As New SqlCeCommand("CREATE TABLE [" & localTableName & "] (" & String.Join(", ", defs) & ")", local)
                    cmd.Transaction = tx
                    cmd.ExecuteNonQuery()
                    Dim marks As New List(Of String)
                    For i = 0 To n - 1 : marks.Add("@p" & i) : Next
                    Dim insert = "INSERT INTO [" & localTableName & "] (" & String.Join(", ", names) & ") VALUES (" & String.Join(", ", marks) & ")"
                    For Each row In rows
                        cmd = New SqlCeCommand(insert, local)
                        cmd.Transaction = tx
                        For i = 0 To n - 1 : cmd.Parameters.AddWithValue(marks(i), row(i)) : Next
                        cmd.ExecuteNonQuery()
                    Next
                    tx.Commit(CommitMode.Deferred)
                Catch
                    tx.Rollback()
                    Throw
                End Try
            End Using
        End Sub

        Public Sub SubmitSql(ByVal sqlString As String, ByVal oledbConnectionString As String)
            Using conn = Open(oledbConnectionString), cmd As New Npgsql.NpgsqlCommand(sqlString, conn)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            disposed = True
        End Sub

        ' Opens the server named by an OLE DB connection string (keys in any case, order and spacing).
        Private Function Open(ByVal oledb As String) As Npgsql.NpgsqlConnection
            If disposed Then Throw New ObjectDisposedException(NameOf(SqlCeRemoteDataAccess))
            Dim s As New Common.DbConnectionStringBuilder With {.ConnectionString = oledb}
            Dim hp = CStr(s("Data Source")).Split(","c)
            Dim b As New Npgsql.NpgsqlConnectionStringBuilder With {.Host = hp(0).Trim, .Database = s("Initial Catalog"),
                .Username = s("User Id"), .Password = s("Password")}
            If hp.Length > 1 Then b.Port = CInt(hp(1))
            Dim conn As New Npgsql.NpgsqlConnection(b.ConnectionString)
            conn.Open()
            Return conn
        End Function

        ' The local type of column i: fixed for numbers, dates and booleans; otherwise the server's
        ' declared size (as in "numeric(12, 2)" or "character varying(40)") widened to fit every value.
        ' Values of text columns that are not strings are turned into invariant text here.
        Private Shared Function ColumnType(ByVal t As Type, ByVal pgType As String, ByVal rows As List(Of Object()), ByVal i As Integer) As String
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Int16 : Return "smallint"
                Case TypeCode.Int32 : Return "int"
                Case TypeCode.Int64, TypeCode.UInt32 : Return "bigint"
                Case TypeCode.Double : Return "float"
                Case TypeCode.Single : Return "real"
                Case TypeCode.Boolean : Return "bit"
                Case TypeCode.DateTime : Return "datetime"
            End Select
            Dim m = Text.RegularExpressions.Regex.Match(pgType, "\((\d+)(?:, *(\d+))?\)$")
            Dim size = If(m.Success, CInt(m.Groups(1).Value), 0), scale = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 0)
            If t Is GetType(Decimal) Then
                Dim whole = size - scale
                For Each row In rows
                    If IsDBNull(row(i)) Then Continue For
                    Dim parts = Math.Abs(CDec(row(i))).ToString(Globalization.CultureInfo.InvariantCulture).Split("."c)
                    whole = Math.Max(whole, parts(0).Length)
                    If parts.Length > 1 Then scale = Math.Max(scale, parts(1).Length)
                Next
                whole = Math.Min(whole, 38) : scale = Math.Min(scale, 38 - whole)
                Return "numeric(" & Math.Max(whole + scale, 1) & ", " & scale & ")"
            End If
            Dim binary = t Is GetType(Byte())
            For Each row In rows
                If IsDBNull(row(i)) Then Continue For
                If Not binary Then row(i) = Convert.ToString(row(i), Globalization.CultureInfo.InvariantCulture)
                size = Math.Max(size, row(i).Length)
            Next
            size = Math.Max(size, 1)
            If binary Then Return If(size <= 8000, "varbinary(" & size & ")", "image")
            Return If(size <= 4000, "nvarchar(" & size & ")", "ntext")
        End Function
    End Class

End Namespace
