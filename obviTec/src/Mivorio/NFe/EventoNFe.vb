Namespace Global.nMivorio_NFe.Tipos

    ''' <summary>NF-e environment (tpAmb): 1 production, 2 homologation.</summary>
    Public Enum TAmbiente
        Producao = 1
        Homologacao = 2
    End Enum

    ''' <summary>Recipient manifest events (tpEvento), valued by their SEFAZ codes.</summary>
    Public Enum TtpEvento
        ConfirmacaoOperacao = 210200
        CienciaEmissao = 210210
        DesconhecimentoOperacao = 210220
        OperacaoNaoRealizada = 210240
    End Enum

End Namespace

Namespace Global.nMivorio_NFe

    ''' <summary>
    ''' The NF-e event lot (envEvento) with its event, as the SEFAZ event schema names them. These
    ''' only hold the data; sending them needs the SEFAZ web service, which is not reachable here.
    ''' </summary>
    Partial Public Class envEvento
        Public Property versao As String
        Public Property idLote As String
        Public Property evento As evento
    End Class

    Partial Public Class evento
        Public Property versao As String
        Public Property infEvento As infEvento
    End Class

    Partial Public Class infEvento
        Public Property Id As String
        Public Property cOrgao As String
        Public Property tpAmb As Tipos.TAmbiente
        Public Property CNPJ As String
        Public Property chNFe As String
        Public Property dhEvento As String
        Public Property tpEvento As Tipos.TtpEvento
        Public Property nSeqEvento As String
        Public Property verEvento As String
        Public Property detEvento As detEvento
    End Class

    Partial Public Class detEvento
        Public Property versao As String
        Public Property xJust As String
    End Class

End Namespace
