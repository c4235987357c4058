Namespace Global.Mivorio.Empresarial.Entities.Usuarios

    ''' <summary>A user of the program (TBL_USUARIOS).</summary>
    Partial Public Class Usuario
        Public Property Codigo As Integer
        Public Property Login As String
        ''' <summary>The password as typed at login; never read back from the database.</summary>
        Public Property Senha As String
        Public Property NomeUsuario As String
        Public Property Email As String
        Public Property Administrador As Boolean
        Public Property ExibirConfigurarImpressao As Boolean
        Public Property EstiloImpressao As Integer
        Public Property NumeroDestinoImpressao As Integer
    End Class

    ''' <summary>The user's shortcut keys (TBL_USUARIOS_TECLAS), as System.Windows.Forms.Keys codes.</summary>
    Partial Public Class TeclasUsuario
        Public Property TeclaNovo As Integer
        Public Property TeclaEditar As Integer
        Public Property TeclaExcluir As Integer
        Public Property TeclaPesquisar As Integer
        Public Property TeclaImprimir As Integer
        Public Property TeclaSalvar As Integer
        Public Property TeclaCancelar As Integer
        Public Property TeclaAjuda As Integer
        Public Property TeclaInfoTab As Integer
        Public Property TeclaSair As Integer
        Public Property TeclaCampoPesquisar As Integer
    End Class

    ''' <summary>What a completed login hands to the program: the user and the connection used.</summary>
    Partial Public Class DadosLogin
        Public Property Usuario As Usuario
        Public Property ConexaoConfiguracao As Configuracoes.ConexaoConfiguracao
    End Class

End Namespace
