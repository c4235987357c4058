Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Entities.Cereais.Contratos.Consultas
Imports Mivorio.Empresarial.Entities.Faturamento

Namespace Global.Mivorio.Empresarial.Repositorio.Cereais.Contratos

    ''' <summary>Grain contracts (TBL_CEREAIS_CONTRATOS) and what hangs on them.</summary>
    Partial Public Class ContratosRepositorio

        ''' <summary>
        ''' Set once by a constructor and shared by every query below.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        ''' <summary>
        ''' Uses the instance from RepositorioBaseEmpresarial.ObterInstancia.
        ''' </summary>
        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' Folds both Nothing and DBNull into Nothing and returns any other value unchanged.
        ''' Optional codes stay as Object, so callers can tell "not set" apart from a real code.
        ''' </summary>
        Private Shared Function ValorOuNulo(valor As Object) As Object
            Return If(valor Is Nothing OrElse IsDBNull(valor), Nothing, valor)
        End Function

        ''' <summary>
        ''' Reads the four columns that every operation query here selects. A flag is True only when
        ''' its column holds 1. For example, X_OBRIGA_SAFRA = 1 gives True, while null, 0 or 2 give
        ''' False.
        ''' </summary>
        Private Shared Function ParaOperacao(linha As DataRow) As Operacao
            Return New Operacao With {
                .Codigo = CInt(linha("CD_OPERACAO")),
                .Descricao = If(IsDBNull(linha("DS_OPERACAO")), "", CStr(linha("DS_OPERACAO"))),
                .ObrigaSafra = Not IsDBNull(linha("X_OBRIGA_SAFRA")) AndAlso CInt(linha("X_OBRIGA_SAFRA")) = 1,
                .ObrigaInfoReporte = Not IsDBNull(linha("X_OBRIGA_INFO_REPORTE")) AndAlso CInt(linha("X_OBRIGA_INFO_REPORTE")) = 1}
        End Function

        ''' <summary>
        ''' A transfer operation (NR_TIPO_OPERACAO = tipoOperacao) with the settings its notes take
        ''' (document types, series, wallet, payment method, accounting table, nature), or Nothing.
        ''' </summary>
        Public Function ObterOperacaoTransferencia(codigoOperacao As Integer, tipoOperacao As Integer) As Operacao
            ' The row must match both the code and NR_TIPO_OPERACAO. A code that exists under
            ' another operation type gives Nothing.
            Dim tabela = _repositorio.Consultar("SELECT CD_OPERACAO, DS_OPERACAO, X_OBRIGA_SAFRA, X_OBRIGA_INFO_REPORTE, CD_CME, CD_CARTEIRA, CD_FORMA_PAGAMENTO, " &
                                                "CD_SERIE_PADRAO_NF, CD_TABELA_CONTABIL, CD_TIPO_DOCUMENTO_ENTRADA, CD_TIPO_DOCUMENTO_SAIDA " &
                                                "FROM TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = @p0 AND NR_TIPO_OPERACAO = @p1", codigoOperacao, tipoOperacao)
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim linha = tabela.Rows(0)
            ' The base fields come first, then the note settings. Null accounting table and
            ' document type codes become 0. Wallet, payment method and series go through
            ' ValorOuNulo, so a missing setting stays Nothing.
            Dim operacao = ParaOperacao(linha)
            operacao.CodigoCme = If(IsDBNull(linha("CD_CME")), 0, CInt(linha("CD_CME")))
            operacao.CodigoCarteira = ValorOuNulo(linha("CD_CARTEIRA"))
            operacao.CodigoFormaPagamento = ValorOuNulo(linha("CD_FORMA_PAGAMENTO"))
            operacao.CodigoSeriePadraoNf = ValorOuNulo(linha("CD_SERIE_PADRAO_NF"))
            operacao.CodigoTabelaContabil = If(IsDBNull(linha("CD_TABELA_CONTABIL")), 0, CInt(linha("CD_TABELA_CONTABIL")))
            operacao.CodigoTipoDocumentoEntrada = If(IsDBNull(linha("CD_TIPO_DOCUMENTO_ENTRADA")), 0, CInt(linha("CD_TIPO_DOCUMENTO_ENTRADA")))
            operacao.CodigoTipoDocumentoSaida = If(IsDBNull(linha("CD_TIPO_DOCUMENTO_SAIDA")), 0, CInt(linha("CD_TIPO_DOCUMENTO_SAIDA")))
            Return operacao
        End Function

        ''' <summary>
        ''' Unlike the other lookups, this one filters on the code alone, with no operation type or
        ''' stock kind. It returns Nothing when no row exists.
        ''' </summary>
        Private Function BuscarOperacao(codigoOperacao As Integer) As Operacao
            Dim tabela = _repositorio.Consultar("SELECT CD_OPERACAO, DS_OPERACAO, X_OBRIGA_SAFRA, X_OBRIGA_INFO_REPORTE FROM TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = @p0", codigoOperacao)
            Return If(tabela.Rows.Count = 0, Nothing, ParaOperacao(tabela.Rows(0)))
        End Function

        ''' <summary>The operation's rules; an unknown code gives an operation that demands nothing.</summary>
        Public Function ObterOperacaoCereal(codigoOperacao As Integer) As Operacao
            ' Because the fallback is a freshly built Operacao, callers cannot tell an unknown
            ' code from a real operation that demands nothing by its flags alone.
            Return If(BuscarOperacao(codigoOperacao), New Operacao)
        End Function

        ''' <summary>A purchase (stock entry) operation, or Nothing when no such operation has the code.</summary>
        Public Function ObterOperacaoCompra(codigoOperacao As Integer) As Operacao
            ' The operation qualifies only when CD_ESTOQUE equals the Entrada or AMBOS value of
            ' OperacaoEstoque. Any other stock kind gives Nothing, just as a missing code does.
            Dim tabela = _repositorio.Consultar("SELECT CD_OPERACAO, DS_OPERACAO, X_OBRIGA_SAFRA, X_OBRIGA_INFO_REPORTE FROM TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = @p0 AND (CD_ESTOQUE = @p1 OR CD_ESTOQUE = @p2)",
                                                codigoOperacao, CInt(Global.Mivorio.Empresarial.Entities.Cereais.Enumeradores.OperacaoEstoque.Entrada), CInt(Global.Mivorio.Empresarial.Entities.Cereais.Enumeradores.OperacaoEstoque.AMBOS))
            Return If(tabela.Rows.Count = 0, Nothing, ParaOperacao(tabela.Rows(0)))
        End Function

        ''' <summary>The contract settings of a company's branch (operations proposed for new contracts).</summary>
        Public Function ObterConfiguracaoContrato(codigoEmpresa As Integer, codigoFilial As Integer) As ConfiguracaoContratoRcv
            ' Only the first row for the company and branch is read. CStr turns a stored code into
            ' text, and a null column becomes Nothing.
            Dim tabela = _repositorio.Consultar("SELECT CD_OPERACAO_DEVOLUCAO, CD_OPERACAO_CONTRA_NOTA FROM TBL_CEREAIS_CONTRATOS_CONFIGURACOES WHERE CD_EMPRESA = @p0 AND CD_FILIAL = @p1", codigoEmpresa, codigoFilial)
            If tabela.Rows.Count = 0 Then Return Nothing
            Return New ConfiguracaoContratoRcv With {
                .CodigoEmpresa = codigoEmpresa,
                .CodigoFilial = codigoFilial,
                .CodigoOperacaoDevolucao = If(IsDBNull(tabela.Rows(0)("CD_OPERACAO_DEVOLUCAO")), Nothing, CStr(tabela.Rows(0)("CD_OPERACAO_DEVOLUCAO"))),
                .CodigoOperacaoContraNota = If(IsDBNull(tabela.Rows(0)("CD_OPERACAO_CONTRA_NOTA")), Nothing, CStr(tabela.Rows(0)("CD_OPERACAO_CONTRA_NOTA")))}
        End Function

        Public Sub AlterarStatusContrato(codigoContrato As Integer, codigoStatus As Integer)
            Dim dataFaturamento As Object = Nothing
            If codigoStatus = Global.Mivorio.Empresarial.Entities.Cereais.Enumeradores.StatusContratoRcv.Finalizado Then dataFaturamento = Date.Now
            _repositorio.Executar("UPDATE TBL_CEREAIS_CONTRATOS SET CD_STATUS = @p0, DT_FATURAMENTO = COALESCE(@p1, DT_FATURAMENTO), DT_ATUALIZACAO = now() WHERE CD_CONTRATO = @p2",
                                  codigoStatus, dataFaturamento, codigoContrato)
        End Sub

        ''' <summary>Instalments of the contract's payable titles that were already (partly) paid.</summary>
        Public Function ObterQuantidadeTitulosBaixados(codigoContrato As Integer) As Integer
            ' An instalment counts when its balance is below its value, with a null balance read
            ' as 0. For example, VL_PARCELA 100 with VL_SALDO 40 counts, VL_SALDO 100 does not,
            ' and a null balance counts. COUNT comes back as Long and is narrowed with CInt.
            Return CInt(_repositorio.BuscarPorQuery(Of Long)("SELECT COUNT(*) FROM TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS P INNER JOIN TBL_FINANCEIRO_TITULOS_APAGAR T ON T.CD_LANCAMENTO = P.CD_LANCAMENTO WHERE T.CD_RCV = @p0 AND COALESCE(P.VL_SALDO, 0) < P.VL_PARCELA",
                                             codigoContrato))
        End Function

        ''' <summary>Replaces the contract's instalments with the given ones.</summary>
        Public Sub GravarParcelas(parcelas As IEnumerable(Of Parcela))
            ' The contract code is taken from each instalment's CodigoLancamento. Distinct makes
            ' each contract's old rows go in a single DELETE before any insert. Contracts absent
            ' from parcelas keep their rows, and an empty sequence changes nothing. parcelas is
            ' enumerated twice, so a lazily built sequence is evaluated once per loop.
            For Each codigoContrato In parcelas.Select(Function(p) p.CodigoLancamento).Distinct()
                _repositorio.Executar("DELETE FROM TBL_CEREAIS_CONTRATOS_PARCELAS WHERE CD_CONTRATO = @p0", codigoContrato)
            Next
            For Each parcela In parcelas
                ' @p6 fills both CD_USUARIO and CD_USUARIOAT with the session user from
                ' obviTec.Variaveis.Codigo_Usuario. Both dates come from the database's now().
                _repositorio.Executar("INSERT INTO TBL_CEREAIS_CONTRATOS_PARCELAS (CD_CONTRATO, NR_PARCELA, CD_CARTEIRA, VL_PARCELA, DT_VENCIMENTO, DS_OBSERVACOES, CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p6, now(), now())",
                                      parcela.CodigoLancamento, parcela.NumeroParcela, parcela.CodigoCarteira, parcela.Valor, parcela.DataVencimento, parcela.Observacao, Global.obviTec.Variaveis.Codigo_Usuario)
            Next
        End Sub

        ''' <summary>
        ''' Rows come in NR_PARCELA order. CodigoLancamento is set to the contract code, the same
        ''' field GravarParcelas reads the contract from, so read-edit-write round-trips stay on the
        ''' same contract. VL_PARCELA and DT_VENCIMENTO are converted without a null check.
        ''' </summary>
        Public Function ObterParcelas(codigoContrato As Integer) As List(Of Parcela)
            Dim tabela = _repositorio.Consultar("SELECT NR_PARCELA, CD_CARTEIRA, VL_PARCELA, DT_VENCIMENTO, DS_OBSERVACOES FROM TBL_CEREAIS_CONTRATOS_PARCELAS WHERE CD_CONTRATO = @p0 ORDER BY NR_PARCELA", codigoContrato)
            Return tabela.Rows.Cast(Of DataRow).Select(Function(l) New Parcela With {
                .Origem = OrigemPagamento.ContratoCereais,
                .CodigoLancamento = codigoContrato,
                .NumeroParcela = CInt(l("NR_PARCELA")),
                .CodigoCarteira = ValorOuNulo(l("CD_CARTEIRA")),
                .Valor = CDec(l("VL_PARCELA")),
                .DataVencimento = CDate(l("DT_VENCIMENTO")),
                .Observacao = If(IsDBNull(l("DS_OBSERVACOES")), "", CStr(l("DS_OBSERVACOES")))}).ToList()
        End Function

        ''' <summary>Removes the payable titles posted for the contract, instalments first.</summary>
        Public Sub ExcluirContasAPagar(codigoContrato As Integer)
            ' The instalments go first because they are found through the header rows'
            ' CD_LANCAMENTO. Deleting the headers first would leave this subquery empty and the
            ' instalments in place.
            _repositorio.Executar("DELETE FROM TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS WHERE CD_LANCAMENTO IN (SELECT CD_LANCAMENTO FROM TBL_FINANCEIRO_TITULOS_APAGAR WHERE CD_RCV = @p0)", codigoContrato)
            _repositorio.Executar("DELETE FROM TBL_FINANCEIRO_TITULOS_APAGAR WHERE CD_RCV = @p0", codigoContrato)
        End Sub

        Public Sub AtualizarValorContratoDescontoRoyalties(codigoContrato As Integer, valor As Decimal)
            ' Only VL_TOTAL_RCV changes. DT_ATUALIZACAO is left as it was, unlike in
            ' AlterarStatusContrato.
            _repositorio.Executar("UPDATE TBL_CEREAIS_CONTRATOS SET VL_TOTAL_RCV = @p0 WHERE CD_CONTRATO = @p1", valor, codigoContrato)
        End Sub

        ''' <summary>Records the producer's fiscal note that the contract refers to.</summary>
        Public Sub GravarNotaFiscalProdutor(codigoContrato As Integer, nota As INotaFiscalReferenciada)
            ' Deleting the contract's producer rows before inserting keeps one producer note per
            ' contract for writes made here. Notes of the other kinds are untouched.
            _repositorio.Executar("DELETE FROM TBL_CEREAIS_CONTRATOS_NOTAS WHERE CD_CONTRATO = @p0 AND NR_TIPO_NOTA = @p1", codigoContrato, CInt(TipoNotaContrato.Produtor))
            _repositorio.Executar("INSERT INTO TBL_CEREAIS_CONTRATOS_NOTAS (CD_CONTRATO, NR_TIPO_NOTA, NR_NOTA, DS_SERIE, DT_EMISSAO, DS_CHAVE_ACESSO, VL_NOTA, CD_USUARIO, DT_CADASTRO) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, now())",
                                  codigoContrato, CInt(TipoNotaContrato.Produtor), nota.Numero, nota.Serie, nota.DataEmissao, nota.ChaveAcesso, nota.Valor, Global.obviTec.Variaveis.Codigo_Usuario)
        End Sub

        ''' <summary>"Nº/Série - dd/MM/yyyy" of the contract's note of the given kind, or "" when there is none.</summary>
        Public Function ObterDescricaoNota(codigoContrato As Integer, tipoNota As TipoNotaContrato) As String
            ' When several notes of the kind exist, the newest by DT_CADASTRO wins. Number and
            ' series are printed as stored, and DBNull prints as nothing. So note 123 with a null
            ' series gives "123/ - " followed by the date.
            Dim tabela = _repositorio.Consultar("SELECT NR_NOTA, DS_SERIE, DT_EMISSAO FROM TBL_CEREAIS_CONTRATOS_NOTAS WHERE CD_CONTRATO = @p0 AND NR_TIPO_NOTA = @p1 ORDER BY DT_CADASTRO DESC", codigoContrato, CInt(tipoNota))
            If tabela.Rows.Count = 0 Then Return ""
            Dim linha = tabela.Rows(0)
            Return $"{linha("NR_NOTA")}/{linha("DS_SERIE")} - {CDate(linha("DT_EMISSAO")):dd/MM/yyyy}"
        End Function

        ''' <summary>Pending contracts; filtros are further "AND ..." conditions on the joined tables.</summary>
        Public Function ObterContratosPendentes(filtros As String) As List(Of ContratoPendente)
            ' filtros is spliced between the company condition and ORDER BY, so it must be empty
            ' or begin with AND. The LEFT JOINs keep contracts without a matching entity,
            ' productive unit or material; their descriptions come back as "". The company is the
            ' session's Codigo_Empresa.
            Dim tabela = _repositorio.Consultar(
                "SELECT TBL_CEREAIS_CONTRATOS.CD_CONTRATO, TBL_ENTIDADES.DS_ENTIDADE, TBL_CLIENTES_INSCRICOES_PRODUTOR.DS_DESCRICAO, TBL_MATERIAIS.DS_MATERIAL, " &
                "TBL_CEREAIS_CONTRATOS.NR_TIPO_CONTRATO, TBL_CEREAIS_CONTRATOS.DT_EMISSAO, TBL_CEREAIS_CONTRATOS.VL_TOTAL_RCV " &
                "FROM TBL_CEREAIS_CONTRATOS " &
                "LEFT JOIN TBL_ENTIDADES ON TBL_ENTIDADES.CD_ENTIDADE = TBL_CEREAIS_CONTRATOS.CD_ENTIDADE " &
                "LEFT JOIN TBL_CLIENTES_INSCRICOES_PRODUTOR ON TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_ID = TBL_CEREAIS_CONTRATOS.CD_UNIDADE_PRODUTIVA " &
                "LEFT JOIN TBL_MATERIAIS ON TBL_MATERIAIS.CD_MATERIAL = TBL_CEREAIS_CONTRATOS.CD_MATERIAL " &
                "WHERE TBL_CEREAIS_CONTRATOS.CD_EMPRESA = @p0 " & filtros & " ORDER BY TBL_CEREAIS_CONTRATOS.CD_CONTRATO",
                Global.obviTec.Variaveis.Codigo_Empresa)
            ' NR_TIPO_CONTRATO indexes this array: 0 gives ARMAZENAGEM, 1 VENDA, 2 RCV INTERNO and
            ' 3 RCV EXTERNO. A null value or one outside 0..3 gives "". A null emission date
            ' becomes Date.MinValue and a null total becomes 0D.
            Dim origens = {"ARMAZENAGEM", "VENDA", "RCV INTERNO", "RCV EXTERNO"}
            Return tabela.Rows.Cast(Of DataRow).Select(Function(l) New ContratoPendente With {
                .Codigo = CInt(l("CD_CONTRATO")),
                .Produtor = If(IsDBNull(l("DS_ENTIDADE")), "", CStr(l("DS_ENTIDADE"))),
                .UnidadeProdutiva = If(IsDBNull(l("DS_DESCRICAO")), "", CStr(l("DS_DESCRICAO"))),
                .Produto = If(IsDBNull(l("DS_MATERIAL")), "", CStr(l("DS_MATERIAL"))),
                .Origem = If(IsDBNull(l("NR_TIPO_CONTRATO")) OrElse CInt(l("NR_TIPO_CONTRATO")) < 0 OrElse CInt(l("NR_TIPO_CONTRATO")) > 3, "", origens(CInt(l("NR_TIPO_CONTRATO")))),
                .DataEmissao = If(IsDBNull(l("DT_EMISSAO")), Date.MinValue, CDate(l("DT_EMISSAO"))),
                .ValorTotal = If(IsDBNull(l("VL_TOTAL_RCV")), 0D, CDec(l("VL_TOTAL_RCV")))}).ToList()
        End Function

    End Class

    ''' <summary>Kinds of fiscal note tied to a contract (TBL_CEREAIS_CONTRATOS_NOTAS.NR_TIPO_NOTA).</summary>
    Public Enum TipoNotaContrato
        ''' <summary>
        ''' Stored as integers in NR_TIPO_NOTA. GravarNotaFiscalProdutor writes only Produtor, while
        ''' ObterDescricaoNota reads any kind.
        ''' </summary>
        Produtor = 1
        Devolucao = 2
        ContraNota = 3
    End Enum

    ''' <summary>A branch's contract settings (TBL_CEREAIS_CONTRATOS_CONFIGURACOES).</summary>
    Partial Public Class ConfiguracaoContratoRcv
        Public Property CodigoEmpresa As Integer
        Public Property CodigoFilial As Integer
        ''' <summary>Codes as text, so a missing setting reads as an empty field.</summary>
        Public Property CodigoOperacaoDevolucao As String
        ''' <summary>
        ''' Also text, and Nothing when the column is null, as ObterConfiguracaoContrato fills it.
        ''' </summary>
        Public Property CodigoOperacaoContraNota As String
    End Class

End Namespace
