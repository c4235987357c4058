Namespace Global.Mivorio.Empresarial.Entities.Configuracoes

    ''' <summary>
    ''' One connection of conexao.xml (a conection_&lt;Nome&gt; block: ip, bd, user and the
    ''' password ciphered by Cryptografia). SenhaBanco holds the password in clear.
    ''' </summary>
    Partial Public Class ConexaoConfiguracao
        Public Property Nome As String
        Public Property Servidor As String
        Public Property NomeBanco As String
        Public Property NomeUsuario As String
        Public Property SenhaBanco As String

        ''' <summary>The connection string in the form IntegracaoLogin writes ("Server=..;Database=..;User Id=..;Password=..").</summary>
        Public ReadOnly Property StringConexao As String
            Get
                Return String.Format("Server={0};Database={1};User Id={2};Password={3};", Servidor, NomeBanco, NomeUsuario, SenhaBanco)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Nome
        End Function
    End Class

End Namespace
