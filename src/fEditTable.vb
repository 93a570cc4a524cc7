' Designs a new SQL Server Compact table or changes an existing one, keeping every column as a
' pipe-delimited code string in the mFields list. Each code holds thirteen current values, a state
' tag in slot 13 and, from slot 14 on, the thirteen values the column had when loaded, so a save
' can compare old with new. Load reads existing columns through ReadTable; selecting a list item
' fills the editor controls, and bAddField_Click writes them back as a code. bGravaTabela_Click
' turns all codes and queued removals into CREATE TABLE or ALTER TABLE statements through
' EditCampos and GetConstraints, and runs them in one transaction.
Imports System.Data.SqlServerCe
Public Class fEditTable
    ''' <summary>
    ''' True while the editor adds a new field; False once a list item is selected, so
    ''' bAddField_Click replaces that item instead of appending.
    ''' </summary>
    Public mControlAdd As Boolean = True
    ''' <summary>
    ''' SQL type names indexed by the type code stored in slot 1 of each field code. The code equals
    ''' the mType combo index and its MeuItemData value, so EditCampos maps code to name directly;
    ''' Load fills slots 0 to 15.
    ''' </summary>
    Public mNomeTipodeDados(16) As String
    ''' <summary>
    ''' 1 creates a new table; Load sets 0 when gEditTableName names an existing table, which
    ''' switches saving to ALTER TABLE statements.
    ''' </summary>
    Public mEditMode As Integer = 1
    ''' <summary>
    ''' Queued TERC codes for constraint drops; slot 0 is never written and stays Nothing, and
    ''' bRemoveField_Click appends after it with ReDim Preserve.
    ''' </summary>
    Public mRemoveConstraint(0) As String
    ''' <summary>
    ''' Queued TECR codes for column drops, grown the same way as mRemoveConstraint, so its slot 0
    ''' also stays Nothing.
    ''' </summary>
    Public mRemoveFields(0) As String
    ''' <summary>
    ''' Column names that gain a primary key during a save; EditCampos fills it for TECA fields, and
    ''' bGravaTabela_Click clears it before each save and joins the names into one ADD CONSTRAINT.
    ''' </summary>
    Public mConstraitsADDPKAlterString As New ArrayList
    ''' <summary>
    ''' Names of existing constraints to drop, each added at most once by EditCampos, since several
    ''' columns of one composite constraint resolve to the same name.
    ''' </summary>
    Public mConstraitsDropAlterString As New ArrayList
    ''' <summary>
    ''' Column names that gain UNIQUE during a save, combined into a single new UNIQUE constraint.
    ''' </summary>
    Public mConstraitsADDUNIQAlterString As New ArrayList

    Private Sub fEditTable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F10 and Escape both close the form through the cancel handler, so nothing queued in the
        ' editor is written.
        If e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            Call bCreateTableCancel_Click(sender, e)
        End If
    End Sub
    Private Sub fEditTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = gNomeAplicativo

        ' Each index here must match the type code used everywhere else (combo value, field code
        ' slot 1, the Select Case blocks), so reordering this table changes the meaning of every
        ' stored code.
        mNomeTipodeDados(0) = "Int"      'Identity
        mNomeTipodeDados(1) = "BigInt"   'Identity, Unique, Not Null
        mNomeTipodeDados(2) = "Numeric"         'Precision, Scale, Unique, Not Null
        mNomeTipodeDados(3) = "SmallInt" 'Identity, Unique, Not Null
        mNomeTipodeDados(4) = "TinyInt"  'Identity, Unique, Not Null
        mNomeTipodeDados(5) = "Bit"    'Default 1(true)|0(false), Not Null
        mNomeTipodeDados(6) = "Real"       'Unique, Not Null
        mNomeTipodeDados(7) = "Float"      'Unique, Not Null
        mNomeTipodeDados(8) = "Money"    'Default, Not Null
        mNomeTipodeDados(9) = "DateTime"         'Default, Not Null
        mNomeTipodeDados(10) = "nText"         'Not Null
        mNomeTipodeDados(11) = "nChar"         'Unique, Not Null, Lenght 1 - 4000
        mNomeTipodeDados(12) = "nVarChar"       'Unique, Not Null, Lenght 1 - 4000
        mNomeTipodeDados(13) = "Binary"         'Not Null, Length
        mNomeTipodeDados(14) = "VarBinary"       'Not Null, Length
        mNomeTipodeDados(15) = "Image"         'Not Null

        ' The type combo must be filled before ReadTable, which looks up each column's DATA_TYPE
        ' in it with FindStringExact to get the type code.
        Call CarregaTipos()
        Call CarregaIdentity()
        Call CarregaIsRowGuid()

        mTableName.Enabled = True
        mTableName.BackColor = System.Drawing.Color.White

        ' A non-empty global table name means edit mode: the table name box is locked and the
        ' existing columns are loaded as TECE codes.
        If gEditTableName.Length > 0 Then
            mEditMode = 0
            Call ReadTable()
        End If
    End Sub
    ''' <summary>
    ''' Finds a constraint name not yet used in the database by trying counters from 1 upward.
    ''' Example: for table orders and type PK the first try is pk_orders_0000000001.pk; if that
    ''' exists, pk_orders_0000000002.pk follows, and so on. Any type other than PK or PRIMARY KEY
    ''' gets the uq_ prefix and .uniq suffix.
    ''' </summary>
    Private Function Create_Constraint_Name(ByVal pTabela As String, ByVal pTipo As String) As String
        Dim mNovoNome As String = ""
        Dim mExiste As Integer
        Dim mContador As Integer
        Dim mNomeConstraint As String
        Dim mSQLAux As String
        Dim mConstraintsDataSet As DataSet
        Dim mConstraintsDataAdapter As SqlCeDataAdapter

        If pTipo <> "PK" And pTipo <> "PRIMARY KEY" Then
            pTipo = "UNIQUE"
            mNovoNome = "uq_" & pTabela & "_$COUNTER$.uniq"
        Else
            pTipo = "PRIMARY KEY"
            mNovoNome = "pk_" & pTabela & "_$COUNTER$.pk"
        End If

        mNomeConstraint = ""
        mExiste = 0
        mContador = 0
        Do
            mContador = mContador + 1
            ' The counter is zero-padded to ten digits, so every generated name has the same
            ' shape.
            mNomeConstraint = Replace(mNovoNome, "$COUNTER$", Format(mContador, "0000000000"))
            ' The lookup covers the constraints of every table, not only pTabela, so the returned
            ' name is free across the whole database.
            mSQLAux = "Select constraint_name From INFORMATION_SCHEMA.TABLE_CONSTRAINTS Where constraint_name = @nome"
            mConstraintsDataAdapter = New SqlCeDataAdapter(mSQLAux, Conn)
            mConstraintsDataAdapter.SelectCommand.Parameters.AddWithValue("@nome", mNomeConstraint)
            mConstraintsDataSet = New DataSet
            mConstraintsDataAdapter.Fill(mConstraintsDataSet)
            mExiste = mConstraintsDataSet.Tables(0).Rows.Count
        Loop While mExiste > 0

        Create_Constraint_Name = mNomeConstraint
    End Function
    ''' <summary>
    ''' Returns True when pCampo of pTabela belongs to at least one constraint of the given kind.
    ''' Only PK or PRIMARY KEY select primary keys; any other text, such as UNIQ or UNIQUE, selects
    ''' UNIQUE.
    ''' </summary>
    Private Function Verifica_Constraint(ByVal pTabela As String, ByVal pCampo As String, ByVal pTipo As String) As Boolean
        Dim mSQL As String
        Dim mConstraintsDataSet As DataSet
        Dim mConstraintsDataadapter As SqlCeDataAdapter


        If pTipo <> "PK" And pTipo <> "PRIMARY KEY" Then
            pTipo = "UNIQUE"
        Else
            pTipo = "PRIMARY KEY"
        End If

        ' pTipo is concatenated into the SQL, but by now it can only be one of the two fixed
        ' literals above; table and column names go in as parameters. The WHERE on F keeps only
        ' rows with a matching key column, so the left join behaves like an inner join.
        mSQL = "Select f.column_name From INFORMATION_SCHEMA.TABLE_CONSTRAINTS As C " & _
         "Left Join INFORMATION_SCHEMA.KEY_COLUMN_USAGE As F on c.constraint_name = f.constraint_name " & _
         "WHERE f.Table_name = @tabela and f.column_name = @campo and c.constraint_type = '" & pTipo & "'"
        mConstraintsDataadapter = New SqlCeDataAdapter(mSQL, Conn)
        mConstraintsDataadapter.SelectCommand.Parameters.AddWithValue("@tabela", pTabela)
        mConstraintsDataadapter.SelectCommand.Parameters.AddWithValue("@campo", pCampo)
        mConstraintsDataSet = New DataSet
        mConstraintsDataadapter.Fill(mConstraintsDataSet)

        If mConstraintsDataSet.Tables(0).Rows.Count > 0 Then
            Verifica_Constraint = True
        Else
            Verifica_Constraint = False
        End If
    End Function
    ''' <summary>
    ''' Same lookup as Verifica_Constraint, but returns the name of the first matching constraint,
    ''' or an empty string when the column has none of that kind; EditCampos uses it to queue drops.
    ''' </summary>
    Private Function Verifica_Constraint_Names(ByVal pTabela As String, ByVal pCampo As String, ByVal pTipo As String) As String
        Dim mSQL As String
        Dim mConstraintsDataSet As DataSet
        Dim mConstraintsDataadapter As SqlCeDataAdapter


        If pTipo <> "PK" And pTipo <> "PRIMARY KEY" Then
            pTipo = "UNIQUE"
        Else
            pTipo = "PRIMARY KEY"
        End If

        mSQL = "Select f.Column_name, c.Table_name, c.constraint_name, c.constraint_type, f.Ordinal_position " & _
         "From INFORMATION_SCHEMA.TABLE_CONSTRAINTS As C " & _
         "Left Join INFORMATION_SCHEMA.KEY_COLUMN_USAGE As F on c.constraint_name = f.constraint_name " & _
         "Where f.Table_name = @tabela and f.column_name = @campo and c.constraint_type = '" & pTipo & "'"
        mConstraintsDataadapter = New SqlCeDataAdapter(mSQL, Conn)
        mConstraintsDataadapter.SelectCommand.Parameters.AddWithValue("@tabela", pTabela)
        mConstraintsDataadapter.SelectCommand.Parameters.AddWithValue("@campo", pCampo)
        mConstraintsDataSet = New DataSet
        mConstraintsDataadapter.Fill(mConstraintsDataSet)

        If mConstraintsDataSet.Tables(0).Rows.Count > 0 Then
            ' Only the first row's name is returned; if the column sits in several constraints of
            ' that kind, the others are not reported.
            Return mConstraintsDataSet.Tables(0).Rows(0).Item("constraint_name").ToString
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Loads the existing table's columns, in ordinal order, into mFields as TECE codes whose
    ''' original half (slots 14 to 26) repeats the current half, so an untouched column compares
    ''' equal to itself at save time.
    ''' </summary>
    Private Sub ReadTable()
        Dim mSQL As String
        Dim mDataSet As DataSet
        Dim mAdapter As SqlCeDataAdapter
        Dim mTableOnConstruction As String
        Dim mCampos As Integer
        Dim mCount As Integer
        Dim mCampo As Object
        Dim mColumnSize As Object
        Dim mDataType As Object
        Dim mNull As Object
        Dim mUnique As Object
        Dim mPrimaryKey As Object
        Dim mHasDefault As Object
        Dim mDefault As Object
        Dim mPrecision As Object
        Dim mScale As Object
        Dim mAutoIncrementON As Object
        Dim mSeed As Object
        Dim mIncrement As Object
        Dim mRownGuid As String
        Dim mNewFieldCode As String


        ' The connection is opened here and held through the loop, so the constraint lookups in
        ' Verifica_Constraint run on it too.
        Conn.Open()
        ' Table names are compared lowercased on both sides, so the match ignores case.
        mTableOnConstruction = gEditTableName.ToLower
        mTableName.Text = mTableOnConstruction
        mTableName.BackColor = System.Drawing.Color.LightGray

        mAdapter = New SqlCeDataAdapter("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE LOWER(TABLE_NAME) = @tabela ORDER BY ORDINAL_POSITION", Conn) 'SqlCeDataAdapter
        mAdapter.SelectCommand.Parameters.AddWithValue("@tabela", mTableOnConstruction)
        mDataSet = New DataSet

        mAdapter.Fill(mDataSet)

        ' The name box is locked in edit mode, so the table being altered keeps its name.
        mTableName.Enabled = False
        mSQL = ""
        mCampos = mDataSet.Tables(0).Rows.Count
        mCount = 0

        For mCount = 0 To mCampos - 1
            mCampo = mDataSet.Tables(0).Rows(mCount).Item("COLUMN_NAME")
            ' The type code is the index of DATA_TYPE in the type combo; FindStringExact ignores
            ' case and gives -1 for a type name not in the list.
            mDataType = mType.FindStringExact(CStr(mDataSet.Tables(0).Rows(mCount).Item("DATA_TYPE")))
            mColumnSize = mDataSet.Tables(0).Rows(mCount).Item("CHARACTER_MAXIMUM_LENGTH")
            ' Nullability becomes the text true or false, the form later tests read with ToUpper
            ' or ToLower.
            mNull = IIf(mDataSet.Tables(0).Rows(mCount).Item("IS_NULLABLE") = "YES", "true", "false")
            ' UNIQ is not PK, so Verifica_Constraint checks UNIQUE here; the Boolean results are
            ' concatenated as True or False.
            mUnique = Verifica_Constraint(mTableOnConstruction, CStr(mDataSet.Tables(0).Rows(mCount).Item("COLUMN_NAME")), "UNIQ")
            mPrimaryKey = Verifica_Constraint(mTableOnConstruction, CStr(mDataSet.Tables(0).Rows(mCount).Item("COLUMN_NAME")), "PK")
            mHasDefault = IIf(mDataSet.Tables(0).Rows(mCount).Item("COLUMN_HASDEFAULT") = True, "1", "0")
            mDefault = mDataSet.Tables(0).Rows(mCount).Item("COLUMN_DEFAULT")
            mPrecision = mDataSet.Tables(0).Rows(mCount).Item("NUMERIC_PRECISION")
            mScale = mDataSet.Tables(0).Rows(mCount).Item("NUMERIC_SCALE")
            mAutoIncrementON = IIf(mDataSet.Tables(0).Rows(mCount).Item("AUTOINC_SEED").ToString.Length > 0, "1", "0")
            mSeed = mDataSet.Tables(0).Rows(mCount).Item("AUTOINC_NEXT")
            mIncrement = mDataSet.Tables(0).Rows(mCount).Item("AUTOINC_INCREMENT")
            ' Slot 10 becomes 1 when AUTOINC_MAX has a value and 0 otherwise; slots 11 and 12 take
            ' AUTOINC_NEXT and AUTOINC_INCREMENT.
            mRownGuid = IIf(mDataSet.Tables(0).Rows(mCount).Item("AUTOINC_MAX").ToString.Length > 0, "1", "0")
            mNewFieldCode = ""
            ' Field code layout: 0 name, 1 type code, 2 length, 3 null allowed, 4 unique, 5
            ' primary key, 6 has default (1 or 0), 7 default, 8 precision, 9 scale, 10 identity
            ' flag, 11 seed, 12 increment, 13 state tag, then 14 to 26 the originals of 0 to 12.
            mNewFieldCode = (mCampo & "|" & mDataType & "|" & mColumnSize & "|" & mNull & "|" & mUnique & "|" & mPrimaryKey & "|" & mHasDefault & "|" & mDefault & "|" & mPrecision & "|" & mScale & "|" & mRownGuid & "|" & mSeed & "|" & mIncrement & "|TECE|" _
                & mCampo & "|" & mDataType & "|" & mColumnSize & "|" & mNull & "|" & mUnique & "|" & mPrimaryKey & "|" & mHasDefault & "|" & mDefault & "|" & mPrecision & "|" & mScale & "|" & mRownGuid & "|" & mSeed & "|" & mIncrement & "|")
            ' The list item's display text is the lowercased, trimmed column name, which the
            ' duplicate check in bAddField_Click searches with FindStringExact.
            mFields.Items.Add(New MeuItemData(mNewFieldCode, CStr(mCampo.ToLower.Trim)))
        Next
        Conn.Close()
        ' Selecting the first column fires mFields_SelectedIndexChanged, which fills the editor
        ' from its code.
        If mFields.Items.Count > 0 Then
            mFields.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Closes without saving; nothing reaches the database except through bGravaTabela_Click.
    ''' </summary>
    Private Sub bCreateTableCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCreateTableCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each item's value is its type code, equal to its position in the list, which is why
    ''' mType.SelectedIndex and the type code are used interchangeably elsewhere.
    ''' </summary>
    Private Sub CarregaTipos()
        mType.Items.Clear()
        mType.Items.Add(New MeuItemData(0, mNomeTipodeDados(0)))
        mType.Items.Add(New MeuItemData(1, mNomeTipodeDados(1)))
        mType.Items.Add(New MeuItemData(2, mNomeTipodeDados(2)))
        mType.Items.Add(New MeuItemData(3, mNomeTipodeDados(3)))
        mType.Items.Add(New MeuItemData(4, mNomeTipodeDados(4)))
        mType.Items.Add(New MeuItemData(5, mNomeTipodeDados(5)))
        mType.Items.Add(New MeuItemData(6, mNomeTipodeDados(6)))
        mType.Items.Add(New MeuItemData(7, mNomeTipodeDados(7)))
        mType.Items.Add(New MeuItemData(8, mNomeTipodeDados(8)))
        mType.Items.Add(New MeuItemData(9, mNomeTipodeDados(9)))
        mType.Items.Add(New MeuItemData(10, mNomeTipodeDados(10)))
        mType.Items.Add(New MeuItemData(11, mNomeTipodeDados(11)))
        mType.Items.Add(New MeuItemData(12, mNomeTipodeDados(12)))
        mType.Items.Add(New MeuItemData(13, mNomeTipodeDados(13)))
        mType.Items.Add(New MeuItemData(14, mNomeTipodeDados(14)))
        mType.Items.Add(New MeuItemData(15, mNomeTipodeDados(15)))

        ' Starts on Int; setting SelectedIndex fires mType_SelectedIndexChanged, which lays out
        ' the controls for that type.
        mType.SelectedIndex = mType.FindStringExact("Int")
    End Sub
    ''' <summary>
    ''' Item value 0 means no identity and 1 means identity; the value, not the text, is what
    ''' bAddField_Click stores in slot 10.
    ''' </summary>
    Private Sub CarregaIdentity()
        mIdentity.Items.Clear()
        mIdentity.Items.Add(New MeuItemData(0, "No"))
        mIdentity.Items.Add(New MeuItemData(1, "Yes"))
        mIdentity.SelectedIndex = mIdentity.FindStringExact("No")
    End Sub
    ''' <summary>
    ''' Same No/Yes list with values 0 and 1, for the row-guid combo.
    ''' </summary>
    Private Sub CarregaIsRowGuid()
        mIsRowGuid.Items.Clear()
        mIsRowGuid.Items.Add(New MeuItemData(0, "No"))
        mIsRowGuid.Items.Add(New MeuItemData(1, "Yes"))
        mIsRowGuid.SelectedIndex = mIsRowGuid.FindStringExact("No")
    End Sub
    ''' <summary>
    ''' Allows only digits 0 to 9 (codes 48 to 57), Backspace (8) and Enter (13); any other typed
    ''' key is swallowed by setting Handled.
    ''' </summary>
    Private Sub mLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mLength.KeyPress
        Dim mChar As Short
        mChar = Asc(e.KeyChar)
        Select Case mChar
            Case 48 To 57, 8, 13
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same digit filter as mLength_KeyPress, so a typed precision can contain no sign or decimal
    ''' point.
    ''' </summary>
    Private Sub mPrecision_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mPrecision.KeyPress
        Dim mChar As Short
        mChar = Asc(e.KeyChar)
        Select Case mChar
            Case 48 To 57, 8, 13
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same digit filter, so a typed scale is always a whole number.
    ''' </summary>
    Private Sub mScale_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mScale.KeyPress
        Dim mChar As Short
        mChar = Asc(e.KeyChar)
        Select Case mChar
            Case 48 To 57, 8, 13
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same digit filter, so an identity seed cannot be typed as negative.
    ''' </summary>
    Private Sub mIdentitySeed_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mIdentitySeed.KeyPress
        Dim mChar As Short
        mChar = Asc(e.KeyChar)
        Select Case mChar
            Case 48 To 57, 8, 13
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Same digit filter for the identity increment.
    ''' </summary>
    Private Sub mIdentityInc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mIdentityInc.KeyPress
        Dim mChar As Short
        mChar = Asc(e.KeyChar)
        Select Case mChar
            Case 48 To 57, 8, 13
                e.Handled = False
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Lays out the editor for the chosen type: every flag starts False, only the cases below turn
    ''' some on, and the block after the Select applies them all. Length is enabled only for nChar,
    ''' nVarChar, Binary and VarBinary; precision and scale show only for Numeric; the identity
    ''' choice shows only for Int.
    ''' </summary>
    Private Sub mType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mType.SelectedIndexChanged
        Dim mLenght As Boolean = False
        Dim mDefaultOn As Boolean = False
        Dim mPrecisionOn As Boolean = False
        Dim mUniqueOn As Boolean
        Dim mScaleOn As Boolean = False
        Dim mIdentityOn As Boolean = False
        Dim mIdentitySeedOn As Boolean = False
        Dim mIdentityIncOn As Boolean = False
        Dim mIsRowGuidOn As Boolean = False
        Dim mPrimaryKeyOn As Boolean = False

        ' The combo item's value is the type code; selecting nVarChar, for example, gives 12 and
        ' lands in the 11 To 14 case.
        Select Case CInt(CType(mType.Items(Me.mType.SelectedIndex), MeuItemData).Valor)
            Case 0
                'Int()
                mDefaultOn = True
                mIdentityOn = True
                mPrimaryKeyOn = True
                mUniqueOn = True
                mLength.Text = ""

            Case 1, 3 To 9
                'BigInt(), Identity, Unique, Not Null
                'SmallInt(), Identity, Unique, Not Null
                'TinyInt(), Identity, Unique, Not Null
                'Bit(), Default 1|0, Not Null
                'Real()
                'Float()
                'Money(), Default, Not Null
                'DateTime(), Default, Not Null
                mDefaultOn = True
                mPrimaryKeyOn = True
                mUniqueOn = True
                mLength.Text = ""
            Case 2
                'Numeric(), Precision, Scale, Unique, Not Null
                mDefaultOn = True
                mPrecisionOn = True
                mScaleOn = True
                mPrimaryKeyOn = True
                mUniqueOn = True
                mLength.Text = ""
            ' nText and Image: the key and unique boxes are set directly and both flags stay
            ' False, so the lines after the Select disable them too, and any earlier tick is
            ' cleared.
            Case 10, 15

                mDefaultOn = True
                mNullAllowed.Enabled = True
                mPrimaryKey.Enabled = False
                mUnique.Enabled = False
                mPrimaryKey.Checked = False
                mUnique.Checked = False
                mLength.Text = ""
            Case 11 To 14
                'nChar(), Length, Unique, Not Null
                'nVarChar(), Length, Unique, Not Null
                'Binary(), Length, Not Null
                'VarBinary(), Length, Not Null
                mDefaultOn = True
                mPrimaryKeyOn = True
                mUniqueOn = True
                mLenght = True
            Case 16
                'IsRowGuid (NewId)
                mDefaultOn = True
                mIsRowGuidOn = True
                mPrimaryKeyOn = True
                mUniqueOn = True
                mIdentity.SelectedIndex = 0
                mIdentitySeed.Text = ""
                mIdentityInc.Text = ""
                mLength.Text = ""
        End Select
        ' Applied after the Select so every type resets every control: the default box is always
        ' cleared, and seed and increment stay hidden until mIdentity_SelectedIndexChanged shows
        ' them.
        mLength.Enabled = mLenght
        mDefaultValue.Enabled = mDefaultOn
        mDefaultValue.Text = ""
        mPrecision.Visible = mPrecisionOn
        mScale.Visible = mScaleOn
        mIdentity.Visible = mIdentityOn
        mIdentitySeed.Visible = mIdentitySeedOn
        mIdentityInc.Visible = mIdentityIncOn
        mIsRowGuid.Visible = mIsRowGuidOn
        lDefaultValue.Visible = mDefaultOn
        lPrecision.Visible = mPrecisionOn
        lScale.Visible = mScaleOn
        lIdentity.Visible = mIdentityOn
        lIdentitySeed.Visible = mIdentitySeedOn
        lIdentityInc.Visible = mIdentityIncOn
        lIsRowGuid.Visible = mIsRowGuidOn

        mUnique.Enabled = mUniqueOn
        mPrimaryKey.Enabled = mPrimaryKeyOn

        ' Labels are greyed rather than disabled, matching the state of the unique and key boxes.
        lUnique.ForeColor = IIf(mUniqueOn, System.Drawing.Color.Black, Color.Gray)
        lPrimaryKey.ForeColor = IIf(mPrimaryKeyOn, System.Drawing.Color.Black, Color.Gray)
        lLength.Enabled = mLength.Enabled
        lDefaultValue.Enabled = mDefaultValue.Enabled
    End Sub
    ''' <summary>
    ''' Identity and a default exclude each other in the editor: Yes shows seed and increment and
    ''' clears and disables the default; No clears and hides seed and increment and re-enables the
    ''' default.
    ''' </summary>
    Private Sub mIdentity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mIdentity.SelectedIndexChanged
        If CInt(CType(mIdentity.Items(Me.mIdentity.SelectedIndex), MeuItemData).Valor) = 0 Then
            mIdentitySeed.Text = ""
            mIdentityInc.Text = ""
            mIdentitySeed.Visible = False
            lIdentitySeed.Visible = False
            mIdentityInc.Visible = False
            lIdentityInc.Visible = False
            mDefaultValue.Enabled = True
            lDefaultValue.ForeColor = Color.Black
        Else
            mIdentitySeed.Visible = True
            lIdentitySeed.Visible = True
            mIdentityInc.Visible = True
            lIdentityInc.Visible = True
            mDefaultValue.Text = ""
            mDefaultValue.Enabled = False
            lDefaultValue.ForeColor = Color.Gray
        End If
    End Sub
    ''' <summary>
    ''' Any tick change re-applies the key rules in VerificaCheckboxPrimaryKey.
    ''' </summary>
    Private Sub mPrimaryKey_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPrimaryKey.CheckedChanged
        VerificaCheckboxPrimaryKey()
    End Sub
    ''' <summary>
    ''' Validates the editor, then either appends a new field code or rewrites the selected one.
    ''' When an existing column of an existing table is changed, its original half is kept from the
    ''' stored code and it is retagged TECA, so EditCampos can compare old with new at save time.
    ''' </summary>
    Private Sub bAddField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAddField.Click
        ' The lowercased name must start with a letter a to z; the * in the Like pattern accepts
        ' anything after it, so only the first character is checked.
        If mFieldName.Text.Length = 0 Or Not mFieldName.Text.ToLower Like "[a-z]*" Then
            MessageBox.Show(Erro(8), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            mFieldName.Focus()
            Exit Sub
        End If

        ' A changed field already appears in the list under its own name, so only another
        ' field's name counts as a duplicate then.
        If mFields.FindStringExact(mFieldName.Text.ToLower.Trim) >= 0 And (mControlAdd Or mFields.FindStringExact(mFieldName.Text.ToLower.Trim) <> mFields.SelectedIndex) Then
            MessageBox.Show(Erro(9), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            mFieldName.SelectAll()
            mFieldName.Focus()
            Return
        End If

        ' Every path after this point, including the length refusal below, turns the wait cursor
        ' off again before leaving.
        Application.UseWaitCursor = True

        Dim mNewFieldCode As String = ""

        ' Regras shows its own message and focuses the box to fix when it fails, so nothing else
        ' happens here on False.
        If Regras(CInt(CType(mType.Items(mType.SelectedIndex), MeuItemData).Valor)) Then
            Dim mFNome As String
            Dim mFDefault As String
            Dim mFIdentitySeed As String
            Dim mFIdentityInc As String
            Dim mNull As String
            Dim mFUnique As String
            Dim mFPrimaryKey As String
            Dim mFHaveDefault As String
            Dim mFStype As String
            Dim mFtipo As String
            Dim mFLen As String
            Dim mFpresition As String
            Dim mFScale As String
            Dim mFAutoIncrement As String

            mFNome = mFieldName.Text
            ' These locals start as the editor's values and become the original half of the code,
            ' so for a new field old and new are equal.
            mFtipo = CType(mType.Items(mType.SelectedIndex), MeuItemData).Valor.ToString
            mFLen = mLength.Text
            ' A Boolean assigned to a String becomes the text True or False, which later tests
            ' read without regard to case.
            mNull = mNullAllowed.Checked
            mFUnique = mUnique.Checked
            mFPrimaryKey = mPrimaryKey.Checked
            mFDefault = mDefaultValue.Text
            mFpresition = mPrecision.Text
            mFScale = mScale.Text
            mFIdentitySeed = mIdentitySeed.Text
            mFIdentityInc = mIdentityInc.Text
            mFHaveDefault = IIf(mDefaultValue.Text.Length > 0, "1", "0")
            mFAutoIncrement = CStr(CType(mIdentity.Items(mIdentity.SelectedIndex), MeuItemData).Valor)
            ' TNCN marks a column of a table being created, TECN a column added to an existing
            ' table; both end in CN, which VerificaCamposAlteraveis treats as still editable in
            ' type and name.
            mFStype = IIf(mEditMode = 1, "TNCN", "TECN")

            Dim mValores() As String

            ' Only when changing a listed column of an existing table: the original values are
            ' recovered from the selected code instead of the editor.
            If mEditMode <> 1 And Not mControlAdd Then

                Dim mCurrentLength As String

                mCurrentLength = mFLen
                mValores = Split(CStr(CType(mFields.Items(mFields.SelectedIndex), MeuItemData).Valor), "|")
                ' A column added in this session stays TECN so it is still added whole; a TECE or
                ' TECA code becomes TECA, so its changes are written as ALTER COLUMN statements.
                mFStype = IIf(mControlAdd = False And mValores(13) <> "TECN", "TECA", "TECN")

                ' Slots 14 to 26 keep the values read from the database, so repeated changes are
                ' always compared with the stored column, not with the previous edit.
                mFNome = mValores(14)
                mFtipo = mValores(15)
                mFLen = mValores(16)
                mNull = mValores(17)
                mFUnique = mValores(18)
                mFPrimaryKey = mValores(19)
                mFHaveDefault = mValores(20)
                mFDefault = mValores(21)
                mFpresition = mValores(22)
                mFScale = mValores(23)
                mFAutoIncrement = mValores(24)
                mFIdentitySeed = mValores(25)
                mFIdentityInc = mValores(26)

                ' mFtipo is text here and VB converts it for the numeric comparisons. For a
                ' changed text or binary column, the longest stored value must still fit the new
                ' length.
                If mFStype = "TECA" And (mFtipo = 10 Or mFtipo = 11 Or mFtipo = 12 Or mFtipo = 13 Or mFtipo = 14) Then
                    'Tipo NText, nChar, nVarChar, Binary ou VarBinary: verifica o maior tamanho gravado
                    Conn.Open()
                    Dim mDsAux As DataSet
                    Dim minteiro As Integer
                    ' Column and table names are bracketed with any ] doubled, so a name
                    ' containing ] stays one identifier. Example: if the longest stored value is
                    ' 40 characters and the new length is 30, 40 > 30 and the change is refused.
                    Dim mdapaux As SqlCeDataAdapter = New SqlCeDataAdapter("SELECT max(len([" & Replace(mFNome, "]", "]]") & "])) as qtd FROM [" & Replace(gEditTableName.ToLower, "]", "]]") & "]", Conn)
                    mDsAux = New DataSet
                    mdapaux.Fill(mDsAux)

                    minteiro = 0
                    ' If the query gives no usable number, such as a NULL maximum when the table
                    ' has no rows, the assignment fails silently and minteiro keeps 0, which never
                    ' blocks the change.
                    On Error Resume Next
                    minteiro = mDsAux.Tables(0).Rows(0).Item("qtd")
                    On Error GoTo 0
                    Conn.Close()
                    If minteiro > CInt(mCurrentLength) Then
                        MessageBox.Show(Erro(18), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        mLength.SelectAll()
                        mLength.Focus()
                        Application.UseWaitCursor = False
                        Exit Sub
                    End If
                End If
            End If


            ' The new code: slots 0 to 12 from the editor as it is now, slot 13 the state tag,
            ' slots 14 to 26 the originals chosen above. The name in slot 0 is kept as typed; only
            ' the list display text is lowercased.
            mNewFieldCode = (mFieldName.Text & "|" & CType(mType.Items(mType.SelectedIndex), MeuItemData).Valor.ToString & "|" & mLength.Text & "|" &
                          mNullAllowed.Checked & "|" & mUnique.Checked & "|" & mPrimaryKey.Checked & "|" & IIf(mDefaultValue.Text.Length > 0, "1", "0") & "|" & mDefaultValue.Text & "|" &
                          mPrecision.Text & "|" & mScale.Text & "|" & CType(mIdentity.Items(mIdentity.SelectedIndex), MeuItemData).Valor.ToString & "|" & mIdentitySeed.Text & "|" &
                          mIdentityInc.Text & "|" & mFStype & "|" & mFNome & "|" & mFtipo & "|" & mFLen & "|" & mNull & "|" & mFUnique & "|" & mFPrimaryKey & "|" &
                          IIf(mFHaveDefault.Length > 0, "1", "0") & "|" & mFDefault & "|" & mFpresition & "|" & mFScale & "|" & mFAutoIncrement & "|" & mFIdentitySeed & "|" &
                          mFIdentityInc & "|")

            ' A change replaces the selected item in place, keeping its position; an add appends,
            ' clears the editor and recomputes whether another identity column may be offered.
            If Not mControlAdd Then
                mFields.Items(mFields.SelectedIndex) = New MeuItemData(mNewFieldCode, mFieldName.Text.ToLower.Trim)
            Else
                mFields.Items.Add(New MeuItemData(mNewFieldCode, mFieldName.Text.ToLower.Trim))
                ResetCampos()
                ControlaIdentity(VerificaIdentity(""))
                mFieldName.Focus()
            End If
        End If
        Application.UseWaitCursor = False
    End Sub
    ''' <summary>
    ''' Validates the editor for its type before a field is stored; on a failure it shows the
    ''' matching message, focuses the box to fix and returns False. Types without a branch body
    ''' always pass.
    ''' </summary>
    Private Function Regras(ByVal pTipoCampo As Integer) As Boolean
        Application.UseWaitCursor = True
        Dim mValidar As Boolean
        Dim mTipoCampo As Integer = CInt(CType(mType.Items(mType.SelectedIndex), MeuItemData).Valor)
        Dim mDate As Object

        mValidar = True

        ' pTipoCampo and mTipoCampo both come from the current combo selection, so every branch
        ' tests the same type code.
        If pTipoCampo = 0 Then
            ' 0	        Int()	                        Ok
        ElseIf mTipoCampo = 1 Then
            ' 1	        BigInt(), Identity, Unique, Not Null  Ok
        ElseIf mTipoCampo = 2 Then
            ' 2	        Numeric(), Precision, Scale, Unique, Not Null Ok
            If mPrecision.Text.Length > 0 And mScale.Text.Length > 0 And Val(mPrecision.Text) <= Val(mScale.Text) Then
                MessageBox.Show(Erro(13), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mValidar = False
                mPrecision.Focus()
                mPrecision.SelectAll()
            End If
        ElseIf mTipoCampo = 3 Then
            ' 3	        SmallInt(), Identity, Unique, Not Null Ok
        ElseIf mTipoCampo = 4 Then
            ' 4	        TinyInt(), Identity, Unique, Not Null Ok
        ElseIf mTipoCampo = 5 Then
            ' 5	        Bit(), Default 1|0, Not Null Ok
            If mDefaultValue.Text.Length > 0 And (mDefaultValue.Text <> "0" And mDefaultValue.Text <> "1") Then
                MessageBox.Show(Erro(11), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mDefaultValue.Focus()
                mDefaultValue.SelectAll()
                mValidar = False
            End If
        ElseIf mTipoCampo = 6 Then
            ' 6	        Real(),Unique, Not Null Ok
        ElseIf mTipoCampo = 7 Then
            ' 7	        Float(), Unique, Not Null Ok
        ElseIf mTipoCampo = 8 Then
            ' 8	        Money(), Default, Not Null Ok 
        ElseIf mTipoCampo = 9 Then
            Try
                ' 9	        DateTime(), Default, Not Null
                If mDefaultValue.Text.Length = 10 Then
                    mDate = Split(Replace(mDefaultValue.Text, "/", "-"), "-")
                    If mDate(0).ToString.Length < 4 Then
                        mDefaultValue.Text = mDate(2) & "-" & mDate(1) & "-" & mDate(0)
                    End If
                    Dim mDataR As Date
                    mDataR = CDate(mDefaultValue.Text)

                    ' Whatever CDate accepted is written back in yyyy-MM-dd form, so a stored date
                    ' default always has that shape.
                    mDefaultValue.Text = Format(mDataR.Year, "0000") & "-" & Format(mDataR.Month, "00") & "-" & Format(mDataR.Day, "00")
                Else
                    If mDefaultValue.Text.Length = 0 Then
                        mValidar = True
                    Else
                        mValidar = False
                    End If
                End If
            Catch ex As Exception
                ' Any failure, such as fewer than three parts or a date CDate cannot read, marks
                ' the default invalid.
                mValidar = False
            End Try

            If Not mValidar Then
                MessageBox.Show(Erro(10), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mDefaultValue.Focus()
                mDefaultValue.SelectAll()
            End If
        ElseIf mTipoCampo = 10 Then

        ElseIf mTipoCampo = 11 Then
            ' nChar, nVarChar, Binary and VarBinary (11 to 14) need a length; the box accepts only
            ' typed digits, so its text is a whole number when present.
            If mLength.Text.Length = 0 Then
                MessageBox.Show(Erro(12), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mLength.Focus()
                mValidar = False
            End If
        ElseIf mTipoCampo = 12 Then
            If mLength.Text.Length = 0 Then
                MessageBox.Show(Erro(12), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mLength.Focus()
                mValidar = False
            End If
        ElseIf mTipoCampo = 13 Then
            If mLength.Text.Length = 0 Then
                MessageBox.Show(Erro(12), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mLength.Focus()
                mValidar = False
            End If
        ElseIf mTipoCampo = 14 Then
            If mLength.Text.Length = 0 Then
                MessageBox.Show(Erro(12), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                mLength.Focus()
                mValidar = False
            End If
        ElseIf mTipoCampo = 15 Then

        ElseIf mTipoCampo = 16 Then
            'IsRowguid
        End If

        Return mValidar
    End Function
    ''' <summary>
    ''' Clears the editor for the next field. Setting the type and identity indexes to 0 fires their
    ''' change handlers when the selection changes, which re-lays out the controls and hides seed
    ''' and increment; the wait cursor stays on until bAddField_Click ends.
    ''' </summary>
    Private Sub ResetCampos()
        Application.UseWaitCursor = True
        mFieldName.Text = ""
        mNullAllowed.Checked = False
        mUnique.Checked = False
        mPrimaryKey.Checked = False
        mType.SelectedIndex = 0
        mLength.Text = ""
        mPrecision.Text = ""
        mScale.Text = ""
        mIdentity.SelectedIndex = 0
        mIdentitySeed.Text = ""
        mIdentityInc.Text = ""
        mIsRowGuid.SelectedIndex = 0
        mDefaultValue.Text = ""
    End Sub

    ''' <summary>
    ''' Builds the whole SQL script for the save, splits it on ; and runs each piece in one
    ''' transaction, committing only when every statement succeeds. Create mode yields one CREATE
    ''' TABLE; edit mode yields constraint drops, column drops, per-column changes, then the
    ''' constraint drops and adds collected by EditCampos.
    ''' </summary>
    Private Sub bGravaTabela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bGravaTabela.Click
        Application.UseWaitCursor = True
        Dim mCommand As SqlCeCommand
        Dim mAffectedRows As Integer
        Dim mArrSQL() As String
        Dim mSQLOK As Boolean
        Dim mConstraintsOK As Boolean
        ' This local shadows the form's table-name text box, which is why the control is reached
        ' through Me below.
        Dim mTableName As String
        Dim mCamposQtd As Integer
        Dim mCount As Integer
        Dim mSQLListFields As String
        Dim SQLAux2 As String
        Dim mDataSetAux As DataSet
        Dim mTransaction As SqlCeTransaction

        mTableName = Me.mTableName.Text.ToLower
        mCount = 0
        mSQLListFields = ""
        SQLAux2 = ""
        ' EditCampos refills these three lists during this save, so they start empty each time.
        mConstraitsADDPKAlterString.Clear()
        mConstraitsDropAlterString.Clear()
        mConstraitsADDUNIQAlterString.Clear()

        ' Create mode: the table name must be non-empty and must not match any existing table,
        ' compared lowercased.
        If mEditMode = 1 Then
            If mTableName.Length = 0 Then
                MessageBox.Show(Erro(14), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Me.mTableName.Focus()
                Application.UseWaitCursor = False
                Exit Sub
            End If
            Conn.Open()

            Dim mAdapter As SqlCeDataAdapter

            mAdapter = New SqlCeDataAdapter("SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE LOWER(TABLE_NAME) = @tabela", Conn) 'SqlCeDataAdapter
            mAdapter.SelectCommand.Parameters.AddWithValue("@tabela", mTableName)
            mDataSetAux = New DataSet
            mAdapter.Fill(mDataSetAux)

            If mDataSetAux.Tables(0).Rows.Count > 0 Then
                Conn.Close()
                MessageBox.Show(Erro(15), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                Me.mTableName.SelectAll()
                Application.UseWaitCursor = False
                Exit Sub
            End If
            Conn.Close()

            ' Each field's TNCN definition is joined with commas, and GetConstraints appends the
            ' table-level key and unique clauses before the closing parenthesis. Example: fields
            ' id and code on table orders give Create Table [orders] ([id] Int ..., [code] nChar
            ' (10) ... , CONSTRAINT ...).
            mSQLListFields = "Create Table [" & mTableName & "] ("
            mCamposQtd = mFields.Items.Count - 1
            For mCount = 0 To mCamposQtd
                SQLAux2 = EditCampos(CStr(CType(mFields.Items(mCount), MeuItemData).Valor), mTableName)
                mSQLListFields += SQLAux2

                If mCount < mCamposQtd Then
                    mSQLListFields += ","
                End If
            Next mCount
            mSQLListFields += GetConstraints(mTableName)
            mSQLListFields += ") "
        Else
            ' Edit mode: queued constraint removals come first, then column removals, then every
            ' listed column; EditCampos returns nothing for an unchanged TECE code.
            Dim mCamposRemover As New ArrayList

            mCamposRemover.AddRange(mRemoveConstraint)
            mCamposRemover.AddRange(mRemoveFields)


            For mCount = 0 To mFields.Items.Count - 1
                mCamposRemover.Add(CType(mFields.Items(mCount), MeuItemData).Valor)
            Next

            Dim mTotalCount As Integer = mCamposRemover.Count - 1
            For mCount = 0 To mTotalCount
                ' Slot 0 of each removal array is never filled, so Nothing entries are skipped
                ' here.
                If Not mCamposRemover(mCount) = Nothing Then
                    SQLAux2 = EditCampos(CStr(mCamposRemover(mCount)), mTableName)
                    mSQLListFields += SQLAux2
                End If
            Next

            Dim mSQLConstraints As String
            mSQLConstraints = ""
            ' Constraint drops come after every column statement; EditCampos queued each name only
            ' once.
            If mConstraitsDropAlterString.Count > 0 Then
                For mCount = 0 To mConstraitsDropAlterString.Count - 1
                    mSQLConstraints &= "ALTER TABLE [" & mTableName & "] DROP CONSTRAINT " & """" & mConstraitsDropAlterString(mCount) & """"c & ";"
                Next
            End If
            mSQLListFields += mSQLConstraints

            mSQLConstraints = ""
            If mConstraitsADDPKAlterString.Count > 0 Then
                ' All columns that gain a key go into one new primary key with a fresh name, e.g.
                ' ALTER TABLE [orders] ADD CONSTRAINT "pk_orders_0000000001.pk" PRIMARY KEY
                ' ([id],[code]);
                mSQLConstraints &= "ALTER TABLE [" & mTableName & "] ADD CONSTRAINT " & """" & Create_Constraint_Name(mTableName, "PK") & """" & " PRIMARY KEY ("
                For mCount = 0 To mConstraitsADDPKAlterString.Count - 1
                    mSQLConstraints &= "[" & mConstraitsADDPKAlterString(mCount) & "]"
                    If mCount <> mConstraitsADDPKAlterString.Count - 1 Then
                        mSQLConstraints &= ","
                    End If
                Next
                mSQLConstraints &= ");"
            End If
            mSQLListFields += mSQLConstraints

            mSQLConstraints = ""
            If mConstraitsADDUNIQAlterString.Count > 0 Then
                ' Likewise every column that gains UNIQUE joins a single composite UNIQUE
                ' constraint, not one per column.
                mSQLConstraints &= "ALTER TABLE [" & mTableName & "] ADD CONSTRAINT " & """" & Create_Constraint_Name(mTableName, "UNIQ") & """" & " UNIQUE ("
                For mCount = 0 To mConstraitsADDUNIQAlterString.Count - 1
                    mSQLConstraints &= "[" & mConstraitsADDUNIQAlterString(mCount) & "]"
                    If mCount <> mConstraitsADDUNIQAlterString.Count - 1 Then
                        mSQLConstraints &= ","
                    End If
                Next
                mSQLConstraints &= ");"
            End If
            mSQLListFields += mSQLConstraints

            mSQLConstraints = ""
        End If

        mSQLOK = True
        mConstraintsOK = True
        mAffectedRows = 0

        ' Statements are separated only by ; and empty pieces, such as the one after the final ;,
        ' are skipped in the loop below.
        mArrSQL = Split(mSQLListFields, ";")
        mCamposQtd = mArrSQL.Length


        Conn.Open()
        ' All statements share one transaction, so a failure part way leaves the table as it was.
        mTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)

        For mCount = 0 To mCamposQtd - 1
            If mArrSQL(mCount).Trim.Length = 0 Then
                Continue For
            End If
            ' Each statement is also written to the debug output before it runs.
            Debug.Write(mArrSQL(mCount) & vbNewLine)
            mCommand = New SqlCeCommand(mArrSQL(mCount).Trim, Conn)
            mCommand.Transaction = mTransaction
            Try
                mAffectedRows = mCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' On the first failure the transaction is rolled back and the loop index moves to
                ' the end, so no further statement runs.
                mTransaction.Rollback()
                mCount = mCamposQtd - 1
                mSQLOK = False
                ' Yes or Cancel keep the form open for corrections; only No lets it refresh the
                ' main table list and close as after a success.
                If MessageBox.Show(Erro(16) & vbNewLine & vbNewLine & "Error Details:" & vbNewLine & ex.Message, gNomeAplicativo, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error, MessageBoxDefaultButton.Button3, MessageBoxOptions.DefaultDesktopOnly) <> Windows.Forms.DialogResult.No Then
                    mConstraintsOK = False
                    Application.UseWaitCursor = False
                End If
            End Try
        Next mCount

        ' The commit is skipped after a rollback; CommitMode.Deferred lets SQL Server Compact
        ' flush the changes to disk later rather than at once.
        If mSQLOK Then mTransaction.Commit(CommitMode.Deferred)
        Conn.Close()
        Application.UseWaitCursor = False
        If mConstraintsOK Then

            ' The main form's table list is reloaded before closing so the new or changed table
            ' shows.
            fMain.ListaTabelas()
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Turns one field code into SQL text by its state tag in slot 13: TNCN gives a column
    ''' definition for CREATE TABLE without a trailing ;, TERC drops every constraint on the column,
    ''' TECR drops the column, TECN adds it, and TECA emits one ALTER COLUMN per changed aspect and
    ''' queues key and unique changes. Any other tag, such as an unchanged TECE, yields an empty
    ''' string.
    ''' </summary>
    Private Function EditCampos(ByVal pFieldCode As String, ByVal pTable As String) As String
        EditCampos = ""
        Dim mFieldCode() As String
        Dim mFieldNamevb As String
        Dim mFieldType As String
        Dim mFieldLength As String
        Dim mFieldNULL As String
        Dim mFieldDefaultValue As String
        Dim mCount As Integer
        Dim mConstraintAux As String
        Dim mSQLAux As String
        Dim mDataAdapter As SqlCeDataAdapter
        Dim mDataSet As DataSet

        mFieldCode = Split(pFieldCode, "|")

        Select Case mFieldCode(13)
            Case "TNCN"
                mFieldNamevb = ""
                mFieldType = ""
                mFieldLength = ""
                mFieldNULL = ""
                mFieldDefaultValue = ""
                mSQLAux = ""
                mFieldNamevb = "[" & mFieldCode(0).Trim & "] "
                mFieldType = mNomeTipodeDados(CInt(mFieldCode(1))).Trim & " "
                mFieldLength = mFieldCode(2)
                ' Only types 11 to 14 carry a length; the comparison converts the slot text to a
                ' number.
                If mFieldCode(1) = 11 Or mFieldCode(1) = 12 Or mFieldCode(1) = 13 Or mFieldCode(1) = 14 Then
                    mFieldType = mFieldType & "(" & mFieldLength & ") "
                End If

                ' IDENTITY is written only for Int (type 0) with the identity flag set; an empty
                ' seed or increment defaults to 1, so no typed values give IDENTITY(1, 1).
                If mFieldCode(1) = 0 And mFieldCode(10) = 1 Then
                    If mFieldCode(11).Length < 1 Then
                        mFieldCode(11) = 1
                    End If
                    If mFieldCode(12).Length < 1 Then
                        mFieldCode(12) = 1
                    End If
                    mFieldType = mFieldType & "IDENTITY(" & mFieldCode(11) & ", " & mFieldCode(12) & ") "
                End If

                ' Numeric gets (precision) or (precision, scale) when precision is given; a scale
                ' without precision is left out.
                If mFieldCode(1) = 2 Then
                    If mFieldCode(8).Length > 0 Then
                        mFieldType = mFieldType & "(" & mFieldCode(8)
                        If mFieldCode(9).Length > 0 Then
                            mFieldType = mFieldType & ", " & mFieldCode(9)
                        End If
                        mFieldType = mFieldType & ") "
                    End If
                End If
                ' Anything other than true, in any case, including an empty slot, makes the column
                ' NOT NULL.
                If mFieldCode(3).ToUpper <> "TRUE" Then
                    mFieldNULL = "NOT NULL "
                End If

                ' Slot 6 decides whether a default is written. The value is always written as a
                ' quoted string literal, with each ' doubled.
                If mFieldCode(6) <> 0 Then
                    mFieldDefaultValue = "DEFAULT '" & Replace(mFieldCode(7), "'", "''") & "'"
                End If

                ' Example: name code, type 11, length 10, not nullable, default A gives [code]
                ' nChar (10) NOT NULL DEFAULT 'A', with extra spaces between the parts.
                mSQLAux = mFieldNamevb & " " & mFieldType & " " & mFieldNULL & " " & mFieldDefaultValue

                EditCampos = mSQLAux

            ' Lists every constraint that uses the column, of any type, and emits a DROP
            ' CONSTRAINT for each; a composite constraint that also covers other columns is
            ' dropped as a whole.
            Case "TERC"
                mSQLAux = "Select f.column_name, f.CONSTRAINT_NAME From INFORMATION_SCHEMA.TABLE_CONSTRAINTS As C Left Join INFORMATION_SCHEMA.KEY_COLUMN_USAGE As F on c.constraint_name = f.constraint_name WHERE f.Table_name = @tabela and f.column_name = @campo"
                mDataAdapter = New SqlCeDataAdapter(mSQLAux, Conn)
                mDataAdapter.SelectCommand.Parameters.AddWithValue("@tabela", pTable)
                mDataAdapter.SelectCommand.Parameters.AddWithValue("@campo", mFieldCode(0))
                mDataSet = New DataSet
                mDataAdapter.Fill(mDataSet)

                mSQLAux = ""
                mCount = 0
                For mCount = 0 To mDataSet.Tables(0).Rows.Count - 1
                    mSQLAux = mSQLAux & "ALTER TABLE [" & pTable & "] DROP CONSTRAINT " & """" & mDataSet.Tables(0).Rows(mCount).Item("CONSTRAINT_NAME").ToString & """" & ";"
                Next
                EditCampos = mSQLAux
            ' Drops the column by name; its constraints, when the user agreed, were queued as a
            ' TERC entry that runs earlier.
            Case "TECR"
                Dim mAlterString As String
                mAlterString = ""
                mAlterString = "ALTER TABLE [" & pTable & "] DROP COLUMN [" & mFieldCode(0) & "];"
                EditCampos = mAlterString

            ' Adds a column to an existing table with the same type, identity, precision, null and
            ' default rules as the TNCN case, ending with ; so it becomes its own statement.
            Case "TECN"
                Dim mAlterString As String
                mAlterString = ""
                mAlterString = "ALTER TABLE [" & pTable & "] ADD COLUMN [" & mFieldCode(0) & "] "
                Dim mFieldLengthConst As String
                mFieldLengthConst = ""
                mAlterString = mAlterString & mNomeTipodeDados(CInt(mFieldCode(1))).Trim & " "
                mFieldLengthConst = mFieldCode(2)
                If mFieldCode(1) = 11 Or mFieldCode(1) = 12 Or mFieldCode(1) = 13 Or mFieldCode(1) = 14 Then
                    mAlterString = mAlterString & "(" & mFieldLengthConst & ") "
                End If
                'IDENTITY(1,1) 

                If mFieldCode(1) = 0 And mFieldCode(10) = 1 Then
                    If mFieldCode(11).Length < 1 Then
                        mFieldCode(11) = 1
                    End If
                    If mFieldCode(12).Length < 1 Then
                        mFieldCode(12) = 1
                    End If
                    mAlterString = mAlterString & "IDENTITY(" & mFieldCode(11) & ", " & mFieldCode(12) & ") "
                End If


                If mFieldCode(1) = 2 Then
                    If mFieldCode(8).Length > 0 Then
                        mAlterString = mAlterString & "(" & mFieldCode(8)
                        If mFieldCode(9).Length > 0 Then
                            mAlterString = mAlterString & ", " & mFieldCode(9)
                        End If
                        mAlterString = mAlterString & ") "
                    End If
                End If
                If mFieldCode(3).ToUpper <> "TRUE" Then
                    mAlterString = mAlterString & "NOT NULL "
                End If

                If mFieldCode(6) <> 0 Then
                    mAlterString = mAlterString & "DEFAULT '" & Replace(mFieldCode(7), "'", "''") & "'"
                End If

                EditCampos = mAlterString & ";"
            ' Compares each current slot with its original (2 with 16, 7 with 21, 10, 11 and 12
            ' with 24, 25 and 26, 5 with 19, 4 with 18, 3 with 17) and writes a statement only for
            ' what differs; key and unique changes are only queued here.
            Case "TECA"
                Dim mAlterString As String
                mAlterString = ""

                'Tamanho do campo
                If mFieldCode(2) <> mFieldCode(16) Then
                    mAlterString = mAlterString & "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] " & mNomeTipodeDados(CInt(mFieldCode(1))).Trim & "(" & mFieldCode(2) & ");"
                End If
                'Default
                If mFieldCode(7) <> mFieldCode(21) Then
                    If mFieldCode(7).Trim.Length > 0 Then
                        mAlterString = mAlterString & "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] SET DEFAULT '" & Replace(mFieldCode(7), "'", "''") & "';"
                    Else
                        mAlterString = mAlterString & "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] DROP DEFAULT;"
                    End If
                End If
                'Identity
                If mFieldCode(11) <> mFieldCode(25) Or mFieldCode(12) <> mFieldCode(26) Or mFieldCode(10) <> mFieldCode(24) Then
                    If mFieldCode(11).Length < 1 Then
                        mFieldCode(11) = 0
                    End If
                    If mFieldCode(12).Length < 1 Then
                        mFieldCode(12) = 1
                    End If
                    If mFieldCode(12) = 0 Then
                        mFieldCode(12) = 1
                    End If

                    'ALTER TABLE temp ALTER COLUMN k Int IDENTITY(88888,1);
                    mAlterString = mAlterString & "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] IDENTITY(" & mFieldCode(11) & "," & mFieldCode(12) & ");"
                End If
                'Decimal
                If mFieldCode(1) = 2 Then
                    mAlterString = mAlterString & "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] NUMERIC"
                    If mFieldCode(8).Length > 0 Then
                        mAlterString = mAlterString & "(" & mFieldCode(8)
                        If mFieldCode(9).Length > 0 Then
                            mAlterString = mAlterString & ", " & mFieldCode(9)
                        End If
                        mAlterString = mAlterString & ")"

                    End If
                    mAlterString = mAlterString & "; "
                End If

                'campo Primary Key
                If mFieldCode(5) <> mFieldCode(19) Then
                    If mFieldCode(5).ToLower = "true" Then
                        mConstraitsADDPKAlterString.Add(mFieldCode(0))
                    Else
                        mConstraintAux = Verifica_Constraint_Names(pTable, mFieldCode(0), "PK")
                        If mConstraintAux.Trim.Length > 0 Then
                            If Not mConstraitsDropAlterString.Contains(mConstraintAux) Then
                                mConstraitsDropAlterString.Add(mConstraintAux)
                            End If
                        End If
                    End If
                End If

                'campo unique
                If mFieldCode(4) <> mFieldCode(18) Then
                    If mFieldCode(4).ToLower = "true" Then
                        mConstraitsADDUNIQAlterString.Add(mFieldCode(0))
                    Else
                        mConstraintAux = Verifica_Constraint_Names(pTable, mFieldCode(0), "UNIQ")
                        If mConstraintAux.Trim.Length > 0 Then
                            If Not mConstraitsDropAlterString.Contains(mConstraintAux) Then
                                mConstraitsDropAlterString.Add(mConstraintAux)
                            End If
                        End If
                    End If
                End If

                'Campo Null
                If mFieldCode(3) <> mFieldCode(17) Then
                    If mFieldCode(3).ToLower = "true" Then
                        'ALTER TABLE [Departments] ALTER COLUMN [DeptName] nChar(155); 
                        mAlterString &= "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] " & mNomeTipodeDados(CInt(mFieldCode(1))).Trim & IIf(mFieldCode(2).Length > 0, "(" & mFieldCode(2) & ")", "") & " NULL; "
                    Else
                        'ALTER TABLE [Departments] ALTER COLUMN [DeptName] nChar(155) NOT NULL;
                        mAlterString &= "ALTER TABLE [" & pTable & "] ALTER COLUMN [" & mFieldCode(0) & "] " & mNomeTipodeDados(CInt(mFieldCode(1))).Trim & IIf(mFieldCode(2).Length > 0, "(" & mFieldCode(2) & ")", "") & " NOT NULL; "
                    End If
                End If

                EditCampos = mAlterString
        End Select
    End Function
    ''' <summary>
    ''' Builds the table-level clauses for CREATE TABLE from the listed fields: all key columns into
    ''' one primary key and all unique columns into one UNIQUE constraint, each with a fixed name
    ''' derived from the table. Returns an empty string when no column is marked.
    ''' </summary>
    Private Function GetConstraints(ByVal pTabela As String) As String

        Dim mPrimaryKey As String = ""
        Dim mUnique As String = ""
        Dim mFieldInfo() As String
        Dim mCount As Integer
        Dim mPrimaryKeyOK As String = ""

        For mCount = 0 To Me.mFields.Items.Count - 1
            mFieldInfo = Split(CStr(CType(mFields.Items(mCount), MeuItemData).Valor), "|")
            If mFieldInfo(5).ToUpper = "TRUE" Then
                mPrimaryKey = mPrimaryKey & "[" & mFieldInfo(0).Trim & "], "
            End If
            ' A key column entered through the editor is also stored as unique by
            ' VerificaCheckboxPrimaryKey, so it lands in this list as well.
            If mFieldInfo(4).ToUpper = "TRUE" Then
                mUnique = mUnique & "[" & mFieldInfo(0).Trim & "], "
            End If
        Next

        If mPrimaryKey Like "*, " Then
            mPrimaryKey = Mid(mPrimaryKey, 1, mPrimaryKey.Length - 2)
            ' Example: with id and code both marked as key on table orders, this gives `,
            ' CONSTRAINT "pk_orders_native.pk" PRIMARY KEY ([id], [code])`. The Mid call removes the
            ' trailing ", " first.
            mPrimaryKeyOK = mPrimaryKeyOK & ", CONSTRAINT " & """" & "pk_" & pTabela & "_native.pk" & """" & " PRIMARY KEY (" & mPrimaryKey & ")"
        End If

        ' Same trimming of the trailing comma and space for the UNIQUE list, named uq_ plus the
        ' table plus _native.uniq.
        If mUnique Like "*, " Then
            mUnique = Mid(mUnique, 1, mUnique.Length - 2)
            mPrimaryKeyOK = mPrimaryKeyOK & ", CONSTRAINT " & """" & "uq_" & pTabela & "_native.uniq" & """" & " UNIQUE (" & mUnique & ")"
        End If
        Return mPrimaryKeyOK
    End Function
    ''' <summary>
    ''' Loads the selected code into the editor and switches to change mode. Order matters: setting
    ''' the type fires mType_SelectedIndexChanged, which clears the default, and setting identity
    ''' can clear seed and increment, so those values are filled after.
    ''' </summary>
    Private Sub mFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mFields.SelectedIndexChanged
        Dim mFieldData As System.Array
        ' With no selection, as when bNewField_Click sets the index to -1, reading the item throws
        ' and the handler leaves the editor as it is.
        Try
            mFieldData = Split(CStr(CType(mFields.Items(Me.mFields.SelectedIndex), MeuItemData).Valor), "|")

        Catch
            Exit Sub
        End Try
        mFieldName.Text = mFieldData(0)
        mNullAllowed.Checked = IIf(mFieldData(3).ToString.ToLower = "true", True, False)
        mUnique.Checked = IIf(mFieldData(4).ToString.ToLower = "true", True, False)
        mPrimaryKey.Checked = IIf(mFieldData(5).ToString.ToLower = "true", True, False)
        mType.SelectedIndex = IIf(mFieldData(1).ToString.Length = 0, 0, mFieldData(1))
        mLength.Text = IIf(mFieldData(2).ToString.Length = 0, "", mFieldData(2).ToString)
        mPrecision.Text = IIf(mFieldData(8).ToString.Length = 0, "", mFieldData(8).ToString)
        mScale.Text = IIf(mFieldData(9).ToString.Length = 0, "", mFieldData(9).ToString)
        mIdentity.SelectedIndex = IIf(mFieldData(10).ToString.Length = 0, 0, mFieldData(10))
        mIdentitySeed.Text = IIf(mFieldData(11).ToString.Length = 0, "", mFieldData(11).ToString)
        mIdentityInc.Text = IIf(mFieldData(12).ToString.Length = 0, "", mFieldData(12).ToString)
        ' Single quotes are stripped from the shown default.
        mDefaultValue.Text = IIf(mFieldData(7).ToString.Length = 0, "", Replace(mFieldData(7), "'", ""))

        ' Key rules are re-applied after the ticks are restored, then whatever an existing column
        ' may not change is locked.
        Call VerificaCheckboxPrimaryKey()
        VerificaCamposAlteraveis(mType.SelectedIndex, mFieldData(13), mFieldData(0))
        bAddField.Text = "Change Field"
        mControlAdd = False
    End Sub
    ''' <summary>
    ''' Type and name stay editable only for codes ending in CN, columns not yet in the database
    ''' (TNCN or TECN); TECE and TECA columns keep both. Then, per type, the length box is disabled
    ''' where it does not apply, and for Int the identity controls follow VerificaIdentity.
    ''' </summary>
    Private Sub VerificaCamposAlteraveis(ByVal pType As Integer, ByVal pEditFieldMode As String, ByVal pFieldName As String)
        'pEditFieldMode - TECA não pode mudar type nem nome

        If pEditFieldMode Like "*CN" Then
            mType.Enabled = True
            lType.Enabled = True
            mFieldName.Enabled = True
            lFieldName.Enabled = True
        Else
            mType.Enabled = False
            lType.Enabled = False
            mFieldName.Enabled = False
            lFieldName.Enabled = False
        End If

        Select Case pType
            Case 0
                'Int() - pTipo = 0
                'Identity
                mLength.Enabled = False
                lLength.Enabled = False

                ControlaIdentity(VerificaIdentity(pFieldName))

            Case 1, 3 To 9
                'BigInt(), Identity, Unique, Not Null
                'SmallInt(), Identity, Unique, Not Null
                'TinyInt(), Identity, Unique, Not Null
                'Bit(), Default 1|0, Not Null
                'Real()
                'Float()
                'Money(), Default, Not Null
                'DateTime(), Default, Not Null
                mLength.Enabled = False
                lLength.Enabled = False
            Case 2
                'Numeric(), Precision, Scale, Not Null
                mLength.Enabled = False
                lLength.Enabled = False
            ' nText and Image also lose unique and key.
            Case 10, 15

                mLength.Enabled = False
                lLength.Enabled = False
                mUnique.Enabled = False
                lUnique.Enabled = False
                mPrimaryKey.Enabled = False
                lPrimaryKey.Enabled = False
            Case 11 To 14
                'nChar(), Length, Unique, Not Null
                'nVarChar(), Length, Unique, Not Null
                'Binary(), Length, Not Null
                'VarBinary(), Length, Not Null
            Case 16
                'IsRowguid (NewId)
        End Select
    End Sub
    ''' <summary>
    ''' Returns False when another listed field already has identity set, or when any listed field
    ''' is a column already in the database (tag not ending in CN). Example: in create mode with id
    ''' marked identity, selecting id gives True, while a new field, checked with an empty name,
    ''' gives False.
    ''' </summary>
    Private Function VerificaIdentity(ByVal pFieldName As String) As Boolean
        Dim mCount As Integer = 0
        Dim mValores As System.Array
        VerificaIdentity = True

        For mCount = 0 To mFields.Items.Count - 1
            mValores = Split(CStr(CType(mFields.Items(mCount), MeuItemData).Valor), "|")
            ' Slot 10 is text; the comparison converts it to a number.
            If mValores(10) = 1 Then
                If mValores(0) <> pFieldName Then
                    VerificaIdentity = False
                End If
            End If
            If Not mValores(13) Like "*CN" Then
                VerificaIdentity = False
            End If
        Next
    End Function
    ''' <summary>
    ''' Enables or disables the identity combo together with seed, increment and their labels.
    ''' </summary>
    Private Sub ControlaIdentity(ByVal pAtiva As Boolean)
        mIdentity.Enabled = pAtiva
        lIdentity.Enabled = pAtiva
        mIdentityInc.Enabled = pAtiva
        lIdentityInc.Enabled = pAtiva
        mIdentitySeed.Enabled = pAtiva
        lIdentitySeed.Enabled = pAtiva
    End Sub
    ''' <summary>
    ''' A key column may not be null and is always unique: ticking key unticks and locks null, and
    ''' ticks and locks unique. Unticking only unlocks both and leaves unique ticked.
    ''' </summary>
    Public Sub VerificaCheckboxPrimaryKey()
        If mPrimaryKey.Checked Then
            mNullAllowed.Checked = False
            mNullAllowed.Enabled = False
            mUnique.Checked = True
            mUnique.Enabled = False
        Else
            mUnique.Enabled = True
            mNullAllowed.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected field from the list and, for a column already in an existing table,
    ''' queues its constraint drop and column drop for the next save.
    ''' </summary>
    Private Sub bRemoveField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRemoveField.Click
        If mFields.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' In edit mode the last remaining column cannot be removed.
        If mFields.Items.Count = 1 And mEditMode = 0 Then
            MessageBox.Show(Erro(17), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Return
        End If

        Dim mFieldinfo As String
        Dim mFieldinfoaux As String
        Dim mFieldToConstraint As String

        mFieldinfo = mFields.SelectedItem.ToString
        If MessageBox.Show("Do you want remove the field " & mFieldinfo & " ?", gNomeAplicativo, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
            ' Removal is queued as SQL only in edit mode, for a column already in the table. In
            ' create mode, or for a column added in this session (TECN), the field is just dropped
            ' from the list.
            If mEditMode = 0 And Split(CStr(CType(mFields.SelectedItem, MeuItemData).Valor), "|")(13) <> "TECN" Then

                ' Asks before removing a column that sits in a key or unique constraint; declining
                ' cancels the whole removal.
                If Verifica_Constraint(gEditTableName.ToLower, mFieldinfo, "PK") Or Verifica_Constraint(gEditTableName.ToLower, mFieldinfo, "UNIQUE") Then
                    If MessageBox.Show("This field belong an Unique and/or Primary Key Constraint, do you want remove this constraints ?", gNomeAplicativo, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
                        mFieldToConstraint = ""
                        ' A removal code is the name, 13 separators and the tag, so the tag lands
                        ' in slot 13 where EditCampos reads it, e.g. code|||||||||||||TERC. The
                        ' name comes from the editor box, which the selection filled from slot 0.
                        mFieldToConstraint = mFieldName.Text & "|||||||||||||TERC"
                        ' The array grows by one and the new code goes into the new last slot,
                        ' leaving slot 0 as Nothing.
                        ReDim Preserve mRemoveConstraint(mRemoveConstraint.GetUpperBound(0) + 1)
                        mRemoveConstraint(mRemoveConstraint.GetUpperBound(0)) = mFieldToConstraint
                    Else
                        Exit Sub
                    End If
                End If

                mFieldinfoaux = ""
                mFieldinfoaux = mFieldName.Text & "|||||||||||||TECR"
                ReDim Preserve mRemoveFields(mRemoveFields.GetUpperBound(0) + 1)
                mRemoveFields(mRemoveFields.GetUpperBound(0)) = mFieldinfoaux
            End If
            mFields.Items.RemoveAt(mFields.SelectedIndex)

            If mFields.Items.Count > 0 Then
                mFields.SelectedIndex = 0
            Else
                ' When the list becomes empty, the editor is reset to add mode.
                bNewField_Click(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Puts the editor in add mode: clears the selection, which makes mFields_SelectedIndexChanged
    ''' exit early, resets type and identity, and recomputes whether identity may be offered for a
    ''' new field.
    ''' </summary>
    Private Sub bNewField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bNewField.Click
        mControlAdd = True

        bAddField.Text = "Add Field"
        mType.Enabled = True
        lType.Enabled = True
        mFieldName.Enabled = True
        lFieldName.Enabled = True
        mFields.SelectedIndex = -1
        mType.SelectedIndex = 0
        mIdentitySeed.Text = ""
        mIdentityInc.Text = ""
        mIdentity.SelectedIndex = 0
        ControlaIdentity(VerificaIdentity(""))
        mFieldName.Text = ""
        mFieldName.Focus()
    End Sub
    ''' <summary>
    ''' Filters default-value keys and sets the length limit for the selected type on every key
    ''' press. MaxLength 0 is set first, leaving no fixed limit for types no case handles (Binary,
    ''' VarBinary, Image), where every key is accepted.
    ''' </summary>
    Private Sub mDefaultValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mDefaultValue.KeyPress
        Dim mChar As Short = Asc(e.KeyChar)
        mDefaultValue.MaxLength = 0
        Select Case CInt(CType(mType.Items(Me.mType.SelectedIndex), MeuItemData).Valor)
            Case 0, 1, 3, 4, 6
                'Int(), 
                'BigInt(), Identity, Unique, Not Null
                'SmallInt(), Identity, Unique, Not Null
                'TinyInt(), Identity, Unique, Not Null
                'Real()
                '0 - 2147483647|0 a 2147483647 (Length 10)
                mDefaultValue.MaxLength = 10
                ' Digits only, up to 10 characters, so no sign or decimal point can be typed.
                Select Case mChar
                    Case 48 To 57, 8, 13
                        e.Handled = False
                    Case Else
                        e.Handled = True
                End Select
            Case 2, 7, 8
                ' Numeric(), Precision, Scale, Unique, Not Null
                'Float() MaxLength 25
                'Money(), Default, Not Null 25
                '922337203685477.5807  922337203685477.5807
                mDefaultValue.MaxLength = 25
                Select Case mChar
                    ' 44 is the comma; a second comma is refused, so 12,5 can be typed but 12,5,3
                    ' cannot.
                    Case 48 To 57, 8, 13, 44
                        If mChar = 44 And InStr(mDefaultValue.Text, ",", CompareMethod.Text) > 0 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Case Else
                        e.Handled = True
                End Select
            Case 5
                'Bit(), Default 1|0, Not Null
                mDefaultValue.MaxLength = 1
                Select Case mChar
                    ' Only 0 (48) or 1 (49), matching the Bit check in Regras.
                    Case 48, 49, 8, 13
                        e.Handled = False
                    Case Else
                        e.Handled = True
                End Select
            ' Text types accept any key, up to 256 characters.
            Case 10, 11, 12
                '10 nText
                '11
                '12
                mDefaultValue.MaxLength = 256
                e.Handled = False
            Case 9
                'DateTime() - Format 2015-11-07 19:18:11.883
                mDefaultValue.MaxLength = 10
                Select Case mChar
                    ' Digits, - (45) and / (47), up to 10 characters, the exact length Regras
                    ' requires for a date default.
                    Case 48 To 57, 8, 13, 45, 47
                        e.Handled = False
                    Case Else
                        e.Handled = True
                End Select
        End Select
    End Sub
End Class
