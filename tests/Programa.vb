Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' window work on one UI thread, answers the program's message boxes and modal
''' dialogs from a timer that ticks inside their modal loops, and starts the main window once, as
''' the program does: through the trial check and its registration dialog, with Trial.
''' </summary>
Public Module Programa

    Private mFila As New Concurrent.BlockingCollection(Of Action)
    Private mThread As Thread
    Public mSerialTitulo As String
    Public mSerialDias As String

    ''' <summary>Runs a test's body on the UI thread and rethrows what it threw.</summary>
    Public Sub Rodar(ByVal pCorpo As Action)
        If mThread Is Nothing Then
            mThread = New Thread(Sub()
                                     For Each lAcao In mFila.GetConsumingEnumerable()
                                         lAcao()
                                     Next
                                 End Sub)
            mThread.IsBackground = True
            mThread.SetApartmentState(ApartmentState.STA)
            mThread.Start()
        End If
        Dim lErro As Exception = Nothing
        Dim lFeito As New ManualResetEventSlim
        mFila.Add(Sub()
                      Try
                          pCorpo()
                      Catch ex As Exception
                          lErro = ex
                      Finally
                          ' Query windows are not modal: close what the test left open.
                          For Each lView In Application.OpenForms.OfType(Of fview)().ToList()
                              lView.Close()
                          Next
                          lFeito.Set()
                      End Try
                  End Sub)
        If Not lFeito.Wait(120000) Then Throw New TimeoutException("the UI thread did not finish")
        If lErro IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(lErro).Throw()
    End Sub

    ''' <summary>The program's main window, started once through the trial dialog.</summary>
    Public Function Principal() As fMain
        Dim lMain As fMain = Desktop_SDF.My.MyProject.Forms.fMain
        If Not lMain.Visible Then
            Using d As New Dialogos
                d.Quando(Of fSerial)(Sub(f)
                                         mSerialTitulo = f.Text
                                         mSerialDias = f.lTrialTime.Text
                                         f.bTrial.PerformClick()
                                     End Sub)
                lMain.Show()
            End Using
        End If
        Return lMain
    End Function

    ''' <summary>The open window of type T that the program showed last.</summary>
    Public Function Janela(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>A new empty folder under the temporary folder.</summary>
    Public Function NovaPasta() As String
        Dim lPasta = Path.Combine(Path.GetTempPath(), "dsm" & Guid.NewGuid().ToString("N").Substring(0, 10))
        Directory.CreateDirectory(lPasta)
        Return lPasta
    End Function

    ''' <summary>
    ''' Creates a database in a new folder as the New button does (fNovoBanco, Create), which opens
    ''' it in the main window; returns its path.
    ''' </summary>
    Public Function NovoBanco(Optional ByVal pSenha As String = "") As String
        Dim lArquivo = Path.Combine(NovaPasta(), "banco.sdf")
        Using d As New Dialogos
            d.Quando(Of fNovoBanco)(Sub(f)
                                        f.mPath.Text = lArquivo
                                        f.mPassword.Text = pSenha
                                        f.bCreateOK.PerformClick()
                                        f.Close() ' in case Create failed and left it open
                                    End Sub)
            Principal().bNew.PerformClick()
        End Using
        Return lArquivo
    End Function

    ''' <summary>Runs statements on the open database (Conn): a test's own setup.</summary>
    Public Sub Executar(ByVal ParamArray pComandos() As String)
        Conn.Open()
        Try
            For Each lComando In pComandos
                Call New SqlCeCommand(lComando, Conn).ExecuteNonQuery()
            Next
        Finally
            Conn.Close()
        End Try
    End Sub

    ''' <summary>The rows of a SELECT on the open database (Conn).</summary>
    Public Function Ler(ByVal pSelect As String) As DataTable
        Dim lDados As New DataSet
        Conn.Open()
        Try
            Call New SqlCeDataAdapter(pSelect, Conn).Fill(lDados)
        Finally
            Conn.Close()
        End Try
        Return lDados.Tables(0)
    End Function

    ''' <summary>One column of a table's rows, as text.</summary>
    Public Function Coluna(ByVal pTabela As Object, ByVal pColuna As String) As String()
        Return CType(pTabela, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) r(pColuna).ToString()).ToArray()
    End Function

    ''' <summary>The names in the main window's table list.</summary>
    Public Function Tabelas() As String()
        Return Principal().mTabelas.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Selects one table in the main window's list, as a click does.</summary>
    Public Sub Selecionar(ByVal pTabela As String)
        Dim lLista = Principal().mTabelas
        lLista.SelectedItems.Clear()
        lLista.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = pTabela).Selected = True
    End Sub

End Module

''' <summary>
''' Answers message boxes (with the given button texts, in order; OK or the last button when none
''' is left) and the dialogs given to Quando, and keeps what each message box said.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Private WithEvents mTimer As New System.Windows.Forms.Timer With {.Interval = 50, .Enabled = True}
    Private mRespostas As Queue(Of String)
    Private mAcoes As New Dictionary(Of Type, Action(Of Form))
    Private mFeitos As New HashSet(Of Form)
    Public Mensagens As New List(Of String)

    Public Sub New(ByVal ParamArray pRespostas() As String)
        mRespostas = New Queue(Of String)(pRespostas)
    End Sub

    Public Sub Quando(Of T As Form)(ByVal pAcao As Action(Of T))
        mAcoes(GetType(T)) = Sub(f) pAcao(CType(f, T))
    End Sub

    ''' <summary>Answers the next file dialog (Mono's own dialog window) as a user does: types pArquivo, then Open.</summary>
    Public Sub Arquivo(ByVal pArquivo As String)
        mAcoes(GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)) =
            Sub(f)
                Dim lControles = Controles(f)
                lControles.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = pArquivo
                lControles.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
            End Sub
    End Sub

    Private Shared Function Controles(ByVal pPai As Control) As List(Of Control)
        Dim lTodos As New List(Of Control)
        For Each c As Control In pPai.Controls
            lTodos.Add(c)
            lTodos.AddRange(Controles(c))
        Next
        Return lTodos
    End Function

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse mFeitos.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                mFeitos.Add(f)
                Dim lTipo = f.GetType()
                Mensagens.Add(CStr(lTipo.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim lBotoes = CType(lTipo.GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button()).Where(Function(b) b IsNot Nothing).ToList()
                Dim lResposta = If(mRespostas.Count > 0, mRespostas.Dequeue(), If(lBotoes.Any(Function(b) b.Text = "OK"), "OK", lBotoes.Last().Text))
                ' An answer the box does not offer (a box the test did not expect) gets its last button.
                If Not lBotoes.Any(Function(b) b.Text = lResposta) Then lResposta = lBotoes.Last().Text
                lBotoes.First(Function(b) b.Text = lResposta).PerformClick()
            ElseIf mAcoes.ContainsKey(f.GetType()) Then
                mFeitos.Add(f)
                ' Run after the tick, so that a message box the action opens is answered too.
                Dim lAcao = mAcoes(f.GetType())
                f.BeginInvoke(Sub() lAcao(f))
            End If
        Next
    End Sub

    ''' <summary>Lets the windows work until the condition holds (or 20 seconds pass).</summary>
    Public Shared Sub Esperar(ByVal pCondicao As Func(Of Boolean))
        Dim lFim = Now.AddSeconds(20)
        While Not pCondicao() AndAlso Now < lFim
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub
End Class
