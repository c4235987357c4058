Imports System.IO
Imports System.Xml
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Configuracoes
Imports Mivorio.Empresarial.Entities.Padroes.[Enum]
Imports Mivorio.Empresarial.Entities.Usuarios
Imports Mivorio.Empresarial.Repositorio.Usuarios

Namespace Global.Mivorio.Empresarial.Design.ViewModels.Login

    ''' <summary>
    ''' The login: the connections of conexao.xml, the login and password typed, and the check of
    ''' the user against the chosen database. DadosLoginRealizado stays Nothing until a login is
    ''' accepted.
    ''' </summary>
    Partial Public Class LoginViewModel

        Public Sub New(sistema As Sistema, versao As String)
            Me.Sistema = sistema
            Me.Versao = versao
        End Sub

        Public ReadOnly Property Sistema As Sistema
        Public ReadOnly Property Versao As String

        ''' <summary>conexao.xml beside the program.</summary>
        Public Property ArquivoConexoes As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "conexao.xml")
        Public ReadOnly Property Conexoes As New List(Of ConexaoConfiguracao)
        Public Property ConexaoSelecionada As ConexaoConfiguracao
        Public Property Login As String = ""
        Public Property Senha As String = ""
        Public Property MensagemErro As String = ""
        Public Property DadosLoginRealizado As DadosLogin

        ''' <summary>
        ''' Reads every conection_&lt;name&gt; block of conexao.xml (ip, bd, user, password by
        ''' position, as frm_Login_Configuracao writes them) and selects the first.
        ''' </summary>
        Public Sub CarregarConexoes()
            Conexoes.Clear()
            ConexaoSelecionada = Nothing
            If Not File.Exists(ArquivoConexoes) Then Return
            Dim documento As New XmlDocument()
            documento.Load(ArquivoConexoes)
            Dim cripto As New Global.obviTec.Cryptografia()
            For Each bloco As XmlNode In documento.DocumentElement.ChildNodes
                If bloco.NodeType <> XmlNodeType.Element OrElse Not bloco.Name.StartsWith("conection_") OrElse bloco.ChildNodes.Count < 4 Then Continue For
                Conexoes.Add(New ConexaoConfiguracao With {
                    .Nome = bloco.Name.Substring("conection_".Length),
                    .Servidor = bloco.ChildNodes(0).InnerText,
                    .NomeBanco = bloco.ChildNodes(1).InnerText,
                    .NomeUsuario = bloco.ChildNodes(2).InnerText,
                    .SenhaBanco = cripto.clsCrypto(bloco.ChildNodes(3).InnerText, False)})
            Next
            If Conexoes.Count > 0 Then ConexaoSelecionada = Conexoes(0)
        End Sub

        ''' <summary>
        ''' Checks the login and password in the chosen database. True fills DadosLoginRealizado;
        ''' False leaves it Nothing and says why in MensagemErro.
        ''' </summary>
        Public Function Entrar() As Boolean
            DadosLoginRealizado = Nothing
            MensagemErro = ""
            If ConexaoSelecionada Is Nothing Then
                MensagemErro = "Selecione a conexão."
                Return False
            End If
            If String.IsNullOrWhiteSpace(Login) Then
                MensagemErro = "Informe o usuário."
                Return False
            End If
            Dim usuario As Usuario
            Try
                usuario = New UsuarioRepositorio(New RepositorioBaseEmpresarial(ConexaoSelecionada.StringConexao)).Autenticar(Login, Senha)
            Catch ex As Exception
                MensagemErro = "Não foi possível conectar à base de dados: " & ex.Message
                Return False
            End Try
            If usuario Is Nothing Then
                MensagemErro = "Usuário ou senha inválidos."
                Return False
            End If
            DadosLoginRealizado = New DadosLogin With {.Usuario = usuario, .ConexaoConfiguracao = ConexaoSelecionada}
            Return True
        End Function

    End Class

End Namespace
