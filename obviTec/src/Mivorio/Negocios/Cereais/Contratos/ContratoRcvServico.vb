Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Entities.Cereais.Enumeradores

Namespace Global.Mivorio.Empresarial.Negocios.Cereais.Contratos

    ''' <summary>
    ''' The grain contract (RCV) rules of one company's branch: saving and reading contracts and the
    ''' producer's balances of a product.
    ''' </summary>
    Partial Public Class ContratoRcvServico

        ''' <summary>
        ''' Runs every query and command of this service.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial
        ''' <summary>
        ''' Company and branch are fixed at construction: each insert writes them and each balance
        ''' query filters by them, so one instance serves a single branch.
        ''' </summary>
        Private ReadOnly _codigoEmpresa As Integer
        Private ReadOnly _codigoFilial As Integer

        Public Sub New(repositorio As RepositorioBaseEmpresarial, codigoEmpresa As Integer, codigoFilial As Integer)
            _repositorio = repositorio
            _codigoEmpresa = codigoEmpresa
            _codigoFilial = codigoFilial
        End Sub

        ''' <summary>
        ''' The order of these 40 names must match the array from Valores exactly, because
        ''' GravarContratoRcv binds values to them by position and AlterarContratoRcv pairs name i
        ''' with value i.
        ''' </summary>
        Private Const Colunas As String =
            "CD_EMPRESA, CD_FILIAL, CD_USUARIO, CD_USUARIOAT, CD_ENTIDADE, CD_MATERIAL, DT_EMISSAO, NR_QUANTIDADE, VL_UNITARIO, VL_TOTAL, " &
            "NR_TIPO_CONTRATO, DT_CADASTRO, DT_ATUALIZACAO, AL_FUNRURAL, VL_FUNRURAL, X_DESCONTO_FUNRURAL, X_DESCONTO_SENAR, AL_SENAR, VL_SENAR, " &
            "AL_ROYALTIES, VL_ROYALTIES, VL_TOTAL_RCV, VL_UNITARIO_DEVOLUCAO, VL_FRETE, CD_STATUS, CD_FRETE, DT_BLOQUEIO_SALDO, DT_FATURAMENTO, " &
            "CD_LAVOURA, CD_SAFRA, DS_OBS, CD_FORMA_PAGAMENTO, CD_CARTEIRA, CD_UNIDADE_PRODUTIVA, CD_USUARIO_AUTORIZOU_CREDITO, NR_MONSANTO_SOJA, " &
            "NR_MONSANTO_RESULTADO_TESTE, CD_MONSANTO_OUTRO_RECEBEDOR, CD_OPERACAO_COMPRA, CD_OPERACAO_DEVOLUCAO"

        ''' <summary>
        ''' Company and branch come from the service, not the contract, and codigoUsuario fills
        ''' CD_USUARIO. The two discount flags are stored as 1 or 0, which ObterDadosContratoRcv
        ''' reads back as True only for 1.
        ''' </summary>
        Private Function Valores(contrato As ContratoRcv, codigoUsuario As Integer) As Object()
            Return New Object() {
                _codigoEmpresa, _codigoFilial, codigoUsuario, contrato.CodigoUsuarioAt, contrato.CodigoEntidade, contrato.CodigoMaterial,
                contrato.DataEmissao, contrato.Quantidade, contrato.ValorUnitario, contrato.Valor, contrato.TipoContrato, contrato.DataCadastro,
                contrato.DataAtualizacao, contrato.AliquotaFunrural, contrato.ValorFunrural, If(contrato.DescontoFunrural, 1, 0),
                If(contrato.DescontoSenar, 1, 0), contrato.AliquotaSenar, contrato.ValorSenar, contrato.AliquotaRoyalties, contrato.ValorRoyalties,
                contrato.ValorTotalRcv, contrato.ValorUnitarioDevolucao, contrato.ValorFrete, contrato.CodigoStatus, contrato.CodigoFrete,
                contrato.DataBloqueioSaldo, contrato.DataFaturamento, contrato.CodigoLavoura, contrato.CodigoSafra, contrato.Observacao,
                contrato.CodigoFormaPagamento, contrato.CodigoCarteira, contrato.CodigoUnidadeProdutiva, contrato.CodigoUsuarioAutorizouCredito,
                contrato.NumeroMonsantoSoja, contrato.NumeroMonsantoResultadoTeste, contrato.CodigoMonsantoOutroRecebedor,
                contrato.CodigoOperacaoCompra, contrato.CodigoOperacaoDevolucao}
        End Function

        ''' <summary>Inserts the contract and returns its new code.</summary>
        Public Function GravarContratoRcv(contrato As ContratoRcv) As Integer
            ' The creating user is taken from CodigoUsuarioAt, so on insert CD_USUARIO and
            ' CD_USUARIOAT get the same value.
            Dim valores = Me.Valores(contrato, contrato.CodigoUsuarioAt)
            ' One placeholder per value, numbered from zero: 40 values give "@p0, @p1, …, @p39".
            Dim parametros = String.Join(", ", Enumerable.Range(0, valores.Length).Select(Function(i) "@p" & i))
            ' The PostgreSQL-style RETURNING clause yields the new key in the same statement. The
            ' key is also written back to contrato, so the caller's object carries it.
            contrato.Codigo = _repositorio.BuscarPorQuery(Of Integer)($"INSERT INTO TBL_CEREAIS_CONTRATOS ({Colunas}) VALUES ({parametros}) RETURNING CD_CONTRATO", valores)
            Return contrato.Codigo
        End Function

        ''' <summary>
        ''' Updates a saved contract. The creation user and date, the company and branch, and the
        ''' blocking and invoicing dates stay as stored.
        ''' </summary>
        Public Sub AlterarContratoRcv(contrato As ContratoRcv)
            ' The user passed here is 0 because CD_USUARIO is among the skipped columns below, so
            ' that value is never sent.
            Dim valores = Me.Valores(contrato, 0).ToList()
            ' Splitting on commas and trimming gives back the 40 column names in the same order as
            ' valores.
            Dim nomes = Colunas.Split(","c).Select(Function(c) c.Trim()).ToList()
            ' These columns are left out of the SET list, so their stored values survive the
            ' update whatever the contract holds.
            Dim mantidas = {"CD_EMPRESA", "CD_FILIAL", "CD_USUARIO", "DT_CADASTRO", "DT_BLOQUEIO_SALDO", "DT_FATURAMENTO"}
            Dim atribuicoes As New List(Of String)
            Dim parametros As New List(Of Object)
            ' Placeholders are numbered by parametros.Count, not i, so they stay consecutive past
            ' skipped columns. For example, CD_USUARIOAT is column 3, but it becomes @p0 because
            ' the first three columns are skipped.
            For i = 0 To nomes.Count - 1
                If mantidas.Contains(nomes(i)) Then Continue For
                atribuicoes.Add($"{nomes(i)} = @p{parametros.Count}")
                parametros.Add(valores(i))
            Next
            ' The contract code goes last. With 40 columns less 6 skipped, 34 assignments use @p0
            ' to @p33 and the WHERE clause uses @p34.
            parametros.Add(contrato.Codigo)
            _repositorio.Executar($"UPDATE TBL_CEREAIS_CONTRATOS SET {String.Join(", ", atribuicoes)} WHERE CD_CONTRATO = @p{parametros.Count - 1}", parametros.ToArray())
        End Sub

        ''' <summary>The contract with the descriptions of its codes, or Nothing when no contract has the code.</summary>
        Public Function ObterDadosContratoRcv(codigoContrato As Integer) As DadosContratoRcv
            ' Reads the view rather than the table, so the row also carries the descriptions of
            ' the codes (DS_ columns).
            Dim tabela = _repositorio.Consultar("SELECT * FROM SEL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = @p0", codigoContrato)
            ' No row means no contract with that code, and Nothing is returned instead of an
            ' object.
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim l = tabela.Rows(0)
            ' Turns DBNull into Nothing so that the If(…, default) fallbacks below apply; CInt or
            ' CDec on a DBNull would throw.
            Dim valor = Function(coluna As String) As Object
                            Return If(IsDBNull(l(coluna)), Nothing, l(coluna))
                        End Function
            ' CD_CONTRATO, CD_EMPRESA, CD_FILIAL, CD_ENTIDADE and CD_MATERIAL are read directly
            ' and throw if null. Other numbers fall back to 0, dates to Date.MinValue and
            ' descriptions to "". The flags are True only for 1, and the optional codes are
            ' assigned as Nothing when null.
            Return New DadosContratoRcv With {
                .Codigo = CInt(l("CD_CONTRATO")),
                .CodigoEmpresa = CInt(l("CD_EMPRESA")),
                .CodigoFilial = CInt(l("CD_FILIAL")),
                .CodigoUsuario = CInt(If(valor("CD_USUARIO"), 0)),
                .CodigoUsuarioAt = CInt(If(valor("CD_USUARIOAT"), 0)),
                .CodigoEntidade = CInt(l("CD_ENTIDADE")),
                .CodigoMaterial = CInt(l("CD_MATERIAL")),
                .DataEmissao = valor("DT_EMISSAO"),
                .Quantidade = CDec(If(valor("NR_QUANTIDADE"), 0D)),
                .ValorUnitario = valor("VL_UNITARIO"),
                .Valor = CDec(If(valor("VL_TOTAL"), 0D)),
                .TipoContrato = CInt(If(valor("NR_TIPO_CONTRATO"), 0)),
                .DataCadastro = CDate(If(valor("DT_CADASTRO"), Date.MinValue)),
                .DataAtualizacao = CDate(If(valor("DT_ATUALIZACAO"), Date.MinValue)),
                .AliquotaFunrural = CDec(If(valor("AL_FUNRURAL"), 0D)),
                .ValorFunrural = CDec(If(valor("VL_FUNRURAL"), 0D)),
                .DescontoFunrural = CInt(If(valor("X_DESCONTO_FUNRURAL"), 0)) = 1,
                .DescontoSenar = CInt(If(valor("X_DESCONTO_SENAR"), 0)) = 1,
                .AliquotaSenar = CDec(If(valor("AL_SENAR"), 0D)),
                .ValorSenar = CDec(If(valor("VL_SENAR"), 0D)),
                .AliquotaRoyalties = CDec(If(valor("AL_ROYALTIES"), 0D)),
                .ValorRoyalties = CDec(If(valor("VL_ROYALTIES"), 0D)),
                .ValorTotalRcv = CDec(If(valor("VL_TOTAL_RCV"), 0D)),
                .ValorUnitarioDevolucao = CDec(If(valor("VL_UNITARIO_DEVOLUCAO"), 0D)),
                .ValorFrete = CDec(If(valor("VL_FRETE"), 0D)),
                .CodigoStatus = CInt(If(valor("CD_STATUS"), 0)),
                .CodigoFrete = If(valor("CD_FRETE") Is Nothing, Nothing, CStr(valor("CD_FRETE"))),
                .DataBloqueioSaldo = valor("DT_BLOQUEIO_SALDO"),
                .DataFaturamento = valor("DT_FATURAMENTO"),
                .CodigoLavoura = valor("CD_LAVOURA"),
                .CodigoSafra = valor("CD_SAFRA"),
                .Observacao = If(valor("DS_OBS") Is Nothing, "", CStr(valor("DS_OBS"))),
                .CodigoFormaPagamento = valor("CD_FORMA_PAGAMENTO"),
                .CodigoCarteira = valor("CD_CARTEIRA"),
                .CodigoUnidadeProdutiva = valor("CD_UNIDADE_PRODUTIVA"),
                .CodigoUsuarioAutorizouCredito = valor("CD_USUARIO_AUTORIZOU_CREDITO"),
                .NumeroMonsantoSoja = valor("NR_MONSANTO_SOJA"),
                .NumeroMonsantoResultadoTeste = valor("NR_MONSANTO_RESULTADO_TESTE"),
                .CodigoMonsantoOutroRecebedor = valor("CD_MONSANTO_OUTRO_RECEBEDOR"),
                .CodigoOperacaoCompra = valor("CD_OPERACAO_COMPRA"),
                .CodigoOperacaoDevolucao = valor("CD_OPERACAO_DEVOLUCAO"),
                .Login = CStr(If(valor("DS_LOGIN"), "")),
                .LoginAtualizou = CStr(If(valor("DS_LOGINAT"), "")),
                .Entidade = CStr(If(valor("DS_ENTIDADE"), "")),
                .FormaPagamento = CStr(If(valor("DS_FORMA_PAGAMENTO"), "")),
                .Careteira = CStr(If(valor("DS_CARTEIRA"), "")),
                .Material = CStr(If(valor("DS_MATERIAL"), "")),
                .UnidadeProdutiva = CStr(If(valor("DS_UNIDADE_PRODUTIVA"), "")),
                .OperacaoDevolucao = CStr(If(valor("DS_OPERACAO_DEVOLUCAO"), "")),
                .OperacaoCompra = CStr(If(valor("DS_OPERACAO_COMPRA"), "")),
                .Safra = CStr(If(valor("DS_SAFRA"), "")),
                .Frete = CStr(If(valor("DS_FRETE"), ""))}
        End Function

        ''' <summary>
        ''' COUNT(*) comes back as a Long and is narrowed to Integer. The check filters by contract
        ''' only, so any instalment row for that code makes it True.
        ''' </summary>
        Public Function ExisteParcelasGeradasContratoRcv(codigoContrato As Integer) As Boolean
            Return CInt(_repositorio.BuscarPorQuery(Of Long)("SELECT COUNT(*) FROM TBL_CEREAIS_CONTRATOS_PARCELAS WHERE CD_CONTRATO = @p0", codigoContrato)) > 0
        End Function

        ''' <summary>The producer's stored balance of the product in this branch (SEL_CEREAIS_SALDOS_ENTIDADE).</summary>
        Public Function ObterSaldoProdutoDisponivel(codigoEntidade As Integer, codigoMaterial As Integer) As Decimal
            ' COALESCE turns the NULL sum of no matching rows into 0, so a producer with no
            ' balance yields 0 rather than a null.
            Return _repositorio.BuscarPorQuery(Of Decimal)("SELECT COALESCE(SUM(NR_SALDO), 0) FROM SEL_CEREAIS_SALDOS_ENTIDADE WHERE CD_EMPRESA = @p0 AND CD_FILIAL = @p1 AND CD_ENTIDADE = @p2 AND CD_MATERIAL = @p3",
                                             _codigoEmpresa, _codigoFilial, codigoEntidade, codigoMaterial)
        End Function

        ''' <summary>Quantity of the producer's purchase contracts still open (pending or awaiting invoicing).</summary>
        Public Function ObterSaldoProdutoBloqueada(codigoEntidade As Integer, codigoMaterial As Integer, codigoUnidadeProdutiva As Integer?) As Decimal
            ' Blocked quantity counts purchase contracts whose status is Pendente or
            ' AguardandoFaturarFinalizar.
            Return SomarContratos(codigoEntidade, codigoMaterial, codigoUnidadeProdutiva, StatusContratoRcv.Pendente, StatusContratoRcv.AguardandoFaturarFinalizar)
        End Function

        ''' <summary>Quantity of the producer's purchase contracts already invoiced.</summary>
        Public Function ObterSaldoProdutoFaturado(codigoEntidade As Integer, codigoMaterial As Integer, codigoUnidadeProdutiva As Integer?) As Decimal
            ' Finalizado is passed for both status slots, so the IN list holds one status and only
            ' finished contracts are summed.
            Return SomarContratos(codigoEntidade, codigoMaterial, codigoUnidadeProdutiva, StatusContratoRcv.Finalizado, StatusContratoRcv.Finalizado)
        End Function

        ''' <summary>
        ''' Shared by both balance queries: it sums NR_QUANTIDADE of purchase contracts in either of
        ''' two statuses, optionally for one productive unit.
        ''' </summary>
        Private Function SomarContratos(codigoEntidade As Integer, codigoMaterial As Integer, codigoUnidadeProdutiva As Integer?,
                                        status1 As StatusContratoRcv, status2 As StatusContratoRcv) As Decimal
            ' The ::integer cast gives a Nothing unit a type, so a null @p7 matches every unit.
            ' For example, Nothing sums all units and 5 sums only unit 5. The type is fixed to
            ' Compra, so other contract types never count.
            Return _repositorio.BuscarPorQuery(Of Decimal)("SELECT COALESCE(SUM(NR_QUANTIDADE), 0) FROM TBL_CEREAIS_CONTRATOS WHERE CD_EMPRESA = @p0 AND CD_FILIAL = @p1 AND CD_ENTIDADE = @p2 AND CD_MATERIAL = @p3 " &
                                             "AND NR_TIPO_CONTRATO = @p4 AND CD_STATUS IN (@p5, @p6) AND (@p7::integer IS NULL OR CD_UNIDADE_PRODUTIVA = @p7)",
                                             _codigoEmpresa, _codigoFilial, codigoEntidade, codigoMaterial, CInt(TipoContrato.Compra), CInt(status1), CInt(status2), codigoUnidadeProdutiva)
        End Function

    End Class

End Namespace
