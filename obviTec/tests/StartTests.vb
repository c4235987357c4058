Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Design.ViewModels.Login

''' <summary>
''' The start: the login as frm_Principal makes it (LoginViewModel shown in frm_Logon through
''' IntegracaoWindowsForms.ChamarTela), and the logoff of the main window, against the database's seed user
''' (ADMIN / admin).
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Answers the login dialog as a user: login, password, Entrar; a refused login is then cancelled. The click is
    ''' posted, so the message box it may show is answered like any other.
    ''' </summary>
    Private Shared Sub Responder_Login(login As String, senha As String)
        ' This action replaces the one that Iniciar registers for frm_Logon, because the actions
        ' are kept by form name.
        Dialogos.Quando("frm_Logon", Sub(f)
                                         f.Controls.Find("txt_Usuario", True)(0).Text = login
                                         f.Controls.Find("txt_Senha", True)(0).Text = senha
                                         ' The click is posted, so this action returns first and
                                         ' the timer stays free to answer any message box the
                                         ' click opens.
                                         f.BeginInvoke(New MethodInvoker(Sub()
                                                                             CType(f.Controls.Find("btn_Entrar", True)(0), Button).PerformClick()
                                                                             ' When the login was refused, the form is still
                                                                             ' shown, so it is closed to let ChamarTela return.
                                                                             If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                                         End Sub))
                                     End Sub)
    End Sub

    Private Shared Function Logar(login As String, senha As String) As LoginViewModel
        ' The answer is registered before the screen is shown, because the timer acts on frm_Logon
        ' as soon as it is modal and visible.
        Responder_Login(login, senha)
        Dim boot As New InteropBootstrapper()
        boot.Initialize()
        Dim viewModel As New LoginViewModel(Mivorio.Empresarial.Entities.Padroes.[Enum].Sistema.Cereais, "1.0.0.0")
        IntegracaoWindowsForms.ChamarTela(Of LoginViewModel)(boot, viewModel, "Integração ecommerce")
        ' The view model is returned so the tests can read DadosLoginRealizado after the dialog
        ' has closed.
        Return viewModel
    End Function

    <Fact>
    Public Sub Login_Aceito_Preenche_DadosLoginRealizado()
        Entrar()
        Dim viewModel = Logar("admin", "admin")

        Assert.NotNull(viewModel.DadosLoginRealizado)
        ' The seed user's code is 1 and its name is ADMINISTRADOR.
        Assert.Equal(1, viewModel.DadosLoginRealizado.Usuario.Codigo)
        Assert.Equal("ADMINISTRADOR", viewModel.DadosLoginRealizado.Usuario.NomeUsuario)
    End Sub

    <Fact>
    Public Sub Login_Senha_Errada_E_Recusado()
        Entrar()
        ' The OK is queued for the box that reports the refusal.
        Dialogos.Responder(DialogResult.OK)
        Dim viewModel = Logar("ADMIN", "errada")

        ' A refused login leaves DadosLoginRealizado as Nothing.
        Assert.Null(viewModel.DadosLoginRealizado)
        Assert.Equal("Usuário ou senha inválidos.", Dialogos.UltimaMensagem())
    End Sub

    <Fact>
    Public Sub Suporte_Online_Sem_Licenca_E_Recusado()
        Entrar()

        ' The OK answers the box that reports the missing licence.
        Dialogos.Responder(DialogResult.OK)
        Item("mnu_Ajuda_SuporteOnLine").PerformClick()

        Assert.Equal("Licença não encontrada.", Dialogos.UltimaMensagem())
    End Sub

    <Fact>
    Public Sub Logoff_Grava_DT_LOGOUT_Da_Sessao()
        Entrar()
        ' The query takes the newest session of user 1 on this connection's SPID that has no
        ' logout yet.
        Dim linha = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Integer)(
            "SELECT MAX(CD_LOGIN) FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_USUARIO = @p0 AND CD_SPID = @p1 AND DT_LOGOUT IS NULL", 1, ConexaoBd.Cd_SPID_BD)
        ' A value of 0 would mean that no open session exists to log off.
        Assert.NotEqual(0, linha)

        ' The Yes answers "Confirma Logoff?".
        Dialogos.Responder(DialogResult.Yes)
        Item("st_Logoff").PerformClick()

        ' This reads the logout time of the same session row that was found before the logoff.
        Dim saida = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Object)("SELECT DT_LOGOUT FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_LOGIN = @p0", linha)
        Assert.Contains("Confirma Logoff?", Dialogos.Mensagens)
        ' The column must now hold a DateTime, which shows the logoff wrote it.
        Assert.IsType(Of DateTime)(saida)
    End Sub

    ''' <summary>
    ''' A screen's query on a table the database lacks: its error dialog offers the repair, which runs for the screen
    ''' and stops where the maker's reference server is refused, saying so in a second error dialog.
    ''' </summary>
    <Fact>
    Public Sub Tabela_inexistente_oferece_a_correcao_que_para_no_servidor_de_referencia()
        Entrar()
        Dim textos As New List(Of String), oferecida As Boolean
        ' frm_Erros opens twice. The first time, the repair's availability is recorded and the
        ' repair is clicked; the second error is only recorded. Each window is closed unless the
        ' click already disposed it.
        Dialogos.Quando("frm_Erros", Sub(f)
                                         textos.Add(Campo(f, "txt_Erro").Text)
                                         Dim corrigir = CType(Campo(f, "btn_Corrigir_Problema"), Button)
                                         If textos.Count = 1 Then
                                             oferecida = corrigir.Enabled
                                             corrigir.PerformClick()
                                         End If
                                         If Not f.IsDisposed Then f.Close()
                                     End Sub)
        ' The Yes answers "Confirmar Corrigir o Problema?".
        Dialogos.Responder(DialogResult.Yes)
        Try
            ' The query names a table the database lacks, so it throws, and its message goes to
            ' Trata_Erros together with the screen's name.
            ConexaoBd.CnBanco.Execute("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS_ANTIGA")
        Catch ex As Exception
            Trata_Erros(ex.Message, "frm_Cereais_Safras")
        End Try

        Assert.True(oferecida)
        ' The first error text is the server's own message about the missing object.
        Assert.StartsWith("Invalid object name 'DBO.TBL_CEREAIS_SAFRAS_ANTIGA'.", textos(0))
        Assert.Equal("Confirmar Corrigir o Problema?", Dialogos.UltimaMensagem())
        Assert.StartsWith("Servidor de referência indisponível.", textos(1))
    End Sub

    ''' <summary>
    ''' At a new login the user tests a connection (another database), saves a new one (LOCAL2, the server written
    ''' LOCALHOST) and logs in through it: the program and the repositories then work on the chosen connection.
    ''' </summary>
    <Fact>
    Public Sub Testar_Conexao_e_nova_conexao_no_login_passam_ao_programa_e_aos_repositorios()
        Entrar()
        Dim arquivo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "conexao.xml")
        ' The current connection file is kept so that the Finally block can restore it.
        Dim conexoes = IO.File.ReadAllText(arquivo)
        Dim banco = ConexaoBd.CnBanco.DefaultDatabase
        Try
            ' The test runs first against another database name, then puts back the current name
            ' before saving, so LOCAL2 points at the current database.
            Dialogos.Quando("frm_Login_Configuracao", Sub(c)
                                                           Campo(c, "txt_Conexao").Text = "LOCAL2"
                                                           Campo(c, "txt_IP").Text = "LOCALHOST"
                                                           Campo(c, "txt_Database").Text = banco & "_Historico_Dados"
                                                           CType(Campo(c, "btn_Testar"), Button).PerformClick()
                                                           Campo(c, "txt_Database").Text = banco
                                                           CType(Campo(c, "cmd_Gravar"), Button).PerformClick()
                                                       End Sub)
            ' This replaces the default login action. The configuration dialog opened here is
            ' answered by the action above, and First throws if LOCAL2 was not saved.
            Dialogos.Quando("frm_Logon", Sub(f)
                                             CType(Campo(f, "btn_Configuracao"), Button).PerformClick()
                                             Dim lista = CType(Campo(f, "cmb_Conexao"), ComboBox)
                                             lista.SelectedItem = lista.Items.Cast(Of Object).First(Function(c) c.ToString() = "LOCAL2")
                                             Campo(f, "txt_Usuario").Text = "ADMIN"
                                             Campo(f, "txt_Senha").Text = "admin"
                                             CType(Campo(f, "btn_Entrar"), Button).PerformClick()
                                         End Sub)
            ' The Yes answers the logoff question. The frm_Logon action above then answers the
            ' login that follows, through LOCAL2.
            Dialogos.Responder(DialogResult.Yes)
            Item("st_Logoff").PerformClick()

            Assert.Contains("Teste de Conexão Realizado com Sucesso.", Dialogos.Mensagens)
            ' The program's connection must be on the saved database, not on the one only tested.
            Assert.Equal(banco, CStr(Valor("SELECT current_database()")))
            ' The repositories' connection string must carry the server exactly as it was typed.
            Assert.Equal("LOCALHOST", New Data.Common.DbConnectionStringBuilder With {.ConnectionString = RepositorioBaseEmpresarial.StringConexao()}("Server"))
        Finally
            ' The file is restored, and then the default actions and a second logoff log back in
            ' with the seed user, so later tests start from the original connection.
            IO.File.WriteAllText(arquivo, conexoes)
            Dialogos.Iniciar()
            Dialogos.Responder(DialogResult.Yes)
            Item("st_Logoff").PerformClick()
        End Try
    End Sub

End Class
