Imports Mivorio.Empresarial.DBO

Namespace Global.Mivorio.Empresarial.Repositorio.Empresa

    ''' <summary>Companies (TBL_EMPRESAS) and their branches (TBL_EMPRESAS_FILIAIS).</summary>
    Partial Public Class EmpresaRepositorio

        ''' <summary>
        ''' Database access that every query in this class goes through. It is set once by the
        ''' constructor and cannot be replaced afterwards.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        Public Function ObterDescricao(codigoEmpresa As Integer) As String
            ' The company code is bound as parameter @p0 rather than joined into the SQL text.
            Return _repositorio.BuscarPorQuery(Of String)("SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = @p0", codigoEmpresa)
        End Function

        ''' <summary>The lowest code of an active company; 0 when there is none.</summary>
        Public Function ObterPrimeiraEmpresaAtiva() As Integer
            ' CD_EMPRESA > 0 leaves out codes of zero and below. With active companies 0, 3 and 7,
            ' the result is 3.
            Return _repositorio.BuscarPorQuery(Of Integer)("SELECT MIN(CD_EMPRESA) FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA > 0 AND X_ATIVA = 1")
        End Function

        ''' <summary>The lowest branch code of the company; 0 when it has none.</summary>
        Public Function ObterPrimeiraFilial(codigoEmpresa As Integer) As Integer
            ' Branches come from TBL_EMPRESAS_FILIAIS, the same table ObterUFFilial reads. A
            ' company with branches 4 and 9 gives 4.
            Return _repositorio.BuscarPorQuery(Of Integer)("SELECT MIN(CD_FILIAL) FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_EMPRESA = @p0", codigoEmpresa)
        End Function

        Public Function ObterUFFilial(codigoFilial As Integer) As String
            ' Only the branch code filters the row; the company code plays no part in this
            ' look-up.
            Return _repositorio.BuscarPorQuery(Of String)("SELECT DS_UF FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = @p0", codigoFilial)
        End Function

    End Class

End Namespace
