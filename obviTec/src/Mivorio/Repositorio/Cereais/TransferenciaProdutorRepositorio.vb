Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores
Imports Mivorio.Empresarial.Entities.Cereais.TransferenciasProdutores.Consultas

Namespace Global.Mivorio.Empresarial.Repositorio.Cereais

    ''' <summary>Transfers of grain between producers (TBL_CEREAIS_TRANSFERENCIA_PRODUTORES) and their notes.</summary>
    Partial Public Class TransferenciaProdutorRepositorio

        ''' <summary>
        ''' Set once by the constructor; every method here runs through it.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' This list and Valores have 26 entries each and must keep the same order. The insert
        ''' pairs them by position, and the update splits this string and indexes Valores with the
        ''' same i. CD_TRANSFERENCIA is absent because the database generates it on insert.
        ''' </summary>
        Private Const Colunas As String =
            "CD_EMPRESA, CD_FILIAL, CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO, DT_LANCAMENTO, CD_OPERACAO, CD_MATERIAL, " &
            "CD_PRODUTOR_SAIDA, CD_PRODUTOR_ENTRADA, CD_UNIDADE_PRODUTIVA_SAIDA, CD_UNIDADE_PRODUTIVA_ENTRADA, CD_VARIEDADE, CD_SAFRA, NR_PESO, " &
            "AL_DESCONTO, VL_DESCONTO, VL_UNITARIO, DS_OBS, VL_RENDIMENTO_INTEIRO, VL_RENDIMENTO_QUEBRADO, DS_RENDIMENTO, NR_MONSANTO_SOJA, " &
            "NR_MONSANTO_RESULTADO_TESTE, CD_MONSANTO_OUTRO_RECEBEDOR"

        ''' <summary>
        ''' Returns the values in Colunas order. Adding a column means adding its value at the same
        ''' position here.
        ''' </summary>
        Private Shared Function Valores(t As TransferenciaProdutor) As Object()
            Return New Object() {t.CodigoEmpresa, t.CodigoFilial, t.CodigoUsuario, t.CodigoUsuarioAtualizou, t.DataCadastro, t.DataAtualizacao,
                                 t.DataLancamento, t.CodigoOperacao, t.CodigoMaterial, t.CodigoProdutorSaida, t.CodigoProdutorEntrada,
                                 t.CodigoUnidadeProdutivaSaida, t.CodigoUnidadeProdutivaEntrada, t.CodigoVariedade, t.CodigoSafra, t.Peso,
                                 t.AliquotaDesconto, t.ValorDesconto, t.ValorUnitario, t.Observacao, t.ValorRendimentoInteiro,
                                 t.ValorRendimentoQuebrado, t.DescricaoRendimento, t.NumeroMonsantoSoja, t.NumeroMonsantoResultadoTeste,
                                 t.CodigoMonsantoOutroRecebedor}
        End Function

        ''' <summary>Inserts the transfer and returns its new code.</summary>
        Public Function GravarTransferenciaProdutor(transferencia As TransferenciaProdutor) As Integer
            Dim valores = TransferenciaProdutorRepositorio.Valores(transferencia)
            ' Builds one placeholder per value, "@p0, @p1, ... @p25", so the VALUES list always
            ' matches Colunas in length.
            Dim parametros = String.Join(", ", Enumerable.Range(0, valores.Length).Select(Function(i) "@p" & i))
            ' RETURNING makes the insert yield the generated code. It is written back onto the
            ' entity as well as returned.
            transferencia.CodigoTransferencia = _repositorio.BuscarPorQuery(Of Integer)($"INSERT INTO TBL_CEREAIS_TRANSFERENCIA_PRODUTORES ({Colunas}) VALUES ({parametros}) RETURNING CD_TRANSFERENCIA", valores)
            Return transferencia.CodigoTransferencia
        End Function

        ''' <summary>Updates a saved transfer; its creation user and date stay as stored.</summary>
        Public Sub AlterarTransferenciaProdutor(transferencia As TransferenciaProdutor)
            ' Trim strips the space after each comma, and the line breaks the constant carries, so
            ' names compare exactly with "CD_USUARIO" and "DT_CADASTRO".
            Dim nomes = Colunas.Split(","c).Select(Function(c) c.Trim()).ToList()
            Dim valores = TransferenciaProdutorRepositorio.Valores(transferencia)
            Dim atribuicoes As New List(Of String)
            Dim parametros As New List(Of Object)
            ' Placeholders are numbered by parametros.Count, not by i, so they stay contiguous
            ' around the skipped columns. CD_EMPRESA is @p0 and CD_FILIAL is @p1. CD_USUARIOAT
            ' becomes @p2 because CD_USUARIO is skipped. The 24 assignments use @p0 to @p23.
            For i = 0 To nomes.Count - 1
                If nomes(i) = "CD_USUARIO" OrElse nomes(i) = "DT_CADASTRO" Then Continue For
                atribuicoes.Add($"{nomes(i)} = @p{parametros.Count}")
                parametros.Add(valores(i))
            Next
            ' Appended last, the code becomes @p24, which is the placeholder the WHERE clause
            ' names.
            parametros.Add(transferencia.CodigoTransferencia)
            _repositorio.Executar($"UPDATE TBL_CEREAIS_TRANSFERENCIA_PRODUTORES SET {String.Join(", ", atribuicoes)} WHERE CD_TRANSFERENCIA = @p{parametros.Count - 1}", parametros.ToArray())
        End Sub

        ''' <summary>The transfer with its descriptions and notes, or Nothing when no transfer has the code.</summary>
        Public Function ObterDadosTransferenciaProdutor(codigoTransferencia As Integer) As DadosTransferenciaProdutor
            ' The view adds descriptions and note codes to the table's columns. Because of SELECT
            ' *, every column name read below must exist in that view.
            Dim tabela = _repositorio.Consultar("SELECT * FROM SEL_CEREAIS_TRANSFERENCIA_PRODUTOR WHERE CD_TRANSFERENCIA = @p0", codigoTransferencia)
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim l = tabela.Rows(0)
            ' v turns DBNull into Nothing. Mandatory fields then get 0, Date.MinValue or ""
            ' through If. Optional codes, yields and the numbers named after the seed company are
            ' passed through and stay Nothing when null.
            Dim v = Function(coluna As String) As Object
                        Return If(IsDBNull(l(coluna)), Nothing, l(coluna))
                    End Function
            Dim texto = Function(coluna As String) CStr(If(v(coluna), ""))
            Return New DadosTransferenciaProdutor With {
                .CodigoTransferencia = CInt(l("CD_TRANSFERENCIA")),
                .CodigoEmpresa = CInt(If(v("CD_EMPRESA"), 0)),
                .CodigoFilial = CInt(If(v("CD_FILIAL"), 0)),
                .CodigoUsuario = CInt(If(v("CD_USUARIO"), 0)),
                .CodigoUsuarioAtualizou = CInt(If(v("CD_USUARIOAT"), 0)),
                .DataCadastro = CDate(If(v("DT_CADASTRO"), Date.MinValue)),
                .DataAtualizacao = CDate(If(v("DT_ATUALIZACAO"), Date.MinValue)),
                .DataLancamento = CDate(If(v("DT_LANCAMENTO"), Date.MinValue)),
                .CodigoOperacao = CInt(If(v("CD_OPERACAO"), 0)),
                .CodigoMaterial = CInt(If(v("CD_MATERIAL"), 0)),
                .CodigoProdutorSaida = CInt(If(v("CD_PRODUTOR_SAIDA"), 0)),
                .CodigoProdutorEntrada = CInt(If(v("CD_PRODUTOR_ENTRADA"), 0)),
                .CodigoUnidadeProdutivaSaida = v("CD_UNIDADE_PRODUTIVA_SAIDA"),
                .CodigoUnidadeProdutivaEntrada = v("CD_UNIDADE_PRODUTIVA_ENTRADA"),
                .CodigoVariedade = v("CD_VARIEDADE"),
                .CodigoSafra = v("CD_SAFRA"),
                .Peso = CInt(If(v("NR_PESO"), 0)),
                .AliquotaDesconto = CDec(If(v("AL_DESCONTO"), 0D)),
                .ValorDesconto = CDec(If(v("VL_DESCONTO"), 0D)),
                .ValorUnitario = CDec(If(v("VL_UNITARIO"), 0D)),
                .Observacao = texto("DS_OBS"),
                .ValorRendimentoInteiro = v("VL_RENDIMENTO_INTEIRO"),
                .ValorRendimentoQuebrado = v("VL_RENDIMENTO_QUEBRADO"),
                .DescricaoRendimento = If(v("DS_RENDIMENTO") Is Nothing, Nothing, CStr(v("DS_RENDIMENTO"))),
                .NumeroMonsantoSoja = v("NR_MONSANTO_SOJA"),
                .NumeroMonsantoResultadoTeste = v("NR_MONSANTO_RESULTADO_TESTE"),
                .CodigoMonsantoOutroRecebedor = v("CD_MONSANTO_OUTRO_RECEBEDOR"),
                .Empresa = texto("DS_EMPRESA"),
                .Filial = texto("DS_FILIAL"),
                .Operacao = texto("DS_OPERACAO"),
                .Material = texto("DS_MATERIAL"),
                .ProdutorSaida = texto("DS_PRODUTOR_SAIDA"),
                .ProdutorEntrada = texto("DS_PRODUTOR_ENTRADA"),
                .UnidadeProdutivaSaida = texto("DS_UNIDADE_PRODUTIVA_SAIDA"),
                .UnidadeProdutivaEntrada = texto("DS_UNIDADE_PRODUTIVA_ENTRADA"),
                .DescricaoVariedade = texto("DS_VARIEDADE"),
                .Safra = texto("DS_SAFRA"),
                .CodigoNotaSaida = v("CD_NOTA_SAIDA"),
                .CodigoNotaEntrada = v("CD_NOTA_ENTRADA")}
        End Function

        ''' <summary>Removes the items of the transfer's notes.</summary>
        Public Sub ExcluirOutrasNotasDeTransferenciaProduto(codigoTransferencia As Integer)
            ' Only the items of notes linked through CD_TRANSFERENCIA_PRODUTOR are removed. This
            ' must run before ExcluirOutrasNotasDeTransferencia, because once the notes are gone
            ' the subquery finds nothing and the items stay.
            _repositorio.Executar("DELETE FROM TBL_OUTRAS_NOTAS_ITENS WHERE CD_LANCAMENTO IN (SELECT CD_LANCAMENTO FROM TBL_OUTRAS_NOTAS WHERE CD_TRANSFERENCIA_PRODUTOR = @p0)", codigoTransferencia)
        End Sub

        ''' <summary>Removes the transfer's notes, then the transfer itself.</summary>
        Public Sub ExcluirOutrasNotasDeTransferencia(codigoTransferencia As Integer)
            ' The notes go before the transfer they point to. The items must already be gone
            ' through ExcluirOutrasNotasDeTransferenciaProduto.
            _repositorio.Executar("DELETE FROM TBL_OUTRAS_NOTAS WHERE CD_TRANSFERENCIA_PRODUTOR = @p0", codigoTransferencia)
            _repositorio.Executar("DELETE FROM TBL_CEREAIS_TRANSFERENCIA_PRODUTORES WHERE CD_TRANSFERENCIA = @p0", codigoTransferencia)
        End Sub

    End Class

End Namespace
