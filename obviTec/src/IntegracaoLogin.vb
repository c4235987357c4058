' Turns a completed login into the process-wide state the legacy screens read. IntegrarDados
' copies the connection settings into the shared ConexaoBd and Variaveis holders, rewrites the
' "Empresarial" connection string in the executable's config file, and builds the repositories. It
' then opens the ADO log and main connections and loads the user's keys, print options and system
' defaults. The private helpers take the server, user and password from ConexaoBd and the catalog
' from _nomeBanco, so CarregarVariaveisGlobaisConexaoBanco must run before any of them.
Imports System.Configuration
Imports nMivorio.Configuracoes
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Padroes
Imports Mivorio.Empresarial.Entities.Usuarios
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Entities.Configuracoes
Imports Mivorio.Empresarial.Bibliotecas.Criptografias

Public Class IntegracaoLogin

    Private _usuarioRepositorio As Repositorio.Usuarios.UsuarioRepositorio
    Private _padroesRepositorio As Repositorio.Padroes.PadroesRepositorio
    Private _configuracoesRepositorio As ConfiguracoesBanco.ConfiguracaoBancoRepositorio
    ''' <summary>
    ''' Catalog name kept per instance; only CarregarVariaveisGlobaisConexaoBanco sets it, and each
    ''' connection string built here uses it.
    ''' </summary>
    Private _nomeBanco As String

    ''' <summary>
    ''' Copies the user's shortcut keys and print preferences into Variaveis; CLng throws if
    ''' EstiloImpressao cannot be converted to Long.
    ''' </summary>
    Public Sub CarregaVariaveisGlobaisTeclasUsuario(teclasUsuario As Entities.Usuarios.TeclasUsuario, dadosUsuario As Entities.Usuarios.Usuario)
        Variaveis.Cd_Novo = teclasUsuario.TeclaNovo
        Variaveis.Cd_Editar = teclasUsuario.TeclaEditar
        Variaveis.Cd_Excluir = teclasUsuario.TeclaExcluir
        Variaveis.Cd_Pesquisar = teclasUsuario.TeclaPesquisar
        Variaveis.Cd_Imprimir = teclasUsuario.TeclaImprimir
        Variaveis.Cd_Salvar = teclasUsuario.TeclaSalvar
        Variaveis.Cd_Cancelar = teclasUsuario.TeclaCancelar
        Variaveis.Cd_Ajuda = teclasUsuario.TeclaAjuda
        Variaveis.Cd_InfoTab = teclasUsuario.TeclaInfoTab
        Variaveis.Cd_Sair = teclasUsuario.TeclaSair
        Variaveis.Cd_Campo_Pesq = teclasUsuario.TeclaCampoPesquisar

        Variaveis.X_Configurar_Impressao = dadosUsuario.ExibirConfigurarImpressao
        Variaveis.Imp_Estilo_Usuario = CLng(dadosUsuario.EstiloImpressao)
        Variaveis.Imp_Destino_Usuario = dadosUsuario.NumeroDestinoImpressao
    End Sub

    ''' <summary>
    ''' Opens the history catalog on a fresh ADO object, closing any open previous one first. Any
    ''' failure is swallowed and only recorded as X_Database_Log = False, so login continues without
    ''' the log database.
    ''' </summary>
    Private Sub CriarConexaoBancoLogLegado()

        Try
            If ConexaoBd.CnBanco_Log IsNot Nothing AndAlso ConexaoBd.CnBanco_Log.State <> ADODB.ObjectStateEnum.adStateClosed Then
                ConexaoBd.CnBanco_Log.Close()
            End If
            ConexaoBd.CnBanco_Log = New ADODB.ConnectionClass
            ConexaoBd.CnBanco_Log.ConnectionTimeout = 120
            ConexaoBd.CnBanco_Log.CommandTimeout = 120
            ConexaoBd.CnBanco_Log.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Passing True appends "_Historico_Dados" to the catalog, e.g. "Empresa" becomes
            ' "Empresa_Historico_Dados".
            ConexaoBd.CnBanco_Log.ConnectionString = RetornarStringConexaoBancoLegado(True)
            ConexaoBd.CnBanco_Log.Open()

            Variaveis.X_Database_Log = True
        Catch generatedExceptionName As Exception
            Variaveis.X_Database_Log = False
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the log connection, this reuses the existing ADO object and lets any open failure
    ''' propagate to the caller of IntegrarDados.
    ''' </summary>
    Private Sub CriarConexaoBancoLegado()

        ConexaoBd.CnBanco = If(IsNothing(ConexaoBd.CnBanco), New ADODB.ConnectionClass, ConexaoBd.CnBanco)
        ' frm_Login_Configuracao's Testar Conexão leaves it open; ADO takes a new ConnectionString only while closed.
        If ConexaoBd.CnBanco.State = ADODB.ObjectStateEnum.adStateOpen Then ConexaoBd.CnBanco.Close()
        ' ADO timeouts are in seconds, so the main connection waits 6000 against the log
        ' connection's 120.
        ConexaoBd.CnBanco.ConnectionTimeout = 6000
        ConexaoBd.CnBanco.CommandTimeout = 6000
        ConexaoBd.CnBanco.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ConexaoBd.CnBanco.ConnectionString = RetornarStringConexaoBancoLegado()
        ConexaoBd.CnBanco.Open()
    End Sub

    ''' <summary>
    ''' Fills the SQLOLEDB template from ConexaoBd's server, user and password plus _nomeBanco, so
    ''' it gives a usable string only after CarregarVariaveisGlobaisConexaoBanco.
    ''' </summary>
    Private Function RetornarStringConexaoBancoLegado(Optional bancoLog As Boolean = False) As String

        Return String.Format("Provider=SQLOLEDB.1;Password = {0};" &
                                            "Persist Security Info = True; User ID = {1} ;" &
                                            "Initial Catalog = {2}; " &
                                            "Data Source = {3}; Min Pool Size=10;",
                                            ConexaoBd.Senha_DB, ConexaoBd.User_DB, _nomeBanco & If(bancoLog, "_Historico_Dados", ""), ConexaoBd.Endereco_Conexao)

    End Function

    Private Sub CarregarVariaveisGlobaisConexaoBanco(configuracaoConexao As ConexaoConfiguracao)

        ConexaoBd.Endereco_Conexao = configuracaoConexao.Servidor
        _nomeBanco = configuracaoConexao.NomeBanco
        ConexaoBd.User_DB = configuracaoConexao.NomeUsuario
        ConexaoBd.Senha_DB = configuracaoConexao.SenhaBanco
        Variaveis.Ds_DatabaseName_Relatorio = _nomeBanco
        Variaveis.Ds_ServerName_Relatorio = ConexaoBd.Endereco_Conexao
    End Sub

    Private Sub InstanciarRepositorio()

        _padroesRepositorio = New Repositorio.Padroes.PadroesRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _usuarioRepositorio = New Repositorio.Usuarios.UsuarioRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _configuracoesRepositorio = New Repositorio.ConfiguracoesBanco.ConfiguracaoBancoRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
    End Sub

    Private Sub AtualizarReflexaoConnectionString()

        Dim conectionString = String.Format("DSN = {0};" &
                                               "UID = {1};" &
                                               "PWD = {2};" &
                                               "DSQ = {3}",
                                            ConexaoBd.Endereco_Conexao, ConexaoBd.Senha_DB, ConexaoBd.User_DB, _nomeBanco)

        Dim conectionStringSql = String.Format("Server={0};Database={1};User Id= {2}; Password={3};timeout=120000;MultipleActiveResultSets=True;",
                                               ConexaoBd.Endereco_Conexao, _nomeBanco, ConexaoBd.User_DB, ConexaoBd.Senha_DB)


        ' Only the ciphered password from CriptografiaServico reaches the config file.
        Dim senhaCriptografada = New CriptografiaServico().Cifra(ConexaoBd.Senha_DB)
        Dim conectionStringSqlEncrypted = String.Format("Server={0};Database={1};User Id= {2}; Password={3};timeout=120000;MultipleActiveResultSets=True;",
                                                        ConexaoBd.Endereco_Conexao, _nomeBanco, ConexaoBd.User_DB, senhaCriptografada)


        Dim conf As Configuration
        ' ConfigurationUserLevel.None opens the executable's own .config, shared by every user of
        ' that install.
        conf = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        Dim connStringsSection As ConnectionStringsSection = DirectCast(conf.GetSection("connectionStrings"), ConnectionStringsSection)

        ' Adds the entry on first login and overwrites it afterwards, so repeated logins never
        ' create duplicates.
        If (connStringsSection.ConnectionStrings("Empresarial") Is Nothing) Then
            connStringsSection.ConnectionStrings.Add(New ConnectionStringSettings("Empresarial", conectionStringSqlEncrypted, "System.Data.SqlClient"))
        Else
            connStringsSection.ConnectionStrings("Empresarial").ConnectionString = conectionStringSqlEncrypted
            connStringsSection.ConnectionStrings("Empresarial").ProviderName = "System.Data.SqlClient"

        End If

        ' Save writes the file, and RefreshSection drops the cached section so later
        ' ConfigurationManager reads in this process see the new string instead of the one loaded
        ' at startup.
        conf.Save()
        ConfigurationManager.RefreshSection("connectionStrings")
    End Sub

    Public Sub IntegrarDados(dadosLogin As DadosLogin)

        CarregarVariaveisGlobaisConexaoBanco(dadosLogin.ConexaoConfiguracao)
        ' The config entry is saved and refreshed before the repositories are created.
        AtualizarReflexaoConnectionString()

        InstanciarRepositorio()


        ' Defaults are read before the legacy connections open but applied to Variaveis only after
        ' both are attempted.
        Dim configuracoesPadrao As ConfiguracoesPadraoSistema = _padroesRepositorio.ObterConfiguracoesPadraoSistema()

        CriarConexaoBancoLogLegado()
        CarregaVariaveisGlobaisTeclasUsuario(_usuarioRepositorio.ObterTeclasConfiguracao(dadosLogin.Usuario.Codigo), _usuarioRepositorio.ObterUsuario(dadosLogin.Usuario.Codigo))
        CriarConexaoBancoLegado()

        Variaveis.X_Validar_Clientes_Filial = configuracoesPadrao.ValidarClientesFilial
        Variaveis.Nr_Configuracao_Colunas_Pesquisas = configuracoesPadrao.ConfigurarColunaPesquisa

        Variaveis.Codigo_Usuario = dadosLogin.Usuario.Codigo
        Variaveis.NomeUsuario = dadosLogin.Usuario.Login
        Variaveis.SenhaUsuario = dadosLogin.Usuario.Senha
        Variaveis.NomeConexao = dadosLogin.ConexaoConfiguracao.Nome
        ' The date format is read from the database as the last step.
        Variaveis.Ds_Dateformat = _configuracoesRepositorio.BuscarBancoConfiguracaoFormatoData()

    End Sub
End Class
