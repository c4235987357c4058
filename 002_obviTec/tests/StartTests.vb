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
        Dialogos.Quando("frm_Logon", Sub(f)
                                         f.Controls.Find("txt_Usuario", True)(0).Text = login
                                         f.Controls.Find("txt_Senha", True)(0).Text = senha
                                         f.BeginInvoke(New MethodInvoker(Sub()
                                                                             CType(f.Controls.Find("btn_Entrar", True)(0), Button).PerformClick()
                                                                             If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                                                         End Sub))
                                     End Sub)
    End Sub

    Private Shared Function Logar(login As String, senha As String) As LoginViewModel
        Responder_Login(login, senha)
        Dim boot As New InteropBootstrapper()
        boot.Initialize()
        Dim viewModel As New LoginViewModel(Mivorio.Empresarial.Entities.Padroes.[Enum].Sistema.Cereais, "1.0.0.0")
        IntegracaoWindowsForms.ChamarTela(Of LoginViewModel)(boot, viewModel, "Integração ecommerce")
        Return viewModel
    End Function

    <Fact>
    Public Sub Login_Aceito_Preenche_DadosLoginRealizado()
        Entrar()
        Dim viewModel = Logar("admin", "admin")

        Assert.NotNull(viewModel.DadosLoginRealizado)
        Assert.Equal(1, viewModel.DadosLoginRealizado.Usuario.Codigo)
        Assert.Equal("ADMINISTRADOR", viewModel.DadosLoginRealizado.Usuario.NomeUsuario)
    End Sub

    <Fact>
    Public Sub Login_Senha_Errada_E_Recusado()
        Entrar()
        Dialogos.Responder(DialogResult.OK)
        Dim viewModel = Logar("ADMIN", "errada")

        Assert.Null(viewModel.DadosLoginRealizado)
        Assert.Equal("Usuário ou senha inválidos.", Dialogos.UltimaMensagem())
    End Sub

    <Fact>
    Public Sub Suporte_Online_Sem_Licenca_E_Recusado()
        Entrar()

        Dialogos.Responder(DialogResult.OK)
        Item("mnu_Ajuda_SuporteOnLine").PerformClick()

        Assert.Equal("Licença não encontrada.", Dialogos.UltimaMensagem())
    End Sub

    <Fact>
    Public Sub Logoff_Grava_DT_LOGOUT_Da_Sessao()
        Entrar()
        Dim linha = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Integer)(
            "SELECT MAX(CD_LOGIN) FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_USUARIO = @p0 AND CD_SPID = @p1 AND DT_LOGOUT IS NULL", 1, ConexaoBd.Cd_SPID_BD)
        Assert.NotEqual(0, linha)

        Dialogos.Responder(DialogResult.Yes)
        Item("st_Logoff").PerformClick()

        Dim saida = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Object)("SELECT DT_LOGOUT FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_LOGIN = @p0", linha)
        Assert.Contains("Confirma Logoff?", Dialogos.Mensagens)
        Assert.IsType(Of DateTime)(saida)
    End Sub

End Class
