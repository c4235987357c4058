Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities

Namespace Global.Mivorio.Empresarial.Repositorio.Financeiro

    ''' <summary>Financial registers (TBL_FINANCEIRO_*) read by the registration screens.</summary>
    Partial Public Class FinanceiroRepositorio

        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The payment method of that code; Nothing when there is none.</summary>
        Public Function ObterFormaPagamento(codigo As Integer) As FormaPagamento
            Dim descricao = _repositorio.BuscarPorQuery(Of String)("SELECT DS_FORMA_PAGAMENTO FROM DBO.TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE CD_FORMA_PAGAMENTO = @p0", codigo)
            If descricao Is Nothing Then Return Nothing
            Return New FormaPagamento With {.Codigo = codigo, .Descricao = descricao}
        End Function

    End Class

End Namespace
