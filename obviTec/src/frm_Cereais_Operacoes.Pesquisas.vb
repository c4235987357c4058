' Lookups for the grain operations form. Each helper fills a ParametrosPesquisa with a title, grid
' columns, a table and SQL, opens frmPesquisaPadraoPraticagem modally, and disposes it when it
' closes. Button handlers call a helper, then read SelecionouRegistroPesquisa and
' Codigo_Pesquisado, so those reads must come after the dialog returns. When a record was chosen,
' BuscaNomePesquisaSecundaria fills the paired label and text box, and Provider_Erro clears that
' box's error marker. Validating handlers skip the dialog and resolve the typed code directly.
' Entry and exit document types share one helper that filters by operation code.
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Repositorio

Partial Public Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

    Private Sub btnFormaPagamento_Click(sender As Object, e As EventArgs) Handles btnFormaPagamento.Click

        Call ChamarFormularioPesquisaFormaPagamento()

        If SelecionouRegistroPesquisa Then

            ' This call passes False as the last argument, while the document-type and Validating
            ' lookups pass True.
            Call FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_FINANCEIRO_FORMAS_PAGAMENTO", lblFormaPagamento, txtFormaPagamento, "DS_FORMA_PAGAMENTO", "CD_FORMA_PAGAMENTO", "", False)

            Call Provider_Erro(frm_Principal.ErrorProvider, txtFormaPagamento, "")

        End If

    End Sub

    Public Sub ChamarFormularioPesquisaTabelaContabil()

        ' Of the lookups here, only this one stores the form name in frm_Nome before opening the
        ' dialog.
        frm_Nome = Me.Name

        Dim parametros As New ParametrosPesquisa

        parametros.tituloFormulario = "Pesquisa de Tabela Contábel"

        ' The code column gets width 80 and False in the third argument; the description gets 400
        ' and True. Every lookup in this file uses the same arrangement.
        parametros.AdicionarColunaGrid("Código Tabela", "CD_TABELA_CONTABIL", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Descricao Tabela", "DS_TABELA_CONTABIL", True, 400, True, True, DataGridViewContentAlignment.NotSet)

        parametros.tabelaPesquisa = "TBL_CONTABIL_TABELA_CONTABIL"
        parametros.sqlPesquisa = "SELECT CD_TABELA_CONTABIL, DS_TABELA_CONTABIL FROM TBL_CONTABIL_TABELA_CONTABIL"

        Dim form As New frmPesquisaPadraoPraticagem(parametros)

        ' ShowDialog blocks until the lookup closes, so Dispose follows the user's choice, and
        ' callers see the result only after this sub returns.
        form.ShowDialog()
        form.Dispose()

    End Sub

    Private Sub ChamarFormularioPesquisaCarteira()

        Dim parametros As New ParametrosPesquisa

        parametros.tituloFormulario = "Pesquisa de Carteira"

        ' These are the wallet table's code and description, laid out like the other single-table
        ' lookups.
        parametros.AdicionarColunaGrid("Código", "CD_CARTEIRA", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Descricao Carteira", "DS_CARTEIRA", True, 400, True, True, DataGridViewContentAlignment.NotSet)

        parametros.tabelaPesquisa = "TBL_FINANCEIRO_CARTEIRA"
        parametros.sqlPesquisa = "SELECT CD_CARTEIRA, DS_CARTEIRA FROM TBL_FINANCEIRO_CARTEIRA"

        Dim form As New frmPesquisaPadraoPraticagem(parametros)

        form.ShowDialog()
        form.Dispose()

    End Sub

    Private Sub ChamarFormularioPesquisaFormaPagamento()

        Dim parametros As New ParametrosPesquisa

        parametros.tituloFormulario = "Pesquisa de Forma de Pagamento"

        parametros.AdicionarColunaGrid("Código", "CD_FORMA_PAGAMENTO", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Descricao Forma de Pagamento", "DS_FORMA_PAGAMENTO", True, 400, True, True, DataGridViewContentAlignment.NotSet)

        parametros.tabelaPesquisa = "TBL_FINANCEIRO_FORMAS_PAGAMENTO"
        parametros.sqlPesquisa = "SELECT CD_FORMA_PAGAMENTO, DS_FORMA_PAGAMENTO FROM TBL_FINANCEIRO_FORMAS_PAGAMENTO"

        Dim form As New frmPesquisaPadraoPraticagem(parametros)

        form.ShowDialog()
        form.Dispose()

    End Sub

    Private Sub cmb_Estoque_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Estoque.SelectedIndexChanged

        ' Changing the stock selection runs VerificarCamposDoc again.
        Call VerificarCamposDoc()

    End Sub

    Private Sub btnTipoDocumentoSaida_Click(sender As Object, e As EventArgs) Handles btnTipoDocumentoSaida.Click

        ' Exit passes code 2. The title test checks only for 1, so any other code gets the exit
        ' title.
        Call GerarFormularioPesquisaDocumento(2, "SAIDA")

        If SelecionouRegistroPesquisa Then

            Call FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_TIPO_DOCUMENTOS", lblTipoDocumentoSaida, txtTipoDocumentoSaida, "DS_TIPODOCUMENTO", "CD_TIPODOCUMENTO", "", True)

            Call Provider_Erro(frm_Principal.ErrorProvider, txtTipoDocumentoSaida, "")

        End If

    End Sub

    Private Sub GerarFormularioPesquisaDocumento(operacaoCodigo As Integer, operacaoNome As String)

        Dim parametros As New ParametrosPesquisa

        ' For example, 1 gives "Pesquisa Documento Entrada" and 2 gives "Pesquisa Documento
        ' Saída".
        parametros.tituloFormulario = If(operacaoCodigo = 1, "Pesquisa Documento Entrada", "Pesquisa Documento Saída")

        parametros.AdicionarColunaGrid("Código", "CD_TIPODOCUMENTO", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Nome", "DS_TIPODOCUMENTO", True, 160, True, True, DataGridViewContentAlignment.NotSet)
        ' The operation and active columns pass False in the fifth argument, unlike the code and
        ' name columns.
        parametros.AdicionarColunaGrid("Operação", "CD_OPERACAO", False, 160, False, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Ativa", "X_ATIVO", False, 160, False, False, DataGridViewContentAlignment.NotSet)

        parametros.tabelaPesquisa = "TBL_TIPO_DOCUMENTOS"
        ' The T-SQL alias form puts operacaoNome in as a literal named CD_OPERACAO, so the grid
        ' shows, for example, 'SAIDA' for every row. X_ATIVO shows 'Sim' for 1 and 'Não' for any
        ' other value. The numeric operation code is applied separately through filtroSqlPesquisa,
        ' for example "CD_OPERACAO = 2".
        parametros.sqlPesquisa = String.Format("SELECT CD_TIPODOCUMENTO, DS_TIPODOCUMENTO, CD_OPERACAO = '{0}', Case X_ATIVO when 1 then 'Sim' else 'Não' end as X_ATIVO FROM TBL_TIPO_DOCUMENTOS ", operacaoNome)
        parametros.filtroSqlPesquisa = String.Format("CD_OPERACAO = {0}", operacaoCodigo)

        Dim form = New frmPesquisaPadraoPraticagem(parametros)

        form.ShowDialog()
        form.Dispose()

    End Sub

    Private Sub txtCarteira_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCarteira.Validating

        ' The typed text is looked up as is, and the error marker is cleared only when the lookup
        ' returns True. e.Cancel is never set, so focus is not held here.
        If FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtCarteira.Text, "TBL_FINANCEIRO_CARTEIRA", lblCarteira, txtCarteira, "DS_CARTEIRA", "CD_CARTEIRA", "", True) Then

            Call Provider_Erro(frm_Principal.ErrorProvider, txtCarteira, "")

        End If

    End Sub

    Private Sub txtFormaPagamento_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtFormaPagamento.Validating

        ' Same pattern as the wallet field, against the payment methods table.
        If FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtFormaPagamento.Text, "TBL_FINANCEIRO_FORMAS_PAGAMENTO", lblFormaPagamento, txtFormaPagamento, "DS_FORMA_PAGAMENTO", "CD_FORMA_PAGAMENTO", "", True) Then

            Call Provider_Erro(frm_Principal.ErrorProvider, txtFormaPagamento, "")

        End If

    End Sub

    Private Sub btnTipoDocumentoEntrada_Click(sender As Object, e As EventArgs) Handles btnTipoDocumentoEntrada.Click

        ' Entry passes 1 and "Entrada", which appears in the grid's operation column.
        Call GerarFormularioPesquisaDocumento(1, "Entrada")

        If SelecionouRegistroPesquisa Then

            Call FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "TBL_TIPO_DOCUMENTOS", lblTipoDocumentoEntrada, txtTipoDocumentoEntrada, "DS_TIPODOCUMENTO", "CD_TIPODOCUMENTO", "", True)

            Call Provider_Erro(frm_Principal.ErrorProvider, txtTipoDocumentoEntrada, "")

        End If

    End Sub

End Class
