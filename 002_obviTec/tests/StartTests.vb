Imports System.Reflection
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Design
Imports Mivorio.Empresarial.Design.ViewModels.Login

''' <summary>
''' The start: the login as frm_Principal makes it (LoginViewModel shown in frm_Logon through
''' IntegracaoWindowsForms.ChamarTela), and the logoff of the main window, against the database's seed user
''' (ADMIN / admin).
''' </summary>
Public Class StartTests

    ''' <summary>conexao.xml beside the tests, as frm_Login_Configuracao writes it (localhost, obvitec).</summary>
    Private Shared Sub Garantir_Conexao()
        Dim arquivo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "conexao.xml")
        If IO.File.Exists(arquivo) Then Return
        IO.File.WriteAllText(arquivo, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<config>" & vbCrLf &
                             "<conection_obvitec>" & vbCrLf & "<ip>localhost</ip>" & vbCrLf & "<bd>obvitec</bd>" & vbCrLf & "<user>obvitec</user>" & vbCrLf &
                             "<password>" & New Cryptografia().clsCrypto("obvitec", True) & "</password>" & vbCrLf & "</conection_obvitec>" & vbCrLf &
                             "<extras>" & vbCrLf & "<dir_atualizador></dir_atualizador>" & vbCrLf & "</extras>" & vbCrLf & "</config>" & vbCrLf)
    End Sub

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

    Private Shared Function Entrar(login As String, senha As String) As LoginViewModel
        Responder_Login(login, senha)
        Dim boot As New InteropBootstrapper()
        boot.Initialize()
        Dim viewModel As New LoginViewModel(Mivorio.Empresarial.Entities.Padroes.[Enum].Sistema.Cereais, "1.0.0.0")
        IntegracaoWindowsForms.ChamarTela(Of LoginViewModel)(boot, viewModel, "Integração ecommerce")
        Return viewModel
    End Function

    <Fact>
    Public Sub Login_Aceito_Preenche_DadosLoginRealizado()
        Garantir_Conexao()
        Dialogos.Iniciar()
        Dim viewModel = Entrar("admin", "admin")

        Assert.NotNull(viewModel.DadosLoginRealizado)
        Assert.Equal(1, viewModel.DadosLoginRealizado.Usuario.Codigo)
        Assert.Equal("ADMINISTRADOR", viewModel.DadosLoginRealizado.Usuario.NomeUsuario)
    End Sub

    <Fact>
    Public Sub Login_Senha_Errada_E_Recusado()
        Garantir_Conexao()
        Dialogos.Iniciar()
        Dialogos.Responder(DialogResult.OK)
        Dim viewModel = Entrar("ADMIN", "errada")

        Assert.Null(viewModel.DadosLoginRealizado)
        Assert.Equal("Usuário ou senha inválidos.", Dialogos.UltimaMensagem())
    End Sub

    ''' <summary>The program's main window (its My.Forms default instance), logged in as the seed user.</summary>
    Private Shared Function Principal() As frm_Principal
        Garantir_Conexao()
        Dialogos.Iniciar()
        Responder_Login("ADMIN", "admin")
        Dim meuProjeto = GetType(frm_Principal).Assembly.GetType("obviTec.My.MyProject")
        Dim formularios = meuProjeto.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim janela = CType(formularios.GetType().GetProperty("frm_Principal").GetValue(formularios), frm_Principal)
        If Not janela.Visible Then janela.Show()
        Application.DoEvents()
        Return janela
    End Function

    Private Shared Function Item(janela As frm_Principal, nome As String) As ToolStripItem
        Return CType(GetType(frm_Principal).GetProperty(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(janela), ToolStripItem)
    End Function

    <Fact>
    Public Sub Suporte_Online_Sem_Licenca_E_Recusado()
        Dim janela = Principal()

        Dialogos.Responder(DialogResult.OK)
        Item(janela, "mnu_Ajuda_SuporteOnLine").PerformClick()

        Assert.Equal("Licença não encontrada.", Dialogos.UltimaMensagem())
    End Sub

    <Fact>
    Public Sub Logoff_Grava_DT_LOGOUT_Da_Sessao()
        Dim janela = Principal()
        Dim linha = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Integer)(
            "SELECT MAX(CD_LOGIN) FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_USUARIO = @p0 AND CD_SPID = @p1 AND DT_LOGOUT IS NULL", 1, ConexaoBd.Cd_SPID_BD)
        Assert.NotEqual(0, linha)

        Dialogos.Responder(DialogResult.Yes)
        Item(janela, "st_Logoff").PerformClick()

        Dim saida = RepositorioBaseEmpresarial.ObterInstancia().BuscarPorQuery(Of Object)("SELECT DT_LOGOUT FROM DBO.TBL_USUARIOS_LOGIN WHERE CD_LOGIN = @p0", linha)
        Assert.Contains("Confirma Logoff?", Dialogos.Mensagens)
        Assert.IsType(Of DateTime)(saida)
    End Sub

End Class
