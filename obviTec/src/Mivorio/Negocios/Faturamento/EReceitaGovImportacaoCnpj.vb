Namespace Global.Mivorio.Empresarial.Negocios.Faturamento.Enums

    ''' <summary>Where a registration is imported from by CNPJ: the ReceitaWS service or SEFAZ-RS.</summary>
    Public Enum EReceitaGovImportacaoCnpj
        ConsultaReceitaWs = 1
        ConsultaSefazRs = 2
    End Enum

End Namespace
