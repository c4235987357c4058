Imports Mivorio.Empresarial.DBO

''' <summary>
''' Members of Funcoes that the customer screen calls and the first commit did not hold: the
''' company's automatic ledger accounts for clients.
''' </summary>
Partial Module Funcoes

    ''' <summary>True when the current company creates its clients' ledger accounts on save (TBL_EMPRESAS.X_GERA_CONTA_CTB_AUTOMATICA).</summary>
    Public Function Verifica_Empresa_Gera_Conta_Ctb_Automatica() As Boolean
        Return RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of Integer)(
            "SELECT COALESCE(X_GERA_CONTA_CTB_AUTOMATICA, 0) FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = @p0", Codigo_Empresa) = 1
    End Function

    ''' <summary>
    ''' Creates the client's analytical account in the current company's chart of accounts, under the
    ''' company's client group (TBL_EMPRESAS.DS_CLASSIFICACAO_CONTA_CLIENTES): the next number of the
    ''' group, named after the client and tied to its CNPJ/CPF. A client that has its account already
    ''' gets no second one.
    ''' </summary>
    Public Sub Gera_Conta_CTB_Clientes(ByVal Nr_CpfCnpj As String, ByVal Ds_Entidade As String)
        Dim repositorio = RepositorioBaseEmpresarial.ObterInstancia
        If repositorio.BuscarPorQuery(Of Long)("SELECT COUNT(*) FROM DBO.TBL_CONTABIL_PLANO_CONTAS WHERE CD_EMPRESA = @p0 AND NR_CPFCNPJ = @p1 AND X_ATRIBUTO = 1",
                                               Codigo_Empresa, Nr_CpfCnpj) > 0 Then Exit Sub

        Dim grupo As String = repositorio.BuscarPorQuery(Of String)("SELECT DS_CLASSIFICACAO_CONTA_CLIENTES FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = @p0", Codigo_Empresa)
        If String.IsNullOrWhiteSpace(grupo) Then
            Throw New InvalidOperationException("Grupo contábil de clientes não configurado para a empresa " & Codigo_Empresa & ".")
        End If

        Dim contasDoGrupo = repositorio.BuscarPorQuery(Of Long)("SELECT COUNT(*) FROM DBO.TBL_CONTABIL_PLANO_CONTAS WHERE CD_EMPRESA = @p0 AND DS_CLASSIFICACAO LIKE @p1",
                                                              Codigo_Empresa, grupo & ".%")
        repositorio.Executar("INSERT INTO DBO.TBL_CONTABIL_PLANO_CONTAS (CD_EMPRESA, DS_CONTA, DS_CLASSIFICACAO, X_ATRIBUTO, NR_CPFCNPJ) VALUES (@p0, @p1, @p2, 1, @p3)",
                             Codigo_Empresa, Left(Ds_Entidade, 100), grupo & "." & (contasDoGrupo + 1).ToString("0000"), Nr_CpfCnpj)
    End Sub

End Module
