Namespace Global.Mivorio.Empresarial.Entities.Cereais.Enumeradores

    ''' <summary>Contract types, in the order of the contract screens' type combo.</summary>
    Public Enum TipoContrato
        Armazenagem = 0
        Venda = 1
        Compra = 2
        RcvExterno = 3
    End Enum

    ''' <summary>Contract statuses as stored in TBL_CEREAIS_CONTRATOS.CD_STATUS.</summary>
    Public Enum StatusContratoRcv
        Pendente = 1
        AguardandoFaturarFinalizar = 2
        Finalizado = 3
        Cancelado = 4
    End Enum

    ''' <summary>Stock direction of a grain operation (TBL_CEREAIS_OPERACOES.CD_ESTOQUE).</summary>
    Public Enum OperacaoEstoque
        Entrada = 1
        Saida = 2
        AMBOS = 3
    End Enum

    ''' <summary>Operation type of a grain operation (TBL_CEREAIS_OPERACOES.NR_TIPO_OPERACAO).</summary>
    Public Enum TipoOperacao
        Nenhum = 0
        Deposito_Direto = 1
        Devolucao = 2
    End Enum

    ''' <summary>Which side of a transfer between producers a productive unit belongs to.</summary>
    Public Enum TipoUnidadeProdutiva
        Entrada = 1
        Saida = 2
    End Enum

End Namespace
