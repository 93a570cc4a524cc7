' Part of the stand-in for SQL Server Compact's provider (System.Data.SqlServerCe): opening and
' creating database files, the bookkeeping kept inside each SQLite file, the INFORMATION_SCHEMA
' catalog, identity values and running statements. Bookkeeping tables in every file:
'   __ce_meta(k, v)          password salt and hash, LCID, Encrypt as given at creation
'   __ce_columns(...)        the model of each table: one row per column (type, sizes, null,
'                            default as written, identity seed/increment/next value)
'   __ce_keys(...)           one row per column of each PRIMARY KEY or UNIQUE constraint
' The catalog is an in-memory database attached as INFORMATION_SCHEMA, refilled from the
' bookkeeping before any statement that names it.
Namespace System.Data.SqlServerCe
    Friend Module CeStore
        Private Const BookkeepingDdl As String =
            "CREATE TABLE __ce_meta (k TEXT PRIMARY KEY, v TEXT);" &
            "CREATE TABLE __ce_columns (tbl TEXT COLLATE NOCASE, name TEXT COLLATE NOCASE, pos INTEGER, type TEXT, len INTEGER," &
            " prec INTEGER, scale INTEGER, nullable INTEGER, dflt TEXT, seed INTEGER, inc INTEGER, next INTEGER);" &
            "CREATE TABLE __ce_keys (cname TEXT COLLATE NOCASE, tbl TEXT COLLATE NOCASE, ctype TEXT, col TEXT COLLATE NOCASE, pos INTEGER)"

        ''' <summary>
        ''' Only four catalog views are built. SQL Server Compact's INFORMATION_SCHEMA also has
        ''' INDEXES, REFERENTIAL_CONSTRAINTS and PROVIDER_TYPES, and a query naming those fails
        ''' here.
        ''' </summary>
        Private Const CatalogDdl As String =
            "CREATE TABLE INFORMATION_SCHEMA.TABLES (TABLE_CATALOG ntext, TABLE_SCHEMA ntext, TABLE_NAME ntext COLLATE NOCASE, TABLE_TYPE ntext);" &
            "CREATE TABLE INFORMATION_SCHEMA.COLUMNS (TABLE_CATALOG ntext, TABLE_SCHEMA ntext, TABLE_NAME ntext COLLATE NOCASE," &
            " COLUMN_NAME ntext COLLATE NOCASE, ORDINAL_POSITION int, COLUMN_HASDEFAULT bit, COLUMN_DEFAULT ntext, IS_NULLABLE ntext," &
            " DATA_TYPE ntext, CHARACTER_MAXIMUM_LENGTH int, NUMERIC_PRECISION smallint, NUMERIC_SCALE smallint, AUTOINC_MAX bigint," &
            " AUTOINC_NEXT bigint, AUTOINC_SEED bigint, AUTOINC_INCREMENT bigint);" &
            "CREATE TABLE INFORMATION_SCHEMA.TABLE_CONSTRAINTS (CONSTRAINT_NAME ntext COLLATE NOCASE, TABLE_NAME ntext COLLATE NOCASE, CONSTRAINT_TYPE ntext);" &
            "CREATE TABLE INFORMATION_SCHEMA.KEY_COLUMN_USAGE (CONSTRAINT_NAME ntext COLLATE NOCASE, TABLE_NAME ntext COLLATE NOCASE," &
            " COLUMN_NAME ntext COLLATE NOCASE, ORDINAL_POSITION int)"

        Private Const CatalogFill As String =
            "DELETE FROM INFORMATION_SCHEMA.TABLES; DELETE FROM INFORMATION_SCHEMA.COLUMNS;" &
            "DELETE FROM INFORMATION_SCHEMA.TABLE_CONSTRAINTS; DELETE FROM INFORMATION_SCHEMA.KEY_COLUMN_USAGE;" &
            "INSERT INTO INFORMATION_SCHEMA.TABLES (TABLE_NAME, TABLE_TYPE) SELECT tbl, 'TABLE' FROM __ce_columns GROUP BY tbl ORDER BY tbl;" &
            "INSERT INTO INFORMATION_SCHEMA.COLUMNS (TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, COLUMN_HASDEFAULT, COLUMN_DEFAULT," &
            " IS_NULLABLE, DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION, NUMERIC_SCALE, AUTOINC_MAX, AUTOINC_NEXT, AUTOINC_SEED," &
            " AUTOINC_INCREMENT) SELECT tbl, name, pos, dflt IS NOT NULL, dflt, CASE WHEN nullable THEN 'YES' ELSE 'NO' END, type, len," &
            " prec, scale, CASE WHEN inc IS NULL THEN NULL WHEN type = 'bigint' THEN 9223372036854775807 WHEN type = 'smallint'" &
            " THEN 32767 WHEN type = 'tinyint' THEN 255 ELSE 2147483647 END, next, seed, inc FROM __ce_columns ORDER BY tbl, pos;" &
            "INSERT INTO INFORMATION_SCHEMA.TABLE_CONSTRAINTS SELECT cname, min(tbl), min(ctype) FROM __ce_keys GROUP BY cname;" &
            "INSERT INTO INFORMATION_SCHEMA.KEY_COLUMN_USAGE SELECT cname, tbl, col, pos FROM __ce_keys ORDER BY cname, pos"

        Private mFunctionsReady As Boolean

        ''' <summary>The value of one key of a connection string ("" when absent); keys in any case.</summary>
        Function ConnValue(ByVal cs As String, ByVal key As String) As String
            For Each part As String In If(cs, "").Split(";"c)
                Dim i As Integer = part.IndexOf("="c)
                If i > 0 AndAlso part.Substring(0, i).Trim.ToLowerInvariant = key Then Return part.Substring(i + 1).Trim
            Next
            Return ""
        End Function

        ''' <summary>
        ''' A Data Source read as on Windows (backslashes separate folders). Where no file has the
        ''' exact path, each missing component is matched ignoring letter case.
        ''' </summary>
        Function ResolvePath(ByVal ds As String) As String
            Dim p As String = IO.Path.GetFullPath(ds.Replace("\"c, "/"c))
            If IO.File.Exists(p) Then Return p
            Dim cur As String = "/"
            For Each part As String In p.Split(New Char() {"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim nxt As String = IO.Path.Combine(cur, part)
                If Not IO.File.Exists(nxt) AndAlso Not IO.Directory.Exists(nxt) AndAlso IO.Directory.Exists(cur) Then
                    For Each e As String In IO.Directory.GetFileSystemEntries(cur)
                        If String.Equals(IO.Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase) Then nxt = e : Exit For
                    Next
                End If
                cur = nxt
            Next
            Return cur
        End Function

        Private Function OpenFile(ByVal path As String) As SqliteConnection
            If Not mFunctionsReady Then SqliteFunction.RegisterFunction(GetType(LenFunction)) : mFunctionsReady = True
            Dim b As New SqliteConnectionStringBuilder With {.DataSource = path}
            Dim db As New SqliteConnection(b.ToString)
            db.Open()
            Return db
        End Function

        Private Function Hash(ByVal password As String, ByVal salt As String) As String
            Using sha As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
                Return Convert.ToBase64String(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(salt & ":" & password)))
            End Using
        End Function

        Sub CreateDatabase(ByVal cs As String)
            Dim ds As String = ConnValue(cs, "data source")
            If ds = "" Then Throw New SqlCeException("The connection string has no Data Source.", 25046)
            Dim path As String = ResolvePath(ds)
            If IO.File.Exists(path) Then Throw New SqlCeException("The database file already exists. [ Data Source = " & ds & " ]", 25114)
            Dim salt(15) As Byte
            Security.Cryptography.RandomNumberGenerator.Create().GetBytes(salt)
            Try
                Using db As SqliteConnection = OpenFile(path)
                    Exec(db, BookkeepingDdl)
                    Dim s As String = Convert.ToBase64String(salt)
                    ' LCID and Encrypt are only recorded and change nothing. The file stays a
                    ' plain SQLite database whose rows are not encrypted, and sorting does not
                    ' follow the LCID, unlike SQL Server Compact, which encrypts the file when
                    ' Encrypt is set and collates by the LCID.
                    Exec(db, "INSERT INTO __ce_meta (k, v) VALUES ('salt', @p0), ('hash', @p1), ('lcid', @p2), ('encrypt', @p3)",
                         s, Hash(ConnValue(cs, "password"), s), ConnValue(cs, "lcid"), ConnValue(cs, "encrypt"))
                End Using
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message, 25009, ex)
            End Try
        End Sub

        ''' <summary>Opens the file after checking it is a database of this engine and its password.</summary>
        Function OpenDatabase(ByVal cs As String) As SqliteConnection
            Dim ds As String = ConnValue(cs, "data source")
            Dim path As String = If(ds = "", "", ResolvePath(ds))
            If path = "" OrElse Not IO.File.Exists(path) Then
                Throw New SqlCeException("The database file cannot be found. Check the path to the database. [ Data Source = " & ds & " ]", 25046)
            End If
            Dim db As SqliteConnection = Nothing
            Try
                db = OpenFile(path)
                Dim meta As New Dictionary(Of String, String)
                For Each r As DataRow In Query(db, "SELECT k, v FROM __ce_meta").Rows
                    meta(CStr(r(0))) = CStr(r(1))
                Next
                If Not meta.ContainsKey("hash") Then Throw New SqliteException("no password record")
                If Hash(ConnValue(cs, "password"), meta("salt")) <> meta("hash") Then
                    Throw New SqlCeException("The specified password does not match the database password. [ Data Source = " & ds & " ]", 25028)
                End If
                Exec(db, "ATTACH DATABASE ':memory:' AS INFORMATION_SCHEMA")
                Exec(db, CatalogDdl)
                Return db
            Catch ex As Exception
                If db IsNot Nothing Then db.Dispose()
                If TypeOf ex Is SqlCeException Then Throw
                Throw New SqlCeException("The database file may be corrupted or is not a SQL Server Compact database. [ Data Source = " & ds & " ]", 25011, ex)
            End Try
        End Function

        Function BeginTransaction(ByVal c As SqlCeConnection) As SqlCeTransaction
            If c.Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Exec(c.Db, "BEGIN")
            c.InTx = True
            Return New SqlCeTransaction(c)
        End Function

        Sub EndTransaction(ByVal c As SqlCeConnection, ByVal commit As Boolean)
            If c.Db Is Nothing OrElse Not c.InTx Then Throw New InvalidOperationException("The transaction is no longer active.")
            c.InTx = False
            Try
                Exec(c.Db, If(commit, "COMMIT", "ROLLBACK"))
            Catch ex As SqliteException
                If commit Then Throw New SqlCeException(ex.Message, 25501, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Runs one statement: CREATE/ALTER/DROP TABLE through the model (CeDdl), anything else by
        ''' SQLite. Returns a DataTable when wantTable, else the number of rows affected.
        ''' </summary>
        Function Execute(ByVal cmd As SqlCeCommand, ByVal wantTable As Boolean) As Object
            Dim c As SqlCeConnection = cmd.Connection
            If c Is Nothing OrElse c.Db Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim db As SqliteConnection = c.Db
            Try
                Dim toks As List(Of Tok) = CeDdl.Tokenize(cmd.CommandText)
                If CeDdl.IsTableDdl(toks) Then
                    Atomic(db, Sub() CeDdl.Run(db, toks))
                    Return If(wantTable, CObj(New DataTable("Table")), -1)
                End If
                If cmd.CommandText.IndexOf("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) >= 0 Then Exec(db, CatalogFill)
                Dim result As Object = Nothing
                Dim run As Action =
                    Sub()
                        Using sc As SqliteCommand = db.CreateCommand()
                            sc.CommandText = cmd.CommandText
                            For Each p As SqlCeParameter In cmd.Parameters
                                Dim n As String = p.ParameterName
                                If "@:$".IndexOf(n(0)) < 0 Then n = "@" & n
                                sc.Parameters.AddWithValue(n, If(p.Value, DBNull.Value))
                            Next
                            If wantTable Then
                                Using r As SqliteDataReader = sc.ExecuteReader() : result = ReadAll(r) : End Using
                            Else
                                result = sc.ExecuteNonQuery()
                            End If
                        End Using
                    End Sub
                If toks.Count > 0 AndAlso toks(0).IsWord("select") Then
                    run()
                Else
                    Atomic(db, Sub()
                                   run()
                                   FixIdentities(db)
                               End Sub)
                End If
                Return result
            Catch ex As SqlCeException
                Throw
            Catch ex As SqliteException
                Throw New SqlCeException(ex.Message, If(ex.ErrorCode = SQLiteErrorCode.Constraint, 25016, 25501), ex)
            Catch ex As Exception
                Throw New SqlCeException(ex.Message, 25501, ex)
            End Try
        End Function

        ''' <summary>Runs body under a savepoint: on failure nothing it did is kept.</summary>
        Sub Atomic(ByVal db As SqliteConnection, ByVal body As Action)
            Exec(db, "SAVEPOINT ce")
            Try
                body()
                Exec(db, "RELEASE ce")
            Catch
                Try
                    Exec(db, "ROLLBACK TO ce")
                    Exec(db, "RELEASE ce")
                Catch ex As SqliteException
                End Try
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Keeps identity columns right after a change: the next value moves past any value
        ''' written explicitly, and rows left without a value get next, next + increment, ...
        ''' </summary>
        Sub FixIdentities(ByVal db As SqliteConnection)
            For Each r As DataRow In Query(db, "SELECT tbl, name, inc, next FROM __ce_columns WHERE inc IS NOT NULL").Rows
                Dim t As String = Q(CStr(r(0))), col As String = Q(CStr(r(1)))
                Dim inc As Long = CLng(r(2)), nxt As Long = CLng(r(3))
                Dim m As Object = Scalar(db, "SELECT " & If(inc > 0, "max(", "min(") & col & ") FROM " & t)
                ' A value written explicitly into an identity column is kept, and the next value
                ' moves past it. SQL Server Compact rejects such a value unless SET
                ' IDENTITY_INSERT is on for the table.
                If Not IsDBNull(m) AndAlso If(inc > 0, CLng(m) >= nxt, CLng(m) <= nxt) Then nxt = CLng(m) + inc
                For Each id As DataRow In Query(db, "SELECT rowid FROM " & t & " WHERE " & col & " IS NULL ORDER BY rowid").Rows
                    Exec(db, "UPDATE " & t & " SET " & col & " = @p0 WHERE rowid = @p1", nxt, id(0))
                    nxt += inc
                Next
                Exec(db, "UPDATE __ce_columns SET next = @p0 WHERE tbl = @p1 AND name = @p2", nxt, r(0), r(1))
            Next
        End Sub

        ''' <summary>An identifier quoted for SQLite.</summary>
        Function Q(ByVal name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        Private Function Cmd(ByVal db As SqliteConnection, ByVal sql As String, ByVal args() As Object) As SqliteCommand
            Dim c As SqliteCommand = db.CreateCommand()
            c.CommandText = sql
            For i As Integer = 0 To args.Length - 1
                c.Parameters.AddWithValue("@p" & i, If(args(i), DBNull.Value))
            Next
            Return c
        End Function

        Function Exec(ByVal db As SqliteConnection, ByVal sql As String, ByVal ParamArray args() As Object) As Integer
            Using c As SqliteCommand = Cmd(db, sql, args)
                Return c.ExecuteNonQuery()
            End Using
        End Function

        Function Scalar(ByVal db As SqliteConnection, ByVal sql As String, ByVal ParamArray args() As Object) As Object
            Using c As SqliteCommand = Cmd(db, sql, args)
                Return c.ExecuteScalar()
            End Using
        End Function

        Function Query(ByVal db As SqliteConnection, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
            Using c As SqliteCommand = Cmd(db, sql, args), r As SqliteDataReader = c.ExecuteReader()
                Return ReadAll(r)
            End Using
        End Function

        ''' <summary>All rows of a reader as a DataTable; a repeated column name gets a number.</summary>
        Function ReadAll(ByVal r As SqliteDataReader) As DataTable
            Dim t As New DataTable("Table")
            For i As Integer = 0 To r.FieldCount - 1
                Dim n As String = r.GetName(i), k As Integer = 1
                While t.Columns.Contains(n)
                    n = r.GetName(i) & k : k += 1
                End While
                t.Columns.Add(n, r.GetFieldType(i))
            Next
            While r.Read()
                Dim v(r.FieldCount - 1) As Object
                r.GetValues(v)
                t.Rows.Add(v)
            End While
            Return t
        End Function
    End Module

    ''' <summary>LEN(x) as SQL Server Compact has it: length without trailing spaces; bytes for binary.</summary>
    <SqliteFunction(Name:="LEN", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class LenFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return DBNull.Value
            If TypeOf args(0) Is Byte() Then Return CType(args(0), Byte()).Length
            Return CStr(args(0)).TrimEnd(" "c).Length
        End Function
    End Class
End Namespace
