Namespace Global.Mivorio.Empresarial.Entities.Filial

    ''' <summary>A branch of a company (TBL_FILIAIS).</summary>
    Partial Public Class Filial
        Public Property Codigo As Integer
        Public Property CodigoEmpresa As Integer
        Public Property Descricao As String
        ''' <summary>Decimal places shown for unit prices; 2 when the branch sets none.</summary>
        Public Property CasasDecimaisValorUnitario As Integer = 2
    End Class

End Namespace
