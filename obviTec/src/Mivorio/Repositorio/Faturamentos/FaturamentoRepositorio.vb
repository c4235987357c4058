Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Impostos

Namespace Global.Mivorio.Empresarial.Repositorio.Faturamentos

    ''' <summary>Invoicing settings: company taxes and payment methods.</summary>
    Partial Public Class FaturamentoRepositorio

        ''' <summary>
        ''' Database access used by both methods. The parameterless constructor fills it from
        ''' RepositorioBaseEmpresarial.ObterInstancia.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        ''' <summary>
        ''' Chains to the other constructor with the instance from
        ''' RepositorioBaseEmpresarial.ObterInstancia, for callers that hold no repository of their
        ''' own.
        ''' </summary>
        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The company's tax rates; zero rates when the company has none registered.</summary>
        Public Function ObterConfiguacoesImpostoEmpresa(codigoEmpresa As Integer) As Imposto
            ' The company code is set before the look-up, so the result carries it even when no
            ' tax row exists and the rate keeps the Imposto default.
            Dim imposto As New Imposto With {.CodigoEmpresa = codigoEmpresa}
            ' The rate is read as Object so that Nothing and DBNull can both be checked before
            ' CDec, which throws on DBNull.
            Dim valor = _repositorio.BuscarPorQuery(Of Object)("SELECT AL_ROYALTIE FROM TBL_EMPRESAS_IMPOSTOS WHERE CD_EMPRESA = @p0", codigoEmpresa)
            If valor IsNot Nothing AndAlso Not IsDBNull(valor) Then imposto.AliquotaRoyaltie = CDec(valor)
            Return imposto
        End Function

        ''' <summary>The payment method with the code, or Nothing when there is none.</summary>
        Public Function ObterFormaPagamento(codigoFormaPagamento As Integer) As FormaPagamento
            Dim tabela = _repositorio.Consultar("SELECT CD_FORMA_PAGAMENTO, DS_FORMA_PAGAMENTO, CD_TIPO_PAGAMENTO, NR_PARCELAS, NR_DIAS_PRIMEIRA_PARCELA, NR_DIAS_ENTRE_PARCELAS FROM TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE CD_FORMA_PAGAMENTO = @p0", codigoFormaPagamento)
            If tabela.Rows.Count = 0 Then Return Nothing
            ' Only the first row is mapped.
            Dim l = tabela.Rows(0)
            ' NULL columns get defaults: an empty description, type 0, one instalment, 0 days to
            ' the first instalment and 30 between instalments. Math.Max raises a stored count of 0
            ' or less to 1, so NR_PARCELAS = 0 yields 1.
            Return New FormaPagamento With {
                .Codigo = CInt(l("CD_FORMA_PAGAMENTO")),
                .Descricao = If(IsDBNull(l("DS_FORMA_PAGAMENTO")), "", CStr(l("DS_FORMA_PAGAMENTO"))),
                .TipoPagamento = If(IsDBNull(l("CD_TIPO_PAGAMENTO")), 0, CInt(l("CD_TIPO_PAGAMENTO"))),
                .NumeroParcelas = If(IsDBNull(l("NR_PARCELAS")), 1, Math.Max(1, CInt(l("NR_PARCELAS")))),
                .DiasPrimeiraParcela = If(IsDBNull(l("NR_DIAS_PRIMEIRA_PARCELA")), 0, CInt(l("NR_DIAS_PRIMEIRA_PARCELA"))),
                .DiasEntreParcelas = If(IsDBNull(l("NR_DIAS_ENTRE_PARCELAS")), 30, CInt(l("NR_DIAS_ENTRE_PARCELAS")))}
        End Function

    End Class

End Namespace
