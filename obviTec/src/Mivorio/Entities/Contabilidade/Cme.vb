Namespace Global.Mivorio.Empresarial.Entities.Contabilidade

    ''' <summary>A stock/fiscal nature of operation (TBL_CME).</summary>
    Partial Public Class Cme
        Public Property CodigoCme As Integer
        Public Property Descricao As String
    End Class

End Namespace
