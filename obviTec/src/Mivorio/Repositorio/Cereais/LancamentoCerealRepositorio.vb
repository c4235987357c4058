Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais

Namespace Global.Mivorio.Empresarial.Repositorio.Cereais

    ''' <summary>Registrations that grain postings refer to (harvests, ...).</summary>
    Partial Public Class LancamentoCerealRepositorio

        ''' <summary>
        ''' Set by the only constructor, so callers must hand in the base repository; there is no
        ''' parameterless form.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The harvest with the code, or Nothing when there is none.</summary>
        Public Function ObterSafra(codigoSafra As Integer) As Safra
            ' codigoSafra is @p0, and only the first row is used. A null DS_SAFRA reads as "", so
            ' a found harvest never carries a null description.
            Dim tabela = _repositorio.Consultar("SELECT CD_SAFRA, DS_SAFRA FROM TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = @p0", codigoSafra)
            If tabela.Rows.Count = 0 Then Return Nothing
            Return New Safra With {
                .Codigo = CInt(tabela.Rows(0)("CD_SAFRA")),
                .Descricao = If(IsDBNull(tabela.Rows(0)("DS_SAFRA")), "", CStr(tabela.Rows(0)("DS_SAFRA")))}
        End Function

    End Class

End Namespace
