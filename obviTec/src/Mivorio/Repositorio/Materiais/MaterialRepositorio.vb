Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Contabilidade
Imports Mivorio.Empresarial.Entities.Materiais

Namespace Global.Mivorio.Empresarial.Repositorio.Materiais

    ''' <summary>Materials (TBL_MATERIAIS), their units and the natures of operation their notes carry.</summary>
    Partial Public Class MaterialRepositorio

        ''' <summary>
        ''' Database access set once by the constructor.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The active material with the code, or Nothing.</summary>
        Public Function BuscarMaterial(codigoMaterial As Long) As Material
            ' X_ATIVO = 1 makes an inactive material indistinguishable from a missing one: both
            ' return Nothing.
            Dim tabela = _repositorio.Consultar("SELECT CD_MATERIAL, DS_MATERIAL, CD_UNIDADE, VL_VENDA FROM TBL_MATERIAIS WHERE CD_MATERIAL = @p0 AND X_ATIVO = 1", codigoMaterial)
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim l = tabela.Rows(0)
            ' A NULL description, unit or sale price becomes "", 0 or 0D. CD_MATERIAL is read with
            ' CLng to match the Long parameter.
            Return New Material With {
                .Codigo = CLng(l("CD_MATERIAL")),
                .Descricao = If(IsDBNull(l("DS_MATERIAL")), "", CStr(l("DS_MATERIAL"))),
                .CodigoUnidade = If(IsDBNull(l("CD_UNIDADE")), 0, CInt(l("CD_UNIDADE"))),
                .ValorVenda = If(IsDBNull(l("VL_VENDA")), 0D, CDec(l("VL_VENDA")))}
        End Function

        ''' <summary>The unit, or an empty unit when the code is unknown.</summary>
        Public Function ObterMaterialUnidade(codigoUnidade As Integer) As MaterialUnidade
            Dim tabela = _repositorio.Consultar("SELECT CD_UNIDADE, DS_ABREVIATURA, DS_UNIDADE FROM TBL_MATERIAIS_UNIDADES WHERE CD_UNIDADE = @p0", codigoUnidade)
            ' An unknown unit yields an object that carries the requested code with empty texts,
            ' so callers can read Abreviatura without a Nothing check.
            If tabela.Rows.Count = 0 Then Return New MaterialUnidade With {.Codigo = codigoUnidade, .Abreviatura = "", .Descricao = ""}
            Dim l = tabela.Rows(0)
            ' Here the code comes from the row, not from the argument.
            Return New MaterialUnidade With {
                .Codigo = CInt(l("CD_UNIDADE")),
                .Abreviatura = If(IsDBNull(l("DS_ABREVIATURA")), "", CStr(l("DS_ABREVIATURA"))),
                .Descricao = If(IsDBNull(l("DS_UNIDADE")), "", CStr(l("DS_UNIDADE")))}
        End Function

        ''' <summary>The nature of operation, or one with only the code when it is unknown.</summary>
        Public Function ObterNatureza(codigoCme As Integer) As Cme
            Dim descricao = _repositorio.BuscarPorQuery(Of String)("SELECT DS_CME FROM TBL_CME WHERE CD_CME = @p0", codigoCme)
            ' If(descricao, "") gives "" when the query yields Nothing, so every call returns a
            ' Cme carrying the code asked for.
            Return New Cme With {.CodigoCme = codigoCme, .Descricao = If(descricao, "")}
        End Function

    End Class

End Namespace
