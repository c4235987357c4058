Imports System.ComponentModel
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
            ' Mono may tick while it maps the window, before the form's Shown (where the search screens read who called them).
            If Equals(GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), False) Then Continue For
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

''' <summary>
''' What the tests do on the program's screens as a user would, shared by every test file. Controls and handlers are
''' Friend/Private in the screens, so they are reached by name.
''' </summary>
Public Module Telas

    Private Const Oculto As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase

    Public Function Chamar(f As Object, nome As String, ParamArray args() As Object) As Object
        Return f.GetType().GetMethod(nome, Oculto).Invoke(f, args)
    End Function

    ''' <summary>The program's default instance of a form (My.Forms), which the search screens write into.</summary>
    Public Function Padrao(Of T As Form)() As T
        Dim meuProjeto = GetType(frm_Principal).Assembly.GetType("obviTec.My.MyProject")
        Dim formularios = meuProjeto.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
        Return CType(formularios.GetType().GetProperty(GetType(T).Name).GetValue(formularios), T)
    End Function

    Public Function Campo(f As Form, nome As String) As Control
        Return f.Controls.Find(nome, True)(0)
    End Function

    ''' <summary>First column of the first row (Nothing when no row or NULL).</summary>
    Public Function Valor(sql As String) As Object
        Dim rs = ConexaoBd.CnBanco.Execute(sql)
        Return If(rs.EOF OrElse IsDBNull(rs.Fields(0).Value), Nothing, rs.Fields(0).Value)
    End Function

    Public Function Provedor() As ErrorProvider
        Return CType(GetType(frm_Principal).GetProperty("ErrorProvider", Oculto).GetValue(Padrao(Of frm_Principal)()), ErrorProvider)
    End Function

    Public Function Erro(f As Form, nome As String) As String
        Return Provedor().GetError(Campo(f, nome))
    End Function

    ''' <summary>An entry of the main window's menus or toolbars.</summary>
    Public Function Item(nome As String) As ToolStripItem
        Return CType(GetType(frm_Principal).GetProperty(nome, Oculto).GetValue(Padrao(Of frm_Principal)()), ToolStripItem)
    End Function

    ''' <summary>Presses one of the user's keys on the screen (its KeyDown handler, where the toolbar buttons lead).</summary>
    Public Sub Tecla(f As Form, tecla As Integer)
        Chamar(f, f.GetType().Name & "_KeyDown", f, New KeyEventArgs(CType(tecla, Keys)))
    End Sub

    ''' <summary>Types into a field and leaves it (its Validating handler); returns whether the field let focus go.</summary>
    Public Function Digitar(f As Form, nome As String, texto As Object, Optional validacao As String = Nothing) As Boolean
        Variaveis.txt_DescCampo = ""
        Campo(f, nome).Text = CStr(texto)
        Dim e As New CancelEventArgs
        Chamar(f, If(validacao, nome & "_Validating"), f, e)
        Return Not e.Cancel
    End Function

    ''' <summary>
    ''' The program started as a Brazilian user starts it: conexao.xml for localhost, the main window shown (its login
    ''' answered by Dialogos with the seed user), the seed's company and branch picked, no search hand-over pending.
    ''' </summary>
    Public Function Entrar() As frm_Principal
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("pt-BR")
        Dim arquivo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "conexao.xml")
        If Not IO.File.Exists(arquivo) Then
            IO.File.WriteAllText(arquivo, "<?xml version=""1.0"" encoding=""utf-8""?><config><conection_obvitec><ip>localhost</ip><bd>obvitec</bd><user>obvitec</user><password>" &
                                 New Cryptografia().clsCrypto("obvitec", True) & "</password></conection_obvitec><extras><dir_atualizador></dir_atualizador></extras></config>")
        End If
        Dialogos.Iniciar()
        Dim principal = Padrao(Of frm_Principal)()
        If Not principal.Visible Then principal.Show()
        Application.DoEvents()
        Variaveis.Codigo_Empresa = 1 : Variaveis.Codigo_Filial = 1
        Variaveis.frm_Nome = "" : Variaveis.frm_Chamou = "" : Variaveis.Codigo_Pesquisado = 0
        Variaveis.Codigo_Campo = 0 : Variaveis.X_Metodo = 0
        Return principal
    End Function

    ''' <summary>Opens the screen as the menu does: a new default instance, so nothing an earlier test left in one carries over.</summary>
    Public Function Abrir(Of T As Form)() As T
        Entrar()
        Padrao(Of T)().Dispose()
        Dim f = Padrao(Of T)()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Opens the screen through the main window's menu or toolbar item, as a new default instance.</summary>
    Public Function Pelo_Menu(Of T As Form)(nome As String) As T
        Padrao(Of T)().Dispose()
        Item(nome).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Closes a screen, answering No to its "not saved" question; the next test gets a new one.</summary>
    Public Sub Fechar(f As Form)
        Dialogos.Responder(DialogResult.No)
        f.Close()
        Application.DoEvents()
        If Not f.IsDisposed Then f.Dispose()
        Provedor().Clear()
    End Sub

    ''' <summary>A search screen answered as a user would: the code searched and its row chosen.</summary>
    Public Sub Escolher(p As Form, codigo As Object)
        CType(Campo(p, "cmb_Campos"), ComboBox).SelectedIndex = 0
        Campo(p, "txt_Texto").Text = CStr(codigo)
        Chamar(p, "Pesquisar")
        Chamar(p, "Selecionar")
        If p.Visible Then p.Close()
    End Sub

    ''' <summary>The search key on the screen ("Salvar Registro?" answered No); the search screen finds and returns the code.</summary>
    Public Sub Localizar(f As Form, pesquisa As String, codigo As Object)
        Dialogos.Quando(pesquisa, Sub(p) Escolher(p, codigo))
        Dialogos.Responder(DialogResult.No)
        Tecla(f, Variaveis.Cd_Pesquisar)
        Dialogos.Iniciar()
    End Sub

End Module
