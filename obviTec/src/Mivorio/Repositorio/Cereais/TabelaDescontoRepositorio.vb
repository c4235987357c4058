Imports Mivorio.Empresarial.DBO

Namespace Global.Mivorio.Empresarial.Repositorio.Cereais

    ''' <summary>
    ''' Grade rows of the discount table (TBL_CEREAIS_TABELAS_DESCONTOS) of one product and branch. A row
    ''' either gives a single grade (moisture/impurity/drying discounts) or, when the table of registered
    ''' discounts is used, a grade range NR_GRAU..NR_GRAU_FINAL for one discount code.
    ''' </summary>
    Partial Public Class TabelaDescontoRepositorio

        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>True when another row of the product, branch and variety already has this grade.</summary>
        Public Function ExisteGrau(codigoMaterial As Integer, codigoFilial As Integer, codigoVariedade As Integer, grau As Decimal, codigoTabela As Integer) As Boolean
            Return _repositorio.BuscarPorQuery(Of Integer)(
                "SELECT COUNT(*) FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p1 " &
                "AND COALESCE(CD_VARIEDADE, 0) = @p2 AND NR_GRAU = @p3 AND CD_DESCONTO IS NULL AND CD_TABELA <> @p4",
                codigoMaterial, codigoFilial, codigoVariedade, grau, codigoTabela) > 0
        End Function

        ''' <summary>True when another range of the same discount (product, branch, variety) overlaps grauInicial..grauFinal.</summary>
        Public Function ExisteIntervalo(codigoMaterial As Integer, codigoFilial As Integer, codigoVariedade As Integer, codigoDesconto As Integer, grauInicial As Decimal, grauFinal As Decimal, codigoTabela As Integer) As Boolean
            Return _repositorio.BuscarPorQuery(Of Integer)(
                "SELECT COUNT(*) FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p1 " &
                "AND COALESCE(CD_VARIEDADE, 0) = @p2 AND CD_DESCONTO = @p3 AND NR_GRAU <= @p5 AND COALESCE(NR_GRAU_FINAL, NR_GRAU) >= @p4 " &
                "AND CD_TABELA <> @p6",
                codigoMaterial, codigoFilial, codigoVariedade, codigoDesconto, grauInicial, grauFinal, codigoTabela) > 0
        End Function

        ''' <summary>True when the product already has grades in the branch.</summary>
        Public Function ExisteTabela(codigoMaterial As Integer, codigoFilial As Integer) As Boolean
            Return _repositorio.BuscarPorQuery(Of Integer)("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p1",
                                                           codigoMaterial, codigoFilial) > 0
        End Function

        ''' <summary>Copies every grade of the source product in the branch to the target product.</summary>
        Public Sub CopiarTabela(codigoOrigem As Integer, codigoDestino As Integer, codigoFilial As Integer, codigoUsuario As Integer)
            _repositorio.ExecutarComando(
                "INSERT INTO DBO.TBL_CEREAIS_TABELAS_DESCONTOS (CD_MATERIAL, CD_FILIAL, X_UTILIZA_TABELA_DESCONTOS, NR_GRAU, NR_GRAU_FINAL, " &
                "NR_PR_DESCONTO_UMIDADE, NR_PR_DESCONTO_IMPUREZA, NR_PR_DESCONTO_SECAGEM, CD_DESCONTO, VL_PERCENTUAL_DESCONTO, NR_TOLERANCIA, " &
                "CD_VARIEDADE, CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO) " &
                "SELECT @p1, CD_FILIAL, X_UTILIZA_TABELA_DESCONTOS, NR_GRAU, NR_GRAU_FINAL, NR_PR_DESCONTO_UMIDADE, NR_PR_DESCONTO_IMPUREZA, " &
                "NR_PR_DESCONTO_SECAGEM, CD_DESCONTO, VL_PERCENTUAL_DESCONTO, NR_TOLERANCIA, CD_VARIEDADE, @p3, @p3, GETDATE(), GETDATE() " &
                "FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p2",
                codigoOrigem, codigoDestino, codigoFilial, codigoUsuario)
        End Sub

    End Class

End Namespace
