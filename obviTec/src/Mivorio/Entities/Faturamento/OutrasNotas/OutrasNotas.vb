Imports Mivorio.Empresarial.Utilitarios.Enums.Faturamento

Namespace Global.Mivorio.Empresarial.Entities.Faturamento.OutrasNotas

    ''' <summary>An "other notes" posting: a fiscal note that is not a sale, such as a transfer between producers (TBL_OUTRAS_NOTAS).</summary>
    Partial Public Class OutrasNotas
        Public Property Codigo As Integer
        Public Property CodigoTipoDocumento As Integer
        ''' <summary>
        ''' Integer?, so a note with no transfer stays Nothing, while
        ''' TransferenciaProdutor.CodigoTransferencia is a plain Integer that must be assigned to it
        ''' when a link exists.
        ''' </summary>
        Public Property CodigoTransferenciaProdutor As Integer?
        Public Property CodigoEmpresa As Integer
        Public Property CodigoFilial As Integer
        Public Property CodigoEntidade As Integer
        Public Property CodigoTransportador As Integer?
        ''' <summary>
        ''' Status is typed by EStatusLancamento while StatusNfe is a plain Integer; only Status
        ''' restricts code to named values, and neither rejects a number that is cast into it.
        ''' </summary>
        Public Property Status As EStatusLancamento
        Public Property StatusNfe As Integer
        Public Property CodigoSerie As Integer?
        Public Property CodigoCarteira As Integer?
        Public Property CodigoFormaPagamento As Integer?
        Public Property CodigoUsuario As Integer
        Public Property CodigoUsuarioAtualizou As Integer
        Public Property CodigoFrete As Integer?
        Public Property DataEmissao As Date
        Public Property DataLancamento As Date
        Public Property DataAtualizacao As Date
        Public Property DataCadastro As Date
        Public Property CodigoCereal As Integer?
        Public Property CodigoVeiculo As Integer?
        Public Property CodigoTabelaContabil As Integer
        ''' <summary>
        ''' The note keeps its own ValorRoyaltie and ValorSenar apart from the items' fields of the
        ''' same names; this class does not total the items, so code that changes items must keep
        ''' these in step.
        ''' </summary>
        Public Property ValorRoyaltie As Decimal
        Public Property ValorSenar As Decimal
        Public Property Valor As Decimal
        Public Property Observacao As String
        Public Property CodigoUnidadeProdutiva As Integer?
    End Class

    ''' <summary>An item of an "other notes" posting (TBL_OUTRAS_NOTAS_ITENS).</summary>
    Partial Public Class OutrasNotasItem
        ''' <summary>
        ''' An item holds no reference to its OutrasNotas; it is tied to the note only through the
        ''' integer codes it carries.
        ''' </summary>
        Public Property CodigoLancamento As Integer
        Public Property CodigoItem As Integer
        Public Property CodigoVendedor As Integer
        ''' <summary>
        ''' CodigoMaterial is a Long here but an Integer in ContratoRcv and TransferenciaProdutor;
        ''' narrowing it overflows for values above 2,147,483,647.
        ''' </summary>
        Public Property CodigoMaterial As Long
        Public Property CodigoCme As Integer
        Public Property CodigoUsuario As Integer
        Public Property CodigoUsuarioAtualizou As Integer
        Public Property Material As String
        Public Property Unidade As String
        ''' <summary>
        ''' Cme is a String, not the Contabilidade.Cme class with CodigoCme and Descricao, so the
        ''' item keeps the code and the text separately.
        ''' </summary>
        Public Property Cme As String
        Public Property InformacaoAdicionalNfe As String
        Public Property AliquotaFunrual As Decimal
        Public Property Quantidade As Decimal
        Public Property ValorUnitario As Decimal
        ''' <summary>
        ''' ValorTotal is stored beside Quantidade and ValorUnitario and is not computed from them
        ''' here.
        ''' </summary>
        Public Property ValorTotal As Decimal
        Public Property ValorRoyaltie As Decimal
        Public Property DataCadastro As Date
        Public Property DataAtualizacao As Date
        Public Property CodigoLote As Integer?
        Public Property AliquotaSenar As Decimal
        Public Property ValorSenar As Decimal
    End Class

End Namespace
