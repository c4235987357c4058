Namespace Global.Mivorio.Empresarial.Entities.Impostos

    ''' <summary>A company's tax settings (TBL_EMPRESAS_IMPOSTOS).</summary>
    Partial Public Class Imposto
        ''' <summary>
        ''' Code of the company whose tax settings these are.
        ''' </summary>
        Public Property CodigoEmpresa As Integer
        ''' <summary>
        ''' Royalty rate as a Decimal; it is zero until set, with no range check.
        ''' </summary>
        Public Property AliquotaRoyaltie As Decimal
    End Class

End Namespace
