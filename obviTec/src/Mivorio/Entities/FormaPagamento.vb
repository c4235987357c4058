Namespace Global.Mivorio.Empresarial.Entities

    ''' <summary>A payment method (TBL_FINANCEIRO_FORMAS_PAGAMENTO).</summary>
    Partial Public Class FormaPagamento
        Public Property Codigo As Integer
        Public Property Descricao As String
        Public Property TipoPagamento As Global.Mivorio.Empresarial.Entities.Faturamento.Enumeradores.TipoPagamento
        ''' <summary>Number of instalments and the days between them (first one after DiasPrimeiraParcela).</summary>
        Public Property NumeroParcelas As Integer = 1
        Public Property DiasPrimeiraParcela As Integer
        Public Property DiasEntreParcelas As Integer = 30
    End Class

End Namespace
