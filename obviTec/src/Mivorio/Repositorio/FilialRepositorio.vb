Imports Mivorio.Empresarial.DBO

Namespace Global.Mivorio.Empresarial.Repositorio

    ''' <summary>Branches of the companies (TBL_FILIAIS).</summary>
    Partial Public Class FilialRepositorio

        ''' <summary>
        ''' Database access, taken from RepositorioBaseEmpresarial.ObterInstancia when the
        ''' parameterless constructor is used.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The branch, or a branch with the default settings when it is not registered.</summary>
        Public Function ObterFilial(codigoFilial As Integer, codigoEmpresa As Integer) As Global.Mivorio.Empresarial.Entities.Filial.Filial
            ' The branch object is built with both codes before the query. An unregistered branch
            ' therefore still comes back with its codes and with the class defaults for every
            ' other setting.
            Dim filial As New Global.Mivorio.Empresarial.Entities.Filial.Filial With {.Codigo = codigoFilial, .CodigoEmpresa = codigoEmpresa}
            ' Both codes filter the row, so a branch code registered only under another company
            ' counts as not registered.
            Dim tabela = _repositorio.Consultar("SELECT DS_FILIAL, NR_CASAS_DECIMAIS_VALOR_UNITARIO FROM TBL_FILIAIS WHERE CD_FILIAL = @p0 AND CD_EMPRESA = @p1", codigoFilial, codigoEmpresa)
            If tabela.Rows.Count > 0 Then
                filial.Descricao = If(IsDBNull(tabela.Rows(0)("DS_FILIAL")), "", CStr(tabela.Rows(0)("DS_FILIAL")))
                ' A NULL decimal-places column leaves the class default in place instead of
                ' overwriting it.
                If Not IsDBNull(tabela.Rows(0)("NR_CASAS_DECIMAIS_VALOR_UNITARIO")) Then filial.CasasDecimaisValorUnitario = CInt(tabela.Rows(0)("NR_CASAS_DECIMAIS_VALOR_UNITARIO"))
            End If
            Return filial
        End Function

    End Class

End Namespace
