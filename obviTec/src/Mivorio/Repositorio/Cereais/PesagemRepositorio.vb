Imports Mivorio.Empresarial.DBO

Namespace Global.Mivorio.Empresarial.Repositorio.Cereais

    ''' <summary>Settings that weighing postings and the notes generated from them read.</summary>
    Partial Public Class PesagemRepositorio

        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>
        ''' The accounting table set for the product under the document type
        ''' (TBL_MATERIAIS_TABELA_CONTABIL), or Nothing when the product has none for it.
        ''' </summary>
        Public Function ObterCodigoTabelaContabilTipoDocumento(codigoTipoDocumento As Integer, codigoProduto As String) As Integer?
            If Not IsNumeric(codigoProduto) Then Return Nothing
            Dim tabela = _repositorio.Consultar("SELECT CD_TABELA_CONTABIL FROM TBL_MATERIAIS_TABELA_CONTABIL WHERE CD_TIPODOCUMENTO = @p0 AND CD_MATERIAL = @p1",
                                                codigoTipoDocumento, CInt(codigoProduto))
            If tabela.Rows.Count = 0 OrElse IsDBNull(tabela.Rows(0)(0)) Then Return Nothing
            Return CInt(tabela.Rows(0)(0))
        End Function

    End Class

End Namespace
