Imports Mivorio.Empresarial.DBO
Imports Nota = Mivorio.Empresarial.Entities.Faturamento.OutrasNotas.OutrasNotas
Imports NotaItem = Mivorio.Empresarial.Entities.Faturamento.OutrasNotas.OutrasNotasItem

Namespace Global.Mivorio.Empresarial.Repositorio.Faturamentos.OutrasNotas

    ''' <summary>"Other notes" postings (TBL_OUTRAS_NOTAS) and their items (TBL_OUTRAS_NOTAS_ITENS).</summary>
    Partial Public Class OutrasNotasRepositorio

        ''' <summary>
        ''' Database access shared by all methods, set once by a constructor.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        ''' <summary>
        ''' Uses RepositorioBaseEmpresarial.ObterInstancia when no repository is passed.
        ''' </summary>
        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' Maps a TBL_OUTRAS_NOTAS row for both look-ups. CD_LANCAMENTO, CD_TIPO_DOCUMENTO,
        ''' CD_EMPRESA, CD_FILIAL and CD_ENTIDADE must be non-NULL, since CInt throws on DBNull. A
        ''' NULL total, issue date or note becomes 0, Date.MinValue or "". A NULL transfer gives the
        ''' Integer default 0, because this If takes its type from CInt.
        ''' </summary>
        Private Shared Function ParaNota(l As DataRow) As Nota
            Return New Nota With {
                .Codigo = CInt(l("CD_LANCAMENTO")),
                .CodigoTipoDocumento = CInt(l("CD_TIPO_DOCUMENTO")),
                .CodigoTransferenciaProdutor = If(IsDBNull(l("CD_TRANSFERENCIA_PRODUTOR")), Nothing, CInt(l("CD_TRANSFERENCIA_PRODUTOR"))),
                .CodigoEmpresa = CInt(l("CD_EMPRESA")),
                .CodigoFilial = CInt(l("CD_FILIAL")),
                .CodigoEntidade = CInt(l("CD_ENTIDADE")),
                .Valor = If(IsDBNull(l("VL_TOTAL")), 0D, CDec(l("VL_TOTAL"))),
                .DataEmissao = If(IsDBNull(l("DT_EMISSAO")), Date.MinValue, CDate(l("DT_EMISSAO"))),
                .Observacao = If(IsDBNull(l("DS_OBS")), "", CStr(l("DS_OBS")))}
        End Function

        ''' <summary>The producer's note of the transfer, or Nothing when none was generated yet.</summary>
        Public Function ObterNotaTransferenciaProdutor(codigoEntidade As Integer, codigoTransferencia As Integer) As Nota
            ' Ordering by CD_LANCAMENTO means that when several notes of the entity match, the one
            ' with the lowest number is returned.
            Dim tabela = _repositorio.Consultar("SELECT * FROM TBL_OUTRAS_NOTAS WHERE CD_ENTIDADE = @p0 AND CD_TRANSFERENCIA_PRODUTOR = @p1 ORDER BY CD_LANCAMENTO", codigoEntidade, codigoTransferencia)
            ' An empty result gives Nothing and the mapper is not called.
            Return If(tabela.Rows.Count = 0, Nothing, ParaNota(tabela.Rows(0)))
        End Function

        ''' <summary>
        ''' Returns the notes of the transfer for every entity, lowest number first. With no rows
        ''' the result is an empty list, not Nothing.
        ''' </summary>
        Public Function ObterNotasTransferenciaProdutor(codigoTransferencia As Integer) As List(Of Nota)
            Return _repositorio.Consultar("SELECT * FROM TBL_OUTRAS_NOTAS WHERE CD_TRANSFERENCIA_PRODUTOR = @p0 ORDER BY CD_LANCAMENTO", codigoTransferencia).
                Rows.Cast(Of DataRow).Select(AddressOf ParaNota).ToList()
        End Function

        ''' <summary>
        ''' Deletes every item row of the note number and leaves the header in TBL_OUTRAS_NOTAS
        ''' untouched. For a note without items, nothing is deleted.
        ''' </summary>
        Public Sub ExcluirItens(codigoNota As Integer)
            _repositorio.Executar("DELETE FROM TBL_OUTRAS_NOTAS_ITENS WHERE CD_LANCAMENTO = @p0", codigoNota)
        End Sub

        ''' <summary>1 when the document type is an incoming one (TBL_TIPO_DOCUMENTOS.NR_ENTRADA_SAIDA), else 2 or 0.</summary>
        Public Function VerificarTipoDocumento(codigoTipoDocumento As Integer) As Integer
            ' COALESCE turns a NULL NR_ENTRADA_SAIDA into 0.
            Return _repositorio.BuscarPorQuery(Of Integer)("SELECT COALESCE(NR_ENTRADA_SAIDA, 0) FROM TBL_TIPO_DOCUMENTOS WHERE CD_TIPODOCUMENTO = @p0", codigoTipoDocumento)
        End Function

        ''' <summary>Inserts the note's header and returns its number.</summary>
        Public Function GravarNota(nota As Nota) As Integer
            ' RETURNING CD_LANCAMENTO hands back the number the database gives the new row. That
            ' number is written into nota.Codigo as well as returned, so a caller can put it in
            ' each item's CodigoLancamento before GravarItemNota. The 26 arguments bind to @p0
            ' through @p25 by position, so they must follow the column list; Status is passed as
            ' its Integer value through CInt.
            nota.Codigo = _repositorio.BuscarPorQuery(Of Integer)(
                "INSERT INTO TBL_OUTRAS_NOTAS (CD_TIPO_DOCUMENTO, CD_TRANSFERENCIA_PRODUTOR, CD_EMPRESA, CD_FILIAL, CD_ENTIDADE, CD_TRANSPORTADOR, CD_STATUS, CD_STATUS_NFE, " &
                "CD_SERIE, CD_CARTEIRA, CD_FORMA_PAGAMENTO, CD_USUARIO, CD_USUARIOAT, CD_FRETE, DT_EMISSAO, DT_LANCAMENTO, DT_ATUALIZACAO, DT_CADASTRO, CD_CEREAL, " &
                "CD_VEICULO, CD_TABELA_CONTABIL, VL_ROYALTIE, VL_SENAR, VL_TOTAL, DS_OBS, CD_UNIDADE_PRODUTIVA) VALUES " &
                "(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20, @p21, @p22, @p23, @p24, @p25) RETURNING CD_LANCAMENTO",
                nota.CodigoTipoDocumento, nota.CodigoTransferenciaProdutor, nota.CodigoEmpresa, nota.CodigoFilial, nota.CodigoEntidade, nota.CodigoTransportador,
                CInt(nota.Status), nota.StatusNfe, nota.CodigoSerie, nota.CodigoCarteira, nota.CodigoFormaPagamento, nota.CodigoUsuario, nota.CodigoUsuarioAtualizou,
                nota.CodigoFrete, nota.DataEmissao, nota.DataLancamento, nota.DataAtualizacao, nota.DataCadastro, nota.CodigoCereal, nota.CodigoVeiculo,
                nota.CodigoTabelaContabil, nota.ValorRoyaltie, nota.ValorSenar, nota.Valor, nota.Observacao, nota.CodigoUnidadeProdutiva)
            Return nota.Codigo
        End Function

        Public Sub GravarItemNota(item As NotaItem)
            _repositorio.Executar(
                "INSERT INTO TBL_OUTRAS_NOTAS_ITENS (CD_LANCAMENTO, CD_ITEM, CD_VENDEDOR, CD_MATERIAL, CD_CME, CD_USUARIO, CD_USUARIOAT, DS_MATERIAL, DS_UNIDADE, DS_CME, " &
                "DS_INFORMACAO_ADICIONAL_NFE, AL_FUNRURAL, NR_QUANTIDADE, VL_UNITARIO, VL_TOTAL, VL_ROYALTIE, DT_CADASTRO, DT_ATUALIZACAO, CD_LOTE, AL_SENAR, VL_SENAR) VALUES " &
                "(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, @p16, @p17, @p18, @p19, @p20)",
                item.CodigoLancamento, item.CodigoItem, item.CodigoVendedor, item.CodigoMaterial, item.CodigoCme, item.CodigoUsuario, item.CodigoUsuarioAtualizou,
                item.Material, item.Unidade, item.Cme, item.InformacaoAdicionalNfe, item.AliquotaFunrual, item.Quantidade, item.ValorUnitario, item.ValorTotal,
                item.ValorRoyaltie, item.DataCadastro, item.DataAtualizacao, item.CodigoLote, item.AliquotaSenar, item.ValorSenar)
        End Sub

    End Class

End Namespace
