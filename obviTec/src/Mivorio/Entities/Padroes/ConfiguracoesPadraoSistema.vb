Namespace Global.Mivorio.Empresarial.Entities.Padroes

    ''' <summary>The system defaults (TBL_CONFIGURACOES_PADRAO_SISTEMA).</summary>
    Partial Public Class ConfiguracoesPadraoSistema
        Public Property ValidarClientesFilial As Boolean
        Public Property ConfigurarColunaPesquisa As Integer
        Public Property UnidadeProdutivaObrigatoria As Boolean
    End Class

    ''' <summary>
    ''' The licence row of this installation (TBL_CONFIGURACOES_PERSONALIZACAO): the Mivorio id and
    ''' the reseller code, both stored ciphered by the program's Cryptografia.
    ''' </summary>
    Partial Public Class ConfiguracoesPersonalizacao
        Public Property Codigo As Integer
        Public Property IdMivorio As String
        Public Property RevendaMivorio As String

        ''' <summary>
        ''' The Mivorio id through the program's own Cryptografia, as VerificaListaDirect reads the
        ''' reseller code; an empty or unreadable value gives "" (no licence).
        ''' </summary>
        Public Function DesencriptarIdMivorio() As String
            If String.IsNullOrWhiteSpace(IdMivorio) Then Return ""
            Return New Global.obviTec.Cryptografia().clsCrypto(IdMivorio, False)
        End Function
    End Class

End Namespace

Namespace Global.Mivorio.Empresarial.Entities.Padroes.[Enum]

    ''' <summary>The Mivorio system a login is made for.</summary>
    Public Enum Sistema
        Empresarial = 1
        Cereais = 2
    End Enum

End Namespace
