Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Padroes

Namespace Global.Mivorio.Empresarial.Repositorio.Padroes

    ''' <summary>System defaults (TBL_CONFIGURACOES_PADRAO_SISTEMA) and the licence row (TBL_CONFIGURACOES_PERSONALIZACAO).</summary>
    Partial Public Class PadroesRepositorio

        ''' <summary>
        ''' Database access set once by the constructor.
        ''' </summary>
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(repositorio As RepositorioBaseEmpresarial)
            _repositorio = repositorio
        End Sub

        ''' <summary>The first row (lowest CD_USUARIO); without rows, the defaults of the class.</summary>
        Public Function ObterConfiguracoesPadraoSistema() As ConfiguracoesPadraoSistema
            ' Only the first row in CD_USUARIO order is read. With rows for users 2 and 5, user
            ' 2's settings are returned to whoever calls.
            Dim tabela = _repositorio.Consultar("SELECT X_VALIDAR_CLIENTES_FILIAL, NR_CONFIGURACAO_COLUNAS_PESQUISAS, X_UNIDADE_PRODUTIVA_OBRIGATORIA " &
                                                "FROM DBO.TBL_CONFIGURACOES_PADRAO_SISTEMA ORDER BY CD_USUARIO")
            Dim configuracoes As New ConfiguracoesPadraoSistema()
            If tabela.Rows.Count > 0 Then
                Dim l = tabela.Rows(0)
                ' Columns are read by position 0 to 2, so they must stay in the SELECT order. A
                ' flag is set only when it equals 1; NULL or 2 both give False.
                configuracoes.ValidarClientesFilial = Not IsDBNull(l(0)) AndAlso Convert.ToInt32(l(0)) = 1
                ' A NULL column count becomes 0.
                configuracoes.ConfigurarColunaPesquisa = If(IsDBNull(l(1)), 0, Convert.ToInt32(l(1)))
                configuracoes.UnidadeProdutivaObrigatoria = Not IsDBNull(l(2)) AndAlso Convert.ToInt32(l(2)) = 1
            End If
            Return configuracoes
        End Function

        ''' <summary>The row with the lowest CD_ID, as VerificaListaDirect reads it; without rows, an empty one.</summary>
        Public Function ObterConfiguracoesPersonalizacao() As ConfiguracoesPersonalizacao
            ' Columns are read by position in SELECT order. CD_ID is converted without a NULL
            ' check, while a NULL licence id or reseller becomes "".
            Dim tabela = _repositorio.Consultar("SELECT CD_ID, CD_ID_MIVORIO, CD_REVENDA_MIVORIO FROM DBO.TBL_CONFIGURACOES_PERSONALIZACAO ORDER BY CD_ID")
            Dim personalizacao As New ConfiguracoesPersonalizacao()
            If tabela.Rows.Count > 0 Then
                Dim l = tabela.Rows(0)
                personalizacao.Codigo = Convert.ToInt32(l(0))
                personalizacao.IdMivorio = If(IsDBNull(l(1)), "", Convert.ToString(l(1)))
                personalizacao.RevendaMivorio = If(IsDBNull(l(2)), "", Convert.ToString(l(2)))
            End If
            Return personalizacao
        End Function

        ''' <summary>The user's rights on the form (SEL_PESQUISA_PERMISSOES_USUARIOS); none when the form is not granted.</summary>
        Public Function ObterDadosUsuariosPermissao(codigoUsuario As Integer, nomeFormulario As String) As DadosUsuarioPermissao
            ' The form name binds to @p0 and the user code to @p1, the reverse of the method's
            ' parameter order.
            Dim tabela = _repositorio.Consultar("SELECT X_INCLUIR, X_EXCLUIR, X_ALTERAR FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE DS_NOMEFORM = @p0 AND CD_CODUSUARIO = @p1", nomeFormulario, codigoUsuario)
            Dim permissao As New DadosUsuarioPermissao()
            If tabela.Rows.Count > 0 Then
                Dim l = tabela.Rows(0)
                ' A NULL right is False. Otherwise Convert.ToBoolean decides, so a numeric 0 is
                ' False and any other number is True.
                permissao.Incluir = Not IsDBNull(l(0)) AndAlso Convert.ToBoolean(l(0))
                permissao.Excluir = Not IsDBNull(l(1)) AndAlso Convert.ToBoolean(l(1))
                permissao.Alterar = Not IsDBNull(l(2)) AndAlso Convert.ToBoolean(l(2))
            End If
            ' Without a row, all three rights keep the defaults of DadosUsuarioPermissao.
            Return permissao
        End Function

    End Class

End Namespace
