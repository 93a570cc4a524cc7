''' <summary>Create a table and edit a table's structure in fEditTable.</summary>
Public Class TabelaTests

    ''' <summary>Starts a new field in the editor, as New Field and typing do.</summary>
    Private Sub Campo(ByVal f As fEditTable, ByVal pNome As String, ByVal pTipo As String, Optional ByVal pTamanho As String = "", Optional ByVal pPadrao As String = "")
        ' New Field starts an empty field, so nothing from the previously selected field carries
        ' over. The type is picked by exact list text; an empty length or default is left blank.
        f.bNewField.PerformClick()
        f.mFieldName.Text = pNome
        f.mType.SelectedIndex = f.mType.FindStringExact(pTipo)
        f.mLength.Text = pTamanho
        f.mDefaultValue.Text = pPadrao
    End Sub

    Private Sub Escolher(ByVal f As fEditTable, ByVal pCampo As String)
        ' Choosing a field in the list loads its settings into the editor, so changes and removals
        ' then apply to that field.
        f.mFields.SelectedIndex = f.mFields.FindStringExact(pCampo)
    End Sub

    ''' <summary>Opens fEditTable as the main window does (Table_Structure) and runs pAcao in it.</summary>
    Private Sub Editor(ByVal d As Dialogos, ByVal pTabela As String, ByVal pAcao As Action(Of fEditTable))
        d.Quando(Of fEditTable)(Sub(f)
                                    pAcao(f)
                                    ' Close runs after every action, so ShowDialog returns whether
                                    ' or not the save closed the editor.
                                    f.Close() ' in case a save failed and left it open
                                End Sub)
        ' An empty name opens the editor for a new table. Otherwise the list is refreshed first,
        ' because tables made with Executar are not listed yet, and the table is selected before
        ' bTables opens its structure.
        If pTabela = "" Then
            Principal().mMenu_NewTable.PerformClick()
        Else
            Principal().bRefresh.PerformClick()
            Selecionar(pTabela)
            Principal().bTables.PerformClick()
        End If
    End Sub

    <Fact>
    Public Sub Create_TableWithIdentityUniqueAndDefault_TakesRows()
        Rodar(Sub()
                  NovoBanco()
                  Using d As New Dialogos
                      Editor(d, "", Sub(f)
                                        f.mTableName.Text = "Pessoas"
                                        Campo(f, "id", "Int")
                                        ' Seed 100 and increment 10 give the first row id 100 and
                                        ' the second 110, as checked after the inserts.
                                        f.mIdentity.SelectedIndex = f.mIdentity.FindStringExact("Yes")
                                        f.mIdentitySeed.Text = "100"
                                        f.mIdentityInc.Text = "10"
                                        f.mPrimaryKey.Checked = True
                                        f.bAddField.PerformClick()
                                        ' The hyphen here and the space in "cidade natal" are why
                                        ' the inserts must bracket these names.
                                        Campo(f, "e-mail", "nVarChar", "60")
                                        f.mUnique.Checked = True
                                        f.bAddField.PerformClick()
                                        Campo(f, "cidade natal", "nVarChar", "30", "Recife")
                                        ' Only this field allows nulls; e-mail does not, which the
                                        ' insert without e-mail relies on failing.
                                        f.mNullAllowed.Checked = True
                                        f.bAddField.PerformClick()
                                        f.bGravaTabela.PerformClick()
                                    End Sub)
                      ' No message box means every field and the save were accepted, and the
                      ' editor closed on save.
                      Assert.Empty(d.Mensagens)
                  End Using
                  ' The table was typed as Pessoas but is listed as pessoas.
                  Assert.Equal({"pessoas"}, Tabelas())

                  ' id is left out because it is an identity column. The first row takes the
                  ' default Recife; the second gives Olinda.
                  Executar("insert into pessoas ([e-mail]) values ('ana@x.br')",
                           "insert into pessoas ([e-mail], [cidade natal]) values ('bia@x.br', 'Olinda')")
                  Dim lDados = Ler("select id, [e-mail], [cidade natal] as cidade from pessoas order by id")
                  Assert.Equal({"100", "110"}, Coluna(lDados, "id"))
                  Assert.Equal({"Recife", "Olinda"}, Coluna(lDados, "cidade"))
                  ' e-mail is missing, and it was not marked as allowing nulls, so the insert must
                  ' fail.
                  Assert.Throws(Of SqlCeException)(Sub() Executar("insert into pessoas ([cidade natal]) values ('Natal')"))
                  ' The key holds, and the catalog reports e-mail under the UNIQUE constraint.
                  Assert.Throws(Of SqlCeException)(Sub() Executar("insert into pessoas (id, [e-mail]) values (100, 'cid@x.br')"))
                  ' Constraints are joined to their key columns to list the columns under a UNIQUE
                  ' constraint.
                  Assert.Contains("e-mail", Coluna(Ler("select k.column_name from INFORMATION_SCHEMA.TABLE_CONSTRAINTS c join INFORMATION_SCHEMA.KEY_COLUMN_USAGE k on c.constraint_name = k.constraint_name where c.constraint_type = 'UNIQUE'"), "column_name"))
              End Sub)
    End Sub

    <Fact>
    Public Sub Create_FieldAndTableRules_SayTheirMessages()
        Rodar(Sub()
                  NovoBanco()
                  ' A table named existe is made beforehand so that saving as "Existe" hits the
                  ' existing-table rule; the difference in case shows the check ignores it.
                  Executar("create table existe (a int)")
                  Dim lPadrao As String = ""
                  Using d As New Dialogos
                      Editor(d, "", Sub(f)
                                        ' 1abc is refused because it starts with a digit. nVarChar
                                        ' with no length is refused next, and the following line
                                        ' adds the field once a length of 20 is given.
                                        Campo(f, "1abc", "Int") : f.bAddField.PerformClick()
                                        Campo(f, "nome", "nVarChar") : f.bAddField.PerformClick()
                                        f.mLength.Text = "20" : f.bAddField.PerformClick()
                                        ' NOME differs from nome only in case, and is refused as
                                        ' already existing.
                                        Campo(f, "NOME", "Int") : f.bAddField.PerformClick()
                                        ' A scale of 6 is larger than a precision of 4.
                                        Campo(f, "valor", "Numeric") : f.mPrecision.Text = "4" : f.mScale.Text = "6" : f.bAddField.PerformClick()
                                        Campo(f, "ativo", "Bit", "", "2") : f.bAddField.PerformClick()
                                        ' The date has the right shape but February 31 does not
                                        ' exist; the next line's 31/12/2024 is accepted.
                                        Campo(f, "quando", "DateTime", "", "2024-02-31") : f.bAddField.PerformClick()
                                        f.mDefaultValue.Text = "31/12/2024" : f.bAddField.PerformClick()
                                        Escolher(f, "quando")
                                        ' The accepted default is read back after reselecting the
                                        ' field, and is expected stored as 2024-12-31.
                                        lPadrao = f.mDefaultValue.Text
                                        ' Saving with no table name gives Erro 014; the next save,
                                        ' as Existe, gives Erro 015; then Cancel closes without
                                        ' creating anything.
                                        f.bGravaTabela.PerformClick()
                                        f.mTableName.Text = "Existe" : f.bGravaTabela.PerformClick()
                                        f.bCreateTableCancel.PerformClick()
                                    End Sub)
                      Assert.Equal({"Erro 008 - Invalid field name!", "Erro 012 - Invalid field length",
                                    "Erro 009 - Field already exist!", "Erro 013 - The Scale length is bigger than Precision",
                                    "Erro 011 - Invalid Bit format! Use 0 or 1", "Erro 010 - Invalid Date format! Use format YYYY-MM-DD",
                                    "Erro 014 - Invalid table name", "Erro 015 - Table already exists"},
                                   d.Mensagens.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None)(0)))
                  End Using
                  Assert.Equal("2024-12-31", lPadrao)
                  ' The catalog still holds only existe, so neither rejected save created a table.
                  Assert.Equal({"existe"}, Coluna(Ler("select table_name from information_schema.tables"), "table_name"))
              End Sub)
    End Sub

    <Fact>
    Public Sub Edit_TableWithRows_ChangesAddsRemovesAndKeys()
        Rodar(Sub()
                  NovoBanco()
                  ' velho is under a UNIQUE constraint whose quoted name contains a dot, so
                  ' removing velho must also deal with that constraint.
                  Executar("create table prod (codigo bigint not null, nome nvarchar(20), velho nvarchar(10), constraint ""uq_prod_native.uniq"" unique (velho))",
                           "insert into prod (codigo, nome, velho) values (1, 'caderno', 'a')",
                           "insert into prod (codigo, nome, velho) values (2, 'lápis', 'b')")
                  ' Three Yes answers: remove velho, remove its constraint, remove provisorio.
                  Using d As New Dialogos("Yes", "Yes", "Yes")
                      Editor(d, "prod", Sub(f)
                                            Escolher(f, "nome")
                                            f.mLength.Text = "40" : f.mDefaultValue.Text = "sem nome" : f.bAddField.PerformClick()
                                            Escolher(f, "codigo")
                                            ' codigo is NOT NULL, which makes it eligible for the
                                            ' primary key.
                                            f.mPrimaryKey.Checked = True : f.bAddField.PerformClick()
                                            Escolher(f, "velho")
                                            f.bRemoveField.PerformClick()
                                            Campo(f, "estoque", "Int", "", "0")
                                            f.mNullAllowed.Checked = True : f.bAddField.PerformClick()
                                            ' A column added and removed before saving is never written.
                                            Campo(f, "provisorio", "Int") : f.bAddField.PerformClick()
                                            Escolher(f, "provisorio")
                                            f.bRemoveField.PerformClick()
                                            ' provisorio is added and removed before this save, so
                                            ' only estoque is new; its removal asks nothing about
                                            ' constraints.
                                            f.bGravaTabela.PerformClick()
                                        End Sub)
                      Assert.Equal({"Do you want remove the field velho ?",
                                    "This field belong an Unique and/or Primary Key Constraint, do you want remove this constraints ?",
                                    "Do you want remove the field provisorio ?"}, d.Mensagens)
                  End Using

                  ' The existing rows survive the change in structure.
                  Assert.Equal({"caderno", "lápis"}, Coluna(Ler("select nome from prod order by codigo"), "nome"))
                  Dim lColunas = Ler("select column_name, character_maximum_length from information_schema.columns where table_name = 'prod' order by ordinal_position")
                  ' velho and provisorio are gone, and estoque comes after the kept columns.
                  Assert.Equal({"codigo", "nome", "estoque"}, Coluna(lColunas, "column_name"))
                  Assert.Equal("40", lColunas.Rows(1)("character_maximum_length").ToString())
                  Assert.Contains("PRIMARY KEY", Coluna(Ler("select constraint_type from information_schema.table_constraints where table_name = 'prod'"), "constraint_type"))
                  Executar("insert into prod (codigo) values (3)")
                  ' The new default applies to rows inserted later; the existing names stay
                  ' unchanged.
                  Assert.Equal("sem nome", Ler("select nome from prod where codigo = 3").Rows(0)(0))
                  ' codigo 1 already exists, so the new primary key rejects this row.
                  Assert.Throws(Of SqlCeException)(Sub() Executar("insert into prod (codigo, nome) values (1, 'outro')"))
              End Sub)
    End Sub

    <Fact>
    Public Sub Edit_ShrinkCheck_LastField_AndAFailedSaveRollsBack()
        Rodar(Sub()
                  NovoBanco()
                  Executar("create table notas (nome nvarchar(20), qtd int)",
                           "insert into notas (nome, qtd) values ('caderno grande', 1)",
                           "insert into notas (nome, qtd) values ('caderno grande', 2)")
                  ' OK for the shrink error, Yes to remove qtd, OK for the last-field error.
                  Using d As New Dialogos("OK", "Yes", "OK")
                      Editor(d, "notas", Sub(f)
                                             Escolher(f, "nome")
                                             ' Both rows hold "caderno grande", 14 characters,
                                             ' which does not fit in 5, so Erro 018 is shown.
                                             f.mLength.Text = "5" : f.bAddField.PerformClick()
                                             Escolher(f, "qtd")
                                             f.bRemoveField.PerformClick()
                                             ' Only one field is left now, and this click is
                                             ' refused with Erro 017 before any confirmation is
                                             ' asked.
                                             f.bRemoveField.PerformClick()
                                             ' Cancel discards the removal of qtd, as the column
                                             ' checks after the second edit show.
                                             f.bCreateTableCancel.PerformClick()
                                         End Sub)
                      Assert.Equal({"Erro 018 - the new length of the field is smaller than its larger string",
                                    "Do you want remove the field qtd ?", "Erro 017 - The table must have at least one field"}, d.Mensagens)
                  End Using

                  ' A longer length, then a unique key the rows break: the whole save is undone.
                  Using d As New Dialogos("No")
                      Editor(d, "notas", Sub(f)
                                             Escolher(f, "nome")
                                             ' 30 would fit the rows, but both rows share the same
                                             ' nome, so the unique key cannot be built.
                                             f.mLength.Text = "30" : f.mUnique.Checked = True : f.bAddField.PerformClick()
                                             f.bGravaTabela.PerformClick()
                                         End Sub)
                      Assert.Single(d.Mensagens)
                      ' The message carries more after its opening words, so only its start is
                      ' checked.
                      Assert.StartsWith("Erro 016 - Occurred problems while saving the structure", d.Mensagens(0))
                  End Using
                  Dim lColunas = Ler("select column_name, character_maximum_length from information_schema.columns where table_name = 'notas' order by ordinal_position")
                  Assert.Equal({"nome", "qtd"}, Coluna(lColunas, "column_name"))
                  ' The length is still 20, so the longer length was undone along with the key.
                  Assert.Equal("20", lColunas.Rows(0)("character_maximum_length").ToString())
                  Assert.Empty(Ler("select * from information_schema.table_constraints").Rows)
                  ' Both rows remain after the save was undone.
                  Assert.Equal(2, Ler("select * from notas").Rows.Count)
              End Sub)
    End Sub

End Class
