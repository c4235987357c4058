Namespace Global.Mivorio.Empresarial.Entities.Cereais.Contratos

    ''' <summary>
    ''' A contract as read back for the screen: the stored columns plus the descriptions of the codes
    ''' (SEL_CEREAIS_CONTRATOS).
    ''' </summary>
    Partial Public Class DadosContratoRcv
        ''' <summary>
        ''' Repeats ContratoRcv's columns instead of inheriting them, as DadosTransferenciaProdutor
        ''' does with TransferenciaProdutor, so a column added to one class does not appear in the
        ''' other.
        ''' </summary>
        Public Property Codigo As Integer
        Public Property CodigoEmpresa As Integer
        Public Property CodigoFilial As Integer
        Public Property CodigoUsuario As Integer
        Public Property CodigoUsuarioAt As Integer
        Public Property CodigoEntidade As Integer
        Public Property CodigoMaterial As Integer
        ''' <summary>
        ''' Date? here but Date in ContratoRcv; copying this value there needs a choice for Nothing,
        ''' and GetValueOrDefault gives Date.MinValue.
        ''' </summary>
        Public Property DataEmissao As Date?
        Public Property Quantidade As Decimal
        ''' <summary>
        ''' Decimal? here against Decimal in ContratoRcv, so the same care applies: Nothing has no
        ''' Decimal value until one is chosen, such as 0.
        ''' </summary>
        Public Property ValorUnitario As Decimal?
        Public Property Valor As Decimal
        Public Property TipoContrato As Integer
        Public Property DataAtualizacao As Date
        Public Property DataCadastro As Date
        Public Property AliquotaFunrural As Decimal
        Public Property ValorFunrural As Decimal
        Public Property DescontoFunrural As Boolean
        Public Property DescontoSenar As Boolean
        Public Property AliquotaSenar As Decimal
        Public Property ValorSenar As Decimal
        Public Property AliquotaRoyalties As Decimal
        Public Property ValorRoyalties As Decimal
        Public Property ValorTotalRcv As Decimal
        Public Property ValorUnitarioDevolucao As Decimal
        Public Property ValorFrete As Decimal
        Public Property CodigoStatus As Integer
        ''' <summary>
        ''' A String here while ContratoRcv holds CodigoFrete as Integer?; going back means parsing
        ''' the text, and an empty or non-numeric text gives no Integer, so it must map to Nothing.
        ''' </summary>
        Public Property CodigoFrete As String
        Public Property DataBloqueioSaldo As Date?
        Public Property DataFaturamento As Date?
        Public Property CodigoLavoura As Integer?
        Public Property CodigoSafra As Integer?
        Public Property Observacao As String
        Public Property CodigoFormaPagamento As Integer?
        Public Property CodigoCarteira As Integer?
        Public Property CodigoUnidadeProdutiva As Integer?
        Public Property CodigoUsuarioAutorizouCredito As Integer?
        Public Property NumeroMonsantoSoja As Integer?
        Public Property NumeroMonsantoResultadoTeste As Integer?
        Public Property CodigoMonsantoOutroRecebedor As Integer?
        Public Property CodigoOperacaoCompra As Integer?
        Public Property CodigoOperacaoDevolucao As Integer?

        ''' <summary>
        ''' These texts have no counterpart in ContratoRcv; they are dropped when the data moves
        ''' into that class to be saved.
        ''' </summary>
        Public Property Login As String
        Public Property LoginAtualizou As String
        Public Property Entidade As String
        Public Property FormaPagamento As String
        Public Property Careteira As String
        Public Property Material As String
        Public Property UnidadeProdutiva As String
        Public Property OperacaoDevolucao As String
        Public Property OperacaoCompra As String
        Public Property Safra As String
        Public Property Frete As String
    End Class

End Namespace
