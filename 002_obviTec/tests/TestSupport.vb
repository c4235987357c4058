Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the program's modal dialogs while a test runs, as a user would, and keeps what the message boxes said.
''' A message box gets the next queued answer (else its first button); another modal form gets the action
''' registered for its name (else it is closed). Product code is not changed for tests.
''' </summary>
Public Module Dialogos

    Public ReadOnly Mensagens As New List(Of String)
    Private ReadOnly Respostas As New Queue(Of DialogResult)
    Private ReadOnly Acoes As New Dictionary(Of String, Action(Of Form))(StringComparer.OrdinalIgnoreCase)
    Private WithEvents Relogio As Timer
    Private ReadOnly Tratados As New HashSet(Of Form)
    Private ThreadDoRelogio As Threading.Thread

    ''' <summary>
    ''' Starts answering on the calling thread (the one whose forms open the dialogs) and forgets earlier answers.
    ''' The login that frm_Principal's constructor shows is answered with the seed user (conexao.xml's connection).
    ''' </summary>
    Public Sub Iniciar()
        Mensagens.Clear() : Respostas.Clear() : Acoes.Clear() : Tratados.Clear()
        Quando("frm_Logon", Sub(f)
                                f.Controls.Find("txt_Usuario", True)(0).Text = "ADMIN"
                                f.Controls.Find("txt_Senha", True)(0).Text = "admin"
                                CType(f.Controls.Find("btn_Entrar", True)(0), Button).PerformClick()
                            End Sub)
        ' A timer ticks in the message loop of the thread that made it: one for each thread that runs tests.
        If Relogio Is Nothing OrElse ThreadDoRelogio IsNot Threading.Thread.CurrentThread Then
            If Relogio IsNot Nothing Then Relogio.Stop()
            Relogio = New Timer With {.Interval = 50}
            ThreadDoRelogio = Threading.Thread.CurrentThread
            Relogio.Start()
        End If
    End Sub

    Public Sub Responder(ParamArray respostas() As DialogResult)
        For Each r In respostas : Dialogos.Respostas.Enqueue(r) : Next
    End Sub

    Public Sub Quando(nomeFormulario As String, acao As Action(Of Form))
        Acoes(nomeFormulario) = acao
    End Sub

    Public Function UltimaMensagem() As String
        Return If(Mensagens.Count = 0, "", Mensagens(Mensagens.Count - 1))
    End Function

    Private Sub Relogio_Tick(sender As Object, e As EventArgs) Handles Relogio.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Tratados.Contains(f) OrElse Not f.Visible Then Continue For
            Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If texto IsNot Nothing Then
                ' Mono makes a message box's buttons when it first paints it.
                Dim botoes = CType(f.GetType().GetField("buttons", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Button())
                Dim botao = If(botoes, New Button() {}).FirstOrDefault(Function(b) b IsNot Nothing)
                If Respostas.Count = 0 AndAlso botao Is Nothing Then Continue For
                Tratados.Add(f)
                Mensagens.Add(CStr(texto.GetValue(f)))
                If Respostas.Count > 0 Then f.DialogResult = Respostas.Dequeue() Else botao.PerformClick()
            ElseIf Acoes.ContainsKey(f.Name) Then
                Tratados.Add(f)
                ' Posted, so that a message box the action opens is answered by the next tick.
                Dim acao = Acoes(f.Name)
                f.BeginInvoke(Sub() acao(f))
            Else
                Tratados.Add(f)
                f.Close()
            End If
        Next
    End Sub

End Module
