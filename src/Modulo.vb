' Holds shared helpers and process-wide state for the application: a value/description pair for
' display, a single shared database connection and global settings, error-message lookup, and a
' reversible digit encoding. Encript turns each character into a three-digit code offset by a key,
' and Decript reverses it chunk by chunk. Check_Register reads a machine-wide registry value and
' decodes it with Decript using key 9.
Imports System.Data.SqlServerCe
Imports Microsoft.Win32


''' <summary>
''' Pairs a stored value with its display text; ToString returns only Descricao, so anything that
''' shows the object through ToString shows the description while Valor stays available.
''' </summary>
Public Class MeuItemData

	Public Valor As Object
	Public Descricao As String

	Public Sub New(ByVal NovoValor As Object, ByVal NovaDescricao As String)

		Me.Valor = NovoValor
		Me.Descricao = NovaDescricao

	End Sub

	Public Overrides Function ToString() As String

		Return Me.Descricao

	End Function

End Class

Module Modulo

	Public gNomeEmpresa As String = "Welnoren Sistemas"
	Public gNomeAplicativo As String = "Desktop SDF Manager"
	Public gNomeAplicativoCompleto As String = gNomeAplicativo & " " & Application.ProductVersion

	Public gURLEmpresa As String = "http://www.welnoren.com.br"
	Public gAnoFabricacao As Integer = 2009

	''' <summary>
	''' One connection object is shared by all code that uses this module, so opening or closing it
	''' affects every caller.
	''' </summary>
	Public Conn As New SqlCeConnection
	Public gOpenFile As String = ""
	Public gStatusAbertura As Integer = 0

	Public gNomeTabela As String = ""
	Public gEditTableName As String = ""

	Public gMatrizQuery() As String
	Public gRDA As Boolean = False
	Public gRDAPWS As String = ""
	Public gQuestionaSaida As Boolean = True
	Public gTrialCancel As Boolean = True
	Public gQtdDiasTrial As Integer = 15
	Public gQtdDiasTrialPlus As Integer = 5

	Public gQueryClear As Boolean = False

	''' <summary>
	''' Looks up a fixed message by index and prefixes the number padded to three digits, e.g. 6
	''' gives "Erro 006 - Invalid file name!". Only indices 0 to 18 are filled; an index outside 0
	''' to 19 throws.
	''' </summary>
	Public Function Erro(ByVal ErrNo As Integer) As String
		Dim aMsg(19) As String

		aMsg(0) = "Erro " & Format(ErrNo, "000") & " - The system can not open correctly"
		aMsg(1) = "Erro " & Format(ErrNo, "000") & " - File can not be accessed"
		aMsg(2) = "Erro " & Format(ErrNo, "000") & " - File can not be open"
		aMsg(3) = "Erro " & Format(ErrNo, "000") & " - Invalid SDF version" & vbCrLf & "File can´t be open"
		aMsg(4) = "Erro " & Format(ErrNo, "000") & " - Invalid file format"

		aMsg(5) = "Erro " & Format(ErrNo, "000") & " - It is not possible to drop the file!"

		'Validação do Rename Table / Validação do ADD TABLE 
		aMsg(6) = "Erro " & Format(ErrNo, "000") & " - Invalid file name!"
		aMsg(7) = "Erro " & Format(ErrNo, "000") & " - Language not supported or installed. " _
		 & vbCrLf & "Please, install the Windows Language Pack to this language and try again!"

		'Validação da Estrutura - Regra Geral
		aMsg(8) = "Erro " & Format(ErrNo, "000") & " - Invalid field name!"
		aMsg(9) = "Erro " & Format(ErrNo, "000") & " - Field already exist!" & vbCrLf & _
					"to be continued, rename one of fieldnames or remove the field exist"
		aMsg(10) = "Erro " & Format(ErrNo, "000") & " - Invalid Date format! Use format YYYY-MM-DD"
		aMsg(11) = "Erro " & Format(ErrNo, "000") & " - Invalid Bit format! Use 0 or 1"
		aMsg(12) = "Erro " & Format(ErrNo, "000") & " - Invalid field length"
		aMsg(13) = "Erro " & Format(ErrNo, "000") & " - The Scale length is bigger than Precision"

		'Validação do ADD TABLE
		aMsg(14) = "Erro " & Format(ErrNo, "000") & " - Invalid table name"
		aMsg(15) = "Erro " & Format(ErrNo, "000") & " - Table already exists"

		aMsg(16) = "Erro " & Format(ErrNo, "000") & " - Occurred problems while saving the structure, do you want try again ?"
		aMsg(17) = "Erro " & Format(ErrNo, "000") & " - The table must have at least one field"


		'Validação SDF2007 - Alterar Tamanho do preenchimento
		aMsg(18) = "Erro " & Format(ErrNo, "000") & " - the new length of the field is smaller than its larger string"


		Return aMsg(ErrNo)

	End Function

	''' <summary>
	''' A key of -1 returns the input unchanged; otherwise each character becomes its code plus the
	''' key in at least three digits, e.g. "A" (65) with key 9 gives "074".
	''' </summary>
	Public Function Encript(ByVal pString As String, ByVal pChave As Integer) As String

		If pChave = -1 Then Return pString

		Dim i As Integer
		Dim x As String = ""
		Dim y As String = ""
		Dim Z As String = ""

		For i = 1 To pString.Length
			Z = ""
			Z = Mid(pString.ToString, i, 1)
			y = Format(Asc(Z.ToString) + pChave, "000")
			x = x & y
		Next

		Return x

	End Function

	''' <summary>
	''' Reads the input in three-character chunks and subtracts the key from each, so "074" with key
	''' 9 gives "A". It only decodes text whose every code plus key fitted in three digits.
	''' </summary>
	Public Function Decript(ByVal pString As String, ByVal pChave As Integer) As String

		If pChave = -1 Then Return pString

		Dim i As Integer
		Dim x As String = ""
		Dim y As String = ""
		Dim Z As String = ""

		For i = 1 To pString.Length Step 3
			Z = ""
			Z = CStr(CInt(Mid(pString.ToString, i, 3)))
			y = Chr(CInt(CDbl(Z) - pChave))
			x = x & y
		Next

		Return x

	End Function


	Public Function Check_Register() As String
		Dim reg As RegistryKey
		Dim ctrl As String = ""
		reg = Registry.LocalMachine
		reg = reg.OpenSubKey("Software\microsoft\windows\currentversion\", False)

		' If the subkey or value is absent, calling ToString on Nothing throws, so this fails
		' rather than returning an empty result.
		ctrl = Decript(reg.GetValue("activewindows").ToString, 9)

		Return ctrl

	End Function


End Module
