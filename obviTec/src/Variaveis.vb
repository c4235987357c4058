''' <summary>
''' Shared state of the program: the session (user, company, branch), the user's shortcut keys,
''' the hand-over between a screen and the search or report screen it opens, and the print
''' settings. IntegracaoLogin fills the session values at login.
''' </summary>
Public Module Variaveis

#Region "Sessão"

    Public Codigo_Usuario As Long
    Public Codigo_Empresa As Long
    Public Codigo_Filial As Long

    Public NomeUsuario As String = ""
    Public SenhaUsuario As String = ""
    Public NomeConexao As String = ""

    ''' <summary>
    ''' The master login. Grava_Vetor_Dados_Tela lets it work on without the log database.
    ''' </summary>
    Public Ds_Usuario_Master As String = ""
    Public Ds_Senha_Master As String = ""

    ''' <summary>
    ''' The database's date order as the server reports it ("dmy", "mdy", ...).
    ''' </summary>
    Public Ds_Dateformat As String = ""

    ''' <summary>
    ''' The signed-in user is an administrator (frm_PesqEmpresa then lists inactive companies too).
    ''' </summary>
    Public XUsuarioAdministrador As Boolean

    Public X_Database_Log As Boolean
    Public X_Saiu_Logoff As Boolean
    Public X_Finalizar_Aplicacao As Boolean
    Public X_Validar_Clientes_Filial As Boolean
    Public Nr_Configuracao_Colunas_Pesquisas As Integer

#End Region

#Region "Teclas do Usuário"

    ' Key codes (System.Windows.Forms.Keys values) from the user's key settings.
    Public Cd_Novo As Integer
    Public Cd_Editar As Integer
    Public Cd_Excluir As Integer
    Public Cd_Pesquisar As Integer
    Public Cd_Imprimir As Integer
    Public Cd_Salvar As Integer
    Public Cd_Cancelar As Integer
    Public Cd_Ajuda As Integer
    Public Cd_InfoTab As Integer
    Public Cd_Sair As Integer
    Public Cd_Campo_Pesq As Integer

#End Region

#Region "Pesquisas"

    ''' <summary>
    ''' frm_Nome names the screen that is opening another one ("CHAMOU_CADASTRO" when a search hands
    ''' a code to a registration screen). frm_Chamou names the screen a search answers to.
    ''' </summary>
    Public frm_Nome As String = ""
    Public frm_Chamou As String = ""

    ''' <summary>
    ''' The code chosen in a search screen. 0 means nothing was chosen.
    ''' </summary>
    Public Codigo_Pesquisado As Long
    ''' <summary>
    ''' The codes chosen in a multiple selection, separated by ";".
    ''' </summary>
    Public Codigos_Pesquisados As String = ""
    Public SelecionouRegistroPesquisa As Boolean

    ''' <summary>
    ''' The search screen's starting field (cmb_Campos index) and method (cmb_Metodo index: 0
    ''' "INICIANDO EM", 1 "CONTENDO").
    ''' </summary>
    Public Codigo_Campo As Integer
    Public X_Metodo As Integer

    ''' <summary>
    ''' The text of the field on entry (ComFocus), or the last error message (Provider_Erro).
    ''' Validating handlers skip their check while the text still equals it.
    ''' </summary>
    Public txt_DescCampo As String = ""

    ''' <summary>
    ''' Set by frm_Autoriza_Credito: whether the credit was authorized, and by whom.
    ''' </summary>
    Public X_Autorizou_Credito As Boolean
    Public codigoUsuarioAutorizou As Integer

    ''' <summary>
    ''' Set by frmMotivoCancelamento: True once a cancel reason was written.
    ''' </summary>
    Public informouMotivoCancelamento As Boolean

#End Region

#Region "Relatórios"

    Public frm_Chamou_Relatorio As String = ""
    Public Ds_Formula_Relatorio As String = ""
    Public Ds_DatabaseName_Relatorio As String = ""
    Public Ds_ServerName_Relatorio As String = ""

    ''' <summary>
    ''' Imp_Estilo: 1 graphic, 2 text. The _Usuario values are the user's defaults.
    ''' </summary>
    Public Imp_Estilo As Long
    Public Imp_Estilo_Usuario As Long
    Public Imp_Destino_Usuario As Long
    Public X_Configurar_Impressao As Boolean

#End Region

End Module
