Namespace Global.Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores

    ''' <summary>A transfer of grain between producers (TBL_CEREAIS_TRANSFERENCIA_PRODUTORES).</summary>
    Partial Public Class TransferenciaProdutor
        ''' <summary>
        ''' The key is named CodigoTransferencia rather than Codigo, as it is in the other entities.
        ''' </summary>
        Public Property CodigoTransferencia As Integer
        Public Property CodigoEmpresa As Integer
        Public Property CodigoFilial As Integer
        Public Property CodigoUsuario As Integer
        Public Property CodigoUsuarioAtualizou As Integer
        Public Property DataCadastro As Date
        Public Property DataAtualizacao As Date
        Public Property DataLancamento As Date
        Public Property CodigoOperacao As Integer
        Public Property CodigoMaterial As Integer
        ''' <summary>
        ''' Both producer codes are plain Integers and default to 0, while the productive-unit codes
        ''' on each side are Integer? and can stay Nothing.
        ''' </summary>
        Public Property CodigoProdutorSaida As Integer
        Public Property CodigoProdutorEntrada As Integer
        Public Property CodigoUnidadeProdutivaSaida As Integer?
        Public Property CodigoUnidadeProdutivaEntrada As Integer?
        Public Property CodigoVariedade As Integer?
        Public Property CodigoSafra As Integer?
        ''' <summary>
        ''' Peso is an Integer, unlike the Decimal amounts beside it; a fractional weight loses its
        ''' decimals when converted, for example CInt(1500.5D) gives 1500, because the conversion
        ''' rounds half to even.
        ''' </summary>
        Public Property Peso As Integer
        ''' <summary>
        ''' AliquotaDesconto and ValorDesconto are both stored; nothing in this class derives one
        ''' from the other, so code that changes one must keep the other in step.
        ''' </summary>
        Public Property AliquotaDesconto As Decimal
        Public Property ValorDesconto As Decimal
        Public Property ValorUnitario As Decimal
        Public Property Observacao As String
        ''' <summary>
        ''' The two rendimento numbers are Integer? and DescricaoRendimento is separate text, so one
        ''' can be set without the others.
        ''' </summary>
        Public Property ValorRendimentoInteiro As Integer?
        Public Property ValorRendimentoQuebrado As Integer?
        Public Property DescricaoRendimento As String
        Public Property NumeroMonsantoSoja As Integer?
        Public Property NumeroMonsantoResultadoTeste As Integer?
        Public Property CodigoMonsantoOutroRecebedor As Integer?
    End Class

End Namespace

Namespace Global.Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores.Consultas

    ''' <summary>A transfer as read back for the screen, with the descriptions of its codes (SEL_CEREAIS_TRANSFERENCIA_PRODUTOR).</summary>
    Partial Public Class DadosTransferenciaProdutor
        Inherits TransferenciaProdutor
        ''' <summary>
        ''' Through Inherits, this class also holds every column of TransferenciaProdutor, so an
        ''' instance can be passed wherever a TransferenciaProdutor is expected.
        ''' </summary>
        Public Property Empresa As String
        Public Property Filial As String
        ''' <summary>
        ''' Inside this class, Operacao and Safra are these String properties, so the Operacao and
        ''' Safra entity classes have to be written with their namespace here.
        ''' </summary>
        Public Property Operacao As String
        Public Property Material As String
        Public Property ProdutorSaida As String
        Public Property ProdutorEntrada As String
        Public Property UnidadeProdutivaSaida As String
        Public Property UnidadeProdutivaEntrada As String
        Public Property DescricaoVariedade As String
        Public Property Safra As String
        ''' <summary>
        ''' Both note codes are Integer?, so a transfer that is read back may carry no note code on
        ''' either side.
        ''' </summary>
        Public Property CodigoNotaSaida As Integer?
        Public Property CodigoNotaEntrada As Integer?
    End Class

End Namespace
