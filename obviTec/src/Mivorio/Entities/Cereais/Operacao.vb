Namespace Global.Mivorio.Empresarial.Entities.Cereais

    ''' <summary>A grain operation (TBL_CEREAIS_OPERACOES).</summary>
    Partial Public Class Operacao
        ''' <summary>
        ''' Codigo and the fields through CodigoCme are value types, so ObrigaSafra and
        ''' ObrigaInfoReporte read False and the codes read 0 until they are set.
        ''' </summary>
        Public Property Codigo As Integer
        Public Property Descricao As String
        Public Property ObrigaSafra As Boolean
        Public Property ObrigaInfoReporte As Boolean
        Public Property CodigoCme As Integer
        ''' <summary>
        ''' These three codes are Nullable and may stay Nothing, unlike the table and document-type
        ''' codes below, which default to 0.
        ''' </summary>
        Public Property CodigoCarteira As Integer?
        Public Property CodigoFormaPagamento As Integer?
        Public Property CodigoSeriePadraoNf As Integer?
        Public Property CodigoTabelaContabil As Integer
        Public Property CodigoTipoDocumentoEntrada As Integer
        Public Property CodigoTipoDocumentoSaida As Integer
    End Class

End Namespace
