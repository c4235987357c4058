Namespace Global.Mivorio.Empresarial.Entities.Faturamento

    Namespace Enumeradores

        ''' <summary>CD_TIPO_PAGAMENTO of a payment method: 0 cash, 1 instalments.</summary>
        Public Enum TipoPagamento
            AVista = 0
            APrazo = 1
        End Enum

    End Namespace

    ''' <summary>Where a payment comes from, for the instalments generated from it.</summary>
    Public Enum OrigemPagamento
        NotaFiscal = 0
        ContratoCereais = 1
    End Enum

    ''' <summary>A payment to be split into instalments.</summary>
    Partial Public Class Pagamento
        Public Property CodigoCarteira As Integer?
        Public Property CodigoFormaPagamento As Integer?
        Public Property CodigoLancamento As Integer
        Public Property TipoPagamento As Enumeradores.TipoPagamento
        Public Property DataCadastro As Date
        Public Property Valor As Decimal
    End Class

    ''' <summary>An instalment of a payment.</summary>
    Partial Public Class Parcela
        Public Property Origem As OrigemPagamento
        Public Property CodigoLancamento As Integer
        Public Property NumeroParcela As Integer
        Public Property CodigoCarteira As Integer?
        Public Property Valor As Decimal
        Public Property DataVencimento As Date
        Public Property Observacao As String
    End Class

    ''' <summary>A fiscal note that another document refers to (number, series, date, access key).</summary>
    Public Interface INotaFiscalReferenciada
        Property Numero As Integer
        Property Serie As String
        Property DataEmissao As Date
        Property ChaveAcesso As String
        Property Valor As Decimal
    End Interface

    ''' <summary>The producer's own fiscal note that a grain contract refers to.</summary>
    Partial Public Class NotaFiscalProdutor
        Implements INotaFiscalReferenciada
        Public Property Numero As Integer Implements INotaFiscalReferenciada.Numero
        Public Property Serie As String Implements INotaFiscalReferenciada.Serie
        Public Property DataEmissao As Date Implements INotaFiscalReferenciada.DataEmissao
        Public Property ChaveAcesso As String Implements INotaFiscalReferenciada.ChaveAcesso
        Public Property Valor As Decimal Implements INotaFiscalReferenciada.Valor
    End Class

End Namespace
