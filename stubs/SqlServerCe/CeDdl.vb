' Part of the stand-in for SQL Server Compact's provider (System.Data.SqlServerCe): CREATE TABLE,
' DROP TABLE and ALTER TABLE in SQL Server Compact's dialect. Each table's model (columns, types,
' sizes, null, default, identity, constraints) lives in the bookkeeping tables (see CeStore); the
' SQLite table is generated from it, and rebuilt with its rows whenever the model changes.
Namespace System.Data.SqlServerCe
    ''' <summary>A token: Kind w word, q quoted identifier, s string literal (as written), n number, p symbol.</summary>
    Friend Class Tok
        Public Kind As Char
        Public Text As String

        ''' <summary>This word or symbol, in any case (never a quoted name).</summary>
        Function IsWord(ByVal w As String) As Boolean
            Return (Kind = "w"c OrElse Kind = "p"c) AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

    Friend Class ColDef
        Public Name, Type, Dflt, Src As String
        Public Len, Prec, Scale, Seed, Inc, NextV As Long?
        Public Nullable As Boolean = True
    End Class

    Friend Class KeyDef
        Public Name, Kind As String
        Public Cols As New List(Of String)
    End Class

    Friend Class TableDef
        Public Name As String
        Public Cols As New List(Of ColDef)
        Public Keys As New List(Of KeyDef)

        Function Col(ByVal n As String) As ColDef
            Dim c As ColDef = Cols.Find(Function(x) String.Equals(x.Name, n, StringComparison.OrdinalIgnoreCase))
            If c Is Nothing Then Throw CeDdl.Fail("The column does not exist. [ " & Name & "." & n & " ]")
            Return c
        End Function
    End Class

    Friend Class CeDdl
        ''' <summary>
        ''' The accepted types leave out uniqueidentifier and rowversion, which SQL Server Compact
        ''' accepts in CREATE TABLE, so a column of either type fails here with the invalid data
        ''' type error.
        ''' </summary>
        Private Const Types As String = " int bigint numeric smallint tinyint bit real float money datetime ntext nchar nvarchar binary varbinary image "
        ''' <summary>
        ''' An identity column may be smallint or tinyint here as well. SQL Server Compact allows
        ''' the IDENTITY property only on int and bigint columns.
        ''' </summary>
        Private Const IntTypes As String = " int bigint smallint tinyint "
        Private ReadOnly T As List(Of Tok)
        Private ReadOnly Db As SqliteConnection
        Private P As Integer

        Private Sub New(ByVal db As SqliteConnection, ByVal toks As List(Of Tok))
            Me.Db = db : T = toks
        End Sub

        Shared Function Fail(ByVal msg As String) As SqlCeException
            Return New SqlCeException(msg, 25501)
        End Function

        Shared Function Tokenize(ByVal s As String) As List(Of Tok)
            Dim l As New List(Of Tok), i As Integer = 0
            s = If(s, "")
            While i < s.Length
                Dim ch As Char = s(i), st As Integer = i
                Dim nx As Char = If(i + 1 < s.Length, s(i + 1), " "c)
                If Char.IsWhiteSpace(ch) Then
                    i += 1
                ElseIf ch = "-"c AndAlso nx = "-"c Then
                    i = s.IndexOf(vbLf, i) : If i < 0 Then i = s.Length
                ElseIf ch = "/"c AndAlso nx = "*"c Then
                    i = s.IndexOf("*/", i + 2) : i = If(i < 0, s.Length, i + 2)
                ElseIf ch = "["c OrElse ch = """"c Then
                    l.Add(New Tok With {.Kind = "q"c, .Text = Quoted(s, i, If(ch = "["c, "]"c, """"c))})
                ElseIf ch = "'"c Then
                    Quoted(s, i, "'"c)
                    l.Add(New Tok With {.Kind = "s"c, .Text = s.Substring(st, i - st)})
                ElseIf Char.IsLetter(ch) OrElse "_@#$".IndexOf(ch) >= 0 Then
                    While i < s.Length AndAlso (Char.IsLetterOrDigit(s(i)) OrElse "_@#$".IndexOf(s(i)) >= 0) : i += 1 : End While
                    l.Add(New Tok With {.Kind = "w"c, .Text = s.Substring(st, i - st)})
                ElseIf Char.IsDigit(ch) OrElse (ch = "."c AndAlso Char.IsDigit(nx)) Then
                    While i < s.Length AndAlso (Char.IsDigit(s(i)) OrElse s(i) = "."c) : i += 1 : End While
                    l.Add(New Tok With {.Kind = "n"c, .Text = s.Substring(st, i - st)})
                Else
                    l.Add(New Tok With {.Kind = "p"c, .Text = ch}) : i += 1
                End If
            End While
            Return l
        End Function

        ''' <summary>Reads a quoted text starting at s(i); a doubled closing mark stands for itself.</summary>
        Private Shared Function Quoted(ByVal s As String, ByRef i As Integer, ByVal close As Char) As String
            Dim sb As New Text.StringBuilder
            i += 1
            While i < s.Length
                If s(i) = close Then
                    If i + 1 < s.Length AndAlso s(i + 1) = close Then
                        sb.Append(close) : i += 2 : Continue While
                    End If
                    i += 1
                    Return sb.ToString
                End If
                sb.Append(s(i)) : i += 1
            End While
            Throw Fail("Unclosed quotation mark in the statement.")
        End Function

        Shared Function IsTableDdl(ByVal toks As List(Of Tok)) As Boolean
            Return toks.Count > 1 AndAlso toks(1).IsWord("table") AndAlso
                (toks(0).IsWord("create") OrElse toks(0).IsWord("alter") OrElse toks(0).IsWord("drop"))
        End Function

        Shared Sub Run(ByVal db As SqliteConnection, ByVal toks As List(Of Tok))
            Dim d As New CeDdl(db, toks)
            d.Statement()
            CeStore.FixIdentities(db)
        End Sub

        ' ---- token helpers

        Private Function Peek() As Tok
            Return If(P < T.Count, T(P), New Tok With {.Kind = "e"c, .Text = "end of statement"})
        End Function

        Private Function Accept(ByVal w As String) As Boolean
            If Not Peek().IsWord(w) Then Return False
            P += 1
            Return True
        End Function

        Private Sub Expect(ByVal w As String)
            If Not Accept(w) Then Throw Fail("There was an error parsing the query. [ Token in error = " & Peek().Text & ", expected " & w & " ]")
        End Sub

        Private Function Name() As String
            Dim k As Tok = Peek()
            If k.Kind <> "w"c AndAlso k.Kind <> "q"c Then Expect("a name")
            P += 1
            Return k.Text
        End Function

        Private Function Num() As Long
            Dim neg As Boolean = Accept("-")
            If Not neg Then Accept("+")
            If Peek().Kind <> "n"c Then Expect("a number")
            P += 1
            Return If(neg, -1, 1) * CLng(Val(T(P - 1).Text))
        End Function

        ''' <summary>A DEFAULT value as written: a string, a (signed) number, or NULL for none.</summary>
        Private Function Literal() As String
            ' A default is taken only as a constant: a string, a number, or NULL. A function
            ' default such as GETDATE(), which SQL Server Compact accepts, fails here with the
            ' constant default value error.
            If Accept("(") Then
                Dim v As String = Literal()
                Expect(")")
                Return v
            End If
            If Accept("null") Then Return Nothing
            If Peek().Kind = "s"c Then P += 1 : Return T(P - 1).Text
            Dim sign As String = If(Accept("-"), "-", "")
            If Peek().Kind <> "n"c Then Expect("a constant default value")
            P += 1
            Return sign & T(P - 1).Text
        End Function

        ' ---- statements

        Private Sub Statement()
            Dim verb As String = Peek().Text.ToLowerInvariant
            P = 2
            Dim tn As String = Name()
            If verb = "create" Then
                Dim td As New TableDef With {.Name = tn}
                If Exists(tn) Then Throw Fail("The table already exists. [ " & tn & " ]")
                Expect("(")
                Do
                    If Not KeyClause(td) Then td.Cols.Add(Column(td))
                Loop While Accept(",")
                Expect(")")
                Finish()
                Build(td, True)
            ElseIf verb = "drop" Then
                Finish()
                If Not Exists(tn) Then Throw Fail("The specified table does not exist. [ " & tn & " ]")
                CeStore.Exec(Db, "DROP TABLE " & CeStore.Q(tn))
                CeStore.Exec(Db, "DELETE FROM __ce_columns WHERE tbl = @p0", tn)
                CeStore.Exec(Db, "DELETE FROM __ce_keys WHERE tbl = @p0", tn)
            Else
                Dim td As TableDef = Load(tn)
                If Accept("add") Then
                    If Not KeyClause(td) Then
                        Accept("column")
                        td.Cols.Add(Column(td))
                    End If
                ElseIf Accept("drop") Then
                    If Accept("constraint") Then
                        Dim kn As String = Name()
                        If td.Keys.RemoveAll(Function(k) String.Equals(k.Name, kn, StringComparison.OrdinalIgnoreCase)) = 0 Then
                            Throw Fail("The constraint does not exist. [ " & kn & " ]")
                        End If
                    Else
                        Accept("column")
                        Dim c As ColDef = td.Col(Name())
                        If td.Keys.Exists(Function(k) k.Cols.Contains(c.Name, StringComparer.OrdinalIgnoreCase)) Then
                            Throw Fail("The column is used by a constraint and cannot be dropped. [ " & c.Name & " ]")
                        End If
                        td.Cols.Remove(c)
                    End If
                Else
                    Expect("alter")
                    Accept("column")
                    AlterColumn(td.Col(Name()))
                End If
                Finish()
                Build(td, False)
            End If
        End Sub

        Private Sub Finish()
            Accept(";")
            If P < T.Count Then Expect("end of statement")
        End Sub

        Private Sub AlterColumn(ByVal c As ColDef)
            If Accept("set") Then
                Expect("default")
                c.Dflt = Literal()
            ElseIf Accept("drop") Then
                Expect("default")
                c.Dflt = Nothing
            ElseIf Accept("identity") Then
                Identity(c)
            Else
                ' A size left out on an unchanged type keeps the column's size.
                Dim old As New ColDef With {.Type = c.Type, .Len = c.Len, .Prec = c.Prec, .Scale = c.Scale}
                DataType(c)
                If c.Type = old.Type AndAlso Not T(P - 1).IsWord(")") Then
                    c.Len = old.Len : c.Prec = old.Prec : c.Scale = old.Scale
                End If
                If Accept("not") Then
                    Expect("null")
                    c.Nullable = False
                ElseIf Accept("null") Then
                    c.Nullable = True
                End If
            End If
        End Sub

        ''' <summary>A column definition: name type[(n[, s])] [IDENTITY[(s, i)]] [NULL|NOT NULL] [DEFAULT v] [PRIMARY KEY|UNIQUE].</summary>
        Private Function Column(ByVal td As TableDef) As ColDef
            Dim c As New ColDef With {.Name = Name()}
            DataType(c)
            Do
                If Accept("identity") Then
                    Identity(c)
                ElseIf Accept("not") Then
                    Expect("null")
                    c.Nullable = False
                ElseIf Accept("null") Then
                    c.Nullable = True
                ElseIf Accept("default") Then
                    c.Dflt = Literal()
                ElseIf Not KeyClause(td, c.Name) Then
                    Exit Do
                End If
            Loop
            Return c
        End Function

        Private Sub DataType(ByVal c As ColDef)
            Dim ty As String = Name().ToLowerInvariant
            If Types.IndexOf(" " & ty & " ") < 0 Then Throw Fail("The specified data type is not valid. [ Data type = " & ty & " ]")
            Dim a As Long? = Nothing, b As Long? = Nothing
            If Accept("(") Then
                a = Num()
                If Accept(",") Then b = Num()
                Expect(")")
            End If
            c.Type = ty : c.Len = Nothing : c.Prec = Nothing : c.Scale = Nothing
            If ty = "nchar" OrElse ty = "nvarchar" OrElse ty = "binary" OrElse ty = "varbinary" Then c.Len = If(a, 1)
            If ty = "numeric" Then c.Prec = If(a, 18) : c.Scale = If(b, 0)
        End Sub

        Private Sub Identity(ByVal c As ColDef)
            c.Seed = 1 : c.Inc = 1
            If Accept("(") Then
                c.Seed = Num()
                Expect(",")
                c.Inc = Num()
                Expect(")")
            End If
            If c.Inc = 0 Then Throw Fail("The identity increment cannot be 0.")
            c.NextV = c.Seed
        End Sub

        ''' <summary>
        ''' [CONSTRAINT name] PRIMARY KEY (cols) | UNIQUE (cols), or after a column (col given) without the
        ''' list; False when not there.
        ''' </summary>
        Private Function KeyClause(ByVal td As TableDef, Optional ByVal col As String = Nothing) As Boolean
            ' Only PRIMARY KEY and UNIQUE constraints are read. A FOREIGN KEY constraint or a
            ' REFERENCES clause, which SQL Server Compact supports, is not taken as a key clause
            ' here, so the statement ends in a parse error.
            Dim kn As String = Nothing
            If Accept("constraint") Then
                kn = Name()
            ElseIf Not Peek().IsWord("primary") AndAlso Not Peek().IsWord("unique") Then
                Return False
            End If
            Dim k As New KeyDef With {.Kind = If(Accept("unique"), "UNIQUE", "PRIMARY KEY")}
            If k.Kind <> "UNIQUE" Then Expect("primary") : Expect("key")
            k.Name = If(kn, NewKeyName(td, k.Kind))
            If col IsNot Nothing Then
                k.Cols.Add(col)
            Else
                Expect("(")
                Do
                    k.Cols.Add(Name())
                    If Not Accept("asc") Then Accept("desc")
                Loop While Accept(",")
                Expect(")")
            End If
            td.Keys.Add(k)
            Return True
        End Function

        Private Function NewKeyName(ByVal td As TableDef, ByVal kind As String) As String
            Dim n As Integer = 0, kn As String
            Do
                n += 1
                kn = If(kind = "UNIQUE", "UQ__", "PK__") & td.Name & "__" & n
            Loop While td.Keys.Exists(Function(k) String.Equals(k.Name, kn, StringComparison.OrdinalIgnoreCase)) OrElse
                CLng(CeStore.Scalar(Db, "SELECT count(*) FROM __ce_keys WHERE cname = @p0", kn)) > 0
            Return kn
        End Function

        ' ---- the model

        Private Function Exists(ByVal tn As String) As Boolean
            Return CLng(CeStore.Scalar(Db, "SELECT count(*) FROM __ce_columns WHERE tbl = @p0", tn)) > 0
        End Function

        Private Shared Function N(ByVal o As Object) As Long?
            Return If(IsDBNull(o), CType(Nothing, Long?), CLng(o))
        End Function

        Private Function Load(ByVal tn As String) As TableDef
            Dim rows As DataTable = CeStore.Query(Db, "SELECT * FROM __ce_columns WHERE tbl = @p0 ORDER BY pos", tn)
            If rows.Rows.Count = 0 Then Throw Fail("The specified table does not exist. [ " & tn & " ]")
            Dim td As New TableDef With {.Name = CStr(rows.Rows(0)("tbl"))}
            For Each r As DataRow In rows.Rows
                td.Cols.Add(New ColDef With {.Name = CStr(r("name")), .Src = CStr(r("name")), .Type = CStr(r("type")),
                    .Len = N(r("len")), .Prec = N(r("prec")), .Scale = N(r("scale")), .Nullable = CLng(r("nullable")) <> 0,
                    .Dflt = If(IsDBNull(r("dflt")), Nothing, CStr(r("dflt"))), .Seed = N(r("seed")), .Inc = N(r("inc")), .NextV = N(r("next"))})
            Next
            For Each r As DataRow In CeStore.Query(Db, "SELECT cname, ctype, col FROM __ce_keys WHERE tbl = @p0 ORDER BY cname, pos", tn).Rows
                If td.Keys.Count = 0 OrElse td.Keys.Last.Name <> CStr(r(0)) Then td.Keys.Add(New KeyDef With {.Name = CStr(r(0)), .Kind = CStr(r(1))})
                td.Keys.Last.Cols.Add(CStr(r(2)))
            Next
            Return td
        End Function

        ''' <summary>Checks the model; key columns take their columns' spelling and become NOT NULL.</summary>
        Private Sub Validate(ByVal td As TableDef)
            If td.Cols.Count = 0 Then Throw Fail("A table must have at least one column. [ " & td.Name & " ]")
            For Each c As ColDef In td.Cols
                If td.Cols.Where(Function(x) String.Equals(x.Name, c.Name, StringComparison.OrdinalIgnoreCase)).Count > 1 Then
                    Throw Fail("The column name is used more than once. [ " & c.Name & " ]")
                End If
                If c.Inc IsNot Nothing Then
                    If IntTypes.IndexOf(" " & c.Type & " ") < 0 Then Throw Fail("An identity column must be of an integer type. [ " & c.Name & " ]")
                    If c.Dflt IsNot Nothing Then Throw Fail("An identity column cannot have a default value. [ " & c.Name & " ]")
                    c.Nullable = False
                End If
            Next
            If td.Cols.Where(Function(x) x.Inc IsNot Nothing).Count > 1 Then Throw Fail("A table can have only one identity column. [ " & td.Name & " ]")
            If td.Keys.Where(Function(k) k.Kind = "PRIMARY KEY").Count > 1 Then Throw Fail("A table can have only one primary key. [ " & td.Name & " ]")
            For Each k As KeyDef In td.Keys
                If td.Keys.Where(Function(x) String.Equals(x.Name, k.Name, StringComparison.OrdinalIgnoreCase)).Count > 1 OrElse
                    CLng(CeStore.Scalar(Db, "SELECT count(*) FROM __ce_keys WHERE cname = @p0 AND tbl <> @p1", k.Name, td.Name)) > 0 Then
                    Throw Fail("The constraint name already exists. [ " & k.Name & " ]")
                End If
                For i As Integer = 0 To k.Cols.Count - 1
                    Dim c As ColDef = td.Col(k.Cols(i))
                    k.Cols(i) = c.Name
                    If k.Kind = "PRIMARY KEY" Then c.Nullable = False
                Next
            Next
        End Sub

        ''' <summary>
        ''' Makes the SQLite table match the model: a new table is created; a changed one is rebuilt
        ''' (new table, rows copied by column, old dropped, new renamed, its indexes made again).
        ''' </summary>
        Private Sub Build(ByVal td As TableDef, ByVal isNew As Boolean)
            Validate(td)
            Dim Q As Func(Of String, String) = AddressOf CeStore.Q
            Dim defs As New List(Of String)
            For Each c As ColDef In td.Cols
                ' Text columns ignore case through SQLite's NOCASE collation, which folds only
                ' ASCII letters. So accented and other non-ASCII letters compare by case here,
                ' while SQL Server Compact's default case-insensitive collation ignores their case
                ' too.
                defs.Add(Q(c.Name) & " " & c.Type & If(c.Type.StartsWith("n") AndAlso c.Type <> "numeric", " COLLATE NOCASE", "") &
                         If(c.Nullable OrElse c.Inc IsNot Nothing, "", " NOT NULL") & If(c.Dflt Is Nothing, "", " DEFAULT " & c.Dflt))
            Next
            For Each k As KeyDef In td.Keys
                defs.Add("CONSTRAINT " & Q(k.Name) & " " & k.Kind & " (" & String.Join(", ", k.Cols.Select(Q)) & ")")
            Next
            Dim ddl As String = " (" & String.Join(", ", defs) & ")"
            If isNew Then
                CeStore.Exec(Db, "CREATE TABLE " & Q(td.Name) & ddl)
            Else
                Dim indexes As DataTable = CeStore.Query(Db, "SELECT sql FROM sqlite_master WHERE type = 'index' AND tbl_name = @p0 AND sql IS NOT NULL", td.Name)
                CeStore.Exec(Db, "CREATE TABLE __ce_new" & ddl)
                Dim kept As List(Of ColDef) = td.Cols.Where(Function(c) c.Src IsNot Nothing).ToList
                Try
                    CeStore.Exec(Db, "INSERT INTO __ce_new (" & String.Join(", ", kept.Select(Function(c) Q(c.Name))) & ") SELECT " &
                                 String.Join(", ", kept.Select(Function(c) Q(c.Src))) & " FROM " & Q(td.Name))
                Catch ex As SqliteException
                    Throw New SqlCeException("The table's rows do not allow this change. " & ex.Message.Replace("__ce_new", td.Name), 25016, ex)
                End Try
                CeStore.Exec(Db, "DROP TABLE " & Q(td.Name))
                CeStore.Exec(Db, "ALTER TABLE __ce_new RENAME TO " & Q(td.Name))
                For Each r As DataRow In indexes.Rows
                    Try
                        CeStore.Exec(Db, CStr(r(0)))
                    Catch ex As SqliteException
                    End Try
                Next
            End If
            CeStore.Exec(Db, "DELETE FROM __ce_columns WHERE tbl = @p0", td.Name)
            CeStore.Exec(Db, "DELETE FROM __ce_keys WHERE tbl = @p0", td.Name)
            For i As Integer = 0 To td.Cols.Count - 1
                Dim c As ColDef = td.Cols(i)
                CeStore.Exec(Db, "INSERT INTO __ce_columns VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11)",
                             td.Name, c.Name, i + 1, c.Type, c.Len, c.Prec, c.Scale, If(c.Nullable, 1, 0), c.Dflt, c.Seed, c.Inc, c.NextV)
            Next
            For Each k As KeyDef In td.Keys
                For i As Integer = 0 To k.Cols.Count - 1
                    CeStore.Exec(Db, "INSERT INTO __ce_keys VALUES (@p0, @p1, @p2, @p3, @p4)", k.Name, td.Name, k.Kind, k.Cols(i), i + 1)
                Next
            Next
        End Sub
    End Class
End Namespace
