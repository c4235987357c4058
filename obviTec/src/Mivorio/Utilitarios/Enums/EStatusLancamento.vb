Namespace Global.Mivorio.Empresarial.Utilitarios.Enums.Faturamento

    ''' <summary>Status of an invoicing posting (TBL_OUTRAS_NOTAS.CD_STATUS).</summary>
    Public Enum EStatusLancamento
        Pendente = 0
        Liberado = 1
        Cancelado = 2
    End Enum

End Namespace
