Imports Mivorio.Empresarial.DBO

''' <summary>
''' A weighing ticket of grain (SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA) as MovimentacaoDeCereais totals
''' it: the gross and tare weights, and the net weight counted as an entry or an exit after the
''' stock direction of the ticket's operation (CD_ESTOQUE 1 entry, 2 exit).
''' </summary>
Public Class EntadaSaidaDeCereais

    Public Property Cd_Lancamento As Integer
    Public Property Cd_Contrato As Integer
    Public Property Cd_Entidade As Integer
    Public Property Nr_Peso_Entrada As Double
    Public Property Nr_Peso_Saida As Double
    Public Property Nr_Peso_Liquido_Entrada As Double
    Public Property Nr_Peso_Liquido_Saida As Double

    Private Const Consulta As String =
        "SELECT M.CD_LANCAMENTO, M.CD_CONTRATO, M.CD_ENTIDADE, M.NR_PESO_ENTRADA, M.NR_PESO_SAIDA, M.NR_PESO_LIQUIDO, O.CD_ESTOQUE " &
        "FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA M LEFT JOIN DBO.TBL_CEREAIS_OPERACOES O ON O.CD_OPERACAO = M.CD_OPERACAO "

    Private Shared Function Carregar(linha As DataRow) As EntadaSaidaDeCereais
        Dim numero = Function(coluna As String) If(IsDBNull(linha(coluna)), 0.0, CDbl(linha(coluna)))
        Dim liquido = numero("NR_PESO_LIQUIDO")
        Dim entrada = Not IsDBNull(linha("CD_ESTOQUE")) AndAlso CInt(linha("CD_ESTOQUE")) = 1
        Return New EntadaSaidaDeCereais With {
            .Cd_Lancamento = CInt(linha("CD_LANCAMENTO")),
            .Cd_Contrato = If(IsDBNull(linha("CD_CONTRATO")), 0, CInt(linha("CD_CONTRATO"))),
            .Cd_Entidade = If(IsDBNull(linha("CD_ENTIDADE")), 0, CInt(linha("CD_ENTIDADE"))),
            .Nr_Peso_Entrada = numero("NR_PESO_ENTRADA"),
            .Nr_Peso_Saida = numero("NR_PESO_SAIDA"),
            .Nr_Peso_Liquido_Entrada = If(entrada, liquido, 0.0),
            .Nr_Peso_Liquido_Saida = If(entrada, 0.0, liquido)}
    End Function

    ''' <summary>The ticket, or an empty one when no ticket has the code.</summary>
    Public Shared Function CarregarLancamento(Codigo_Lancamento As Integer) As EntadaSaidaDeCereais
        Dim tabela = RepositorioBaseEmpresarial.ObterInstancia.Consultar(Consulta & "WHERE M.CD_LANCAMENTO = @p0", Codigo_Lancamento)
        Return If(tabela.Rows.Count = 0, New EntadaSaidaDeCereais, Carregar(tabela.Rows(0)))
    End Function

    ''' <summary>The entity's tickets under the contract.</summary>
    Public Shared Function CarregarLancamentos(Codigo_Contrato As Integer, Codigo_Entidade As Integer) As List(Of EntadaSaidaDeCereais)
        Return RepositorioBaseEmpresarial.ObterInstancia.Consultar(Consulta & "WHERE M.CD_CONTRATO = @p0 AND M.CD_ENTIDADE = @p1 ORDER BY M.CD_LANCAMENTO", Codigo_Contrato, Codigo_Entidade).
            Rows.Cast(Of DataRow).Select(AddressOf Carregar).ToList()
    End Function

End Class
