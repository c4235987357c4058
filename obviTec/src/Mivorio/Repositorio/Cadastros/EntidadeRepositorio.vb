Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Entidades

Namespace Global.Mivorio.Empresarial.Repositorio.Cadastros

    ''' <summary>Entities (TBL_ENTIDADES).</summary>
    Partial Public Class EntidadeRepositorio

        ''' <summary>
        ''' Set once by a constructor and read by every query of the class.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        ''' <summary>
        ''' The parameterless form takes its base repository from
        ''' RepositorioBaseEmpresarial.ObterInstancia.
        ''' </summary>
        Public Sub New()
            Me.New(RepositorioBaseEmpresarial.ObterInstancia)
        End Sub

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The entity with the code, or Nothing when there is none.</summary>
        Public Function ObterEntidade(codigoEntidade As Integer) As Entidade
            ' codigoEntidade is passed as @p0, and only the first row is read. A null name or
            ' CPF/CNPJ becomes "" and a null FUNRURAL or SENAR rate becomes 0D, so callers get
            ' empty text and zero rates instead of DBNull.
            Dim tabela = _repositorio.Consultar("SELECT CD_ENTIDADE, DS_ENTIDADE, NR_CPFCNPJ, AL_FUNRURAL, AL_SENAR FROM TBL_ENTIDADES WHERE CD_ENTIDADE = @p0", codigoEntidade)
            If tabela.Rows.Count = 0 Then Return Nothing
            Dim l = tabela.Rows(0)
            Return New Entidade With {
                .Codigo = CInt(l("CD_ENTIDADE")),
                .Nome = If(IsDBNull(l("DS_ENTIDADE")), "", CStr(l("DS_ENTIDADE"))),
                .CpfCnpj = If(IsDBNull(l("NR_CPFCNPJ")), "", CStr(l("NR_CPFCNPJ"))),
                .AliquotaFunrural = If(IsDBNull(l("AL_FUNRURAL")), 0D, CDec(l("AL_FUNRURAL"))),
                .AliquotaSenar = If(IsDBNull(l("AL_SENAR")), 0D, CDec(l("AL_SENAR")))}
        End Function

        ''' <summary>The stock nature of operation (CD_CME) of a document type.</summary>
        Public Function ObterNaturezaEstoque(codigoTipoDocumento As Integer) As Integer
            ' COALESCE makes a document type without CD_CME read as 0, so 0 means "no stock
            ' nature" to callers.
            Return _repositorio.BuscarPorQuery(Of Integer)("SELECT COALESCE(CD_CME, 0) FROM TBL_TIPO_DOCUMENTOS WHERE CD_TIPODOCUMENTO = @p0", codigoTipoDocumento)
        End Function

        ''' <summary>The description of the stock nature of operation of a document type.</summary>
        Public Function ObterDescricaoEstoque(codigoTipoDocumento As Integer) As String
            ' The inner join needs both the document type and its CME row. The If turns a Nothing
            ' result into "", so this method never returns Nothing.
            Return If(_repositorio.BuscarPorQuery(Of String)("SELECT C.DS_CME FROM TBL_TIPO_DOCUMENTOS T INNER JOIN TBL_CME C ON C.CD_CME = T.CD_CME WHERE T.CD_TIPODOCUMENTO = @p0", codigoTipoDocumento), "")
        End Function

    End Class

End Namespace
