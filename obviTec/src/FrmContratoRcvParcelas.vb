Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Entities.Faturamento
Imports Mivorio.Empresarial.Negocios.Faturamento
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos

''' <summary>
''' The instalments of a contract (TBL_CEREAIS_CONTRATOS_PARCELAS). "Gerar Parcelas" splits the
''' contract's RCV total after its payment method and saves them.
''' </summary>
Public Class FrmContratoRcvParcelas
    Inherits System.Windows.Forms.Form

    Friend WithEvents dgvParcelas As DataGridView
    Friend WithEvents btnGerarParcelas As Button
    Friend WithEvents btnSair As Button

    ''' <summary>
    ''' Both are fixed at construction and the form never reloads them, so Gerar Parcelas always
    ''' splits the contract values it was opened with.
    ''' </summary>
    Private ReadOnly _contratoRcv As ContratoRcv
    Private ReadOnly _formaPagamento As Mivorio.Empresarial.Entities.FormaPagamento
    Private ReadOnly _contratosRepositorio As New ContratosRepositorio

    ''' <summary>
    ''' formaPagamento may be Nothing. The title then leaves out the method's description, and
    ''' btnGerarParcelas_Click does nothing.
    ''' </summary>
    Public Sub New(contratoRcv As ContratoRcv, formaPagamento As Mivorio.Empresarial.Entities.FormaPagamento)
        _contratoRcv = contratoRcv
        _formaPagamento = formaPagamento

        dgvParcelas = New DataGridView With {.Name = "dgvParcelas", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                             .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Dim botoes As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
        btnGerarParcelas = New Button With {.Name = "btnGerarParcelas", .Text = "Gerar Parcelas", .Width = 110}
        btnSair = New Button With {.Name = "btnSair", .Text = "Sair"}
        botoes.Controls.AddRange(New Control() {btnGerarParcelas, btnSair})
        Controls.Add(dgvParcelas)
        Controls.Add(botoes)
        Name = "FrmContratoRcvParcelas"
        Text = $"Parcelas do Contrato {contratoRcv.Codigo}" & If(formaPagamento Is Nothing, "", $" - {formaPagamento.Descricao}")
        ClientSize = New Size(600, 300)
        StartPosition = FormStartPosition.CenterParent
        ' With CancelButton set, Esc runs btnSair_Click and closes the form.
        CancelButton = btnSair
    End Sub

    ''' <summary>
    ''' The grid shows a text projection of the saved instalments, not the entities themselves. The
    ''' due date is written as dd/MM/yyyy and the value with N2 in the current culture, so 1234.5
    ''' shows as "1.234,50" under pt-BR.
    ''' </summary>
    Private Sub CarregarParcelas()
        dgvParcelas.DataSource = _contratosRepositorio.ObterParcelas(_contratoRcv.Codigo).
            Select(Function(p) New With {.Parcela = p.NumeroParcela, .Vencimento = p.DataVencimento.ToString("dd/MM/yyyy"),
                                         .Valor = p.Valor.ToString("N2"), .Carteira = p.CodigoCarteira}).ToList()
    End Sub

    Private Sub FrmContratoRcvParcelas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CarregarParcelas()
        Catch ex As Exception
            ' When loading fails, the error is reported through Trata_Erros with this handler's
            ' name, and the form stays open with an empty grid.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
        End Try
    End Sub

    Private Sub btnGerarParcelas_Click(sender As Object, e As EventArgs) Handles btnGerarParcelas.Click
        Try
            ' Without a payment method, or for a contract whose code is 0, the click returns
            ' quietly and nothing is generated or saved.
            If _formaPagamento Is Nothing OrElse _contratoRcv.Codigo = 0 Then Exit Sub
            ' The payment to split is taken from the contract. Its value is the RCV total, and the
            ' contract's issue date is passed as DataCadastro.
            Dim pagamento As New Pagamento With {
                .CodigoCarteira = _contratoRcv.CodigoCarteira,
                .CodigoFormaPagamento = _contratoRcv.CodigoFormaPagamento,
                .CodigoLancamento = _contratoRcv.Codigo,
                .TipoPagamento = _formaPagamento.TipoPagamento,
                .DataCadastro = _contratoRcv.DataEmissao,
                .Valor = _contratoRcv.ValorTotalRcv}
            ' The instalments are generated and saved before CarregarParcelas runs, so the reload
            ' reads back from the repository exactly what was written.
            _contratosRepositorio.GravarParcelas(New GeracaoAutomaticaParcelasServico(OrigemPagamento.ContratoCereais, pagamento, RepositorioBaseEmpresarial.ObterInstancia).GerarParcelas(0D))
            CarregarParcelas()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Name)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Close()
    End Sub

End Class
