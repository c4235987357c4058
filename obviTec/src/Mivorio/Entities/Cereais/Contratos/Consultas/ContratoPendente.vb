Namespace Global.Mivorio.Empresarial.Entities.Cereais.Contratos.Consultas

    ''' <summary>A row of the pending-contracts list (FrmContratoRcvPendente's grid).</summary>
    Partial Public Class ContratoPendente
        Public Property Codigo As Integer
        Public Property Produtor As String
        Public Property UnidadeProdutiva As String
        Public Property Produto As String
        Public Property Origem As String
        ''' <summary>
        ''' DataEmissao is a plain Date, so a pending contract with no issue date cannot show empty
        ''' here: Nothing becomes Date.MinValue.
        ''' </summary>
        Public Property DataEmissao As Date
        Public Property ValorTotal As Decimal
    End Class

End Namespace
