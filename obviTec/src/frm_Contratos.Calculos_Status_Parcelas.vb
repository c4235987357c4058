' Partial form code for the cereal purchase contract, covering four jobs: calculating the
' Funrural, Senar and royalty amounts from quantity times unit price; moving the contract status
' forward or back and checking it before changes; copying the contract and its installments into
' accounts payable; and looking up purchase, return and productive-unit codes. The lookups use a
' shared search dialog through Variaveis, so each caller clears SelecionouRegistroPesquisa, opens
' the dialog, then reads Codigo_Pesquisado. Royalty handling keeps state in _descontouRoyaltie,
' _valorTotalContrato and _valorAnteriorRoyaltie across calls. The payable header must be inserted
' before its installments, because the installments need its launch code.
Imports Mivorio.Empresarial.Entities.Cereais

Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when no purchase operation code is typed. The operation is read again from the
    ''' repository on each call, so the panels follow the current contract type.
    ''' </summary>
    Private Sub VerificarObrigatoriedadeMonsanto()
        If txtOperacaoCompra.Text <> "" Then
            Dim operacao As Operacao = _repositorioContrato.ObterOperacaoCereal(CInt(txtOperacaoCompra.Text))
            ' The three extra panels appear only when the operation demands them and the contract
            ' type is Compra. For other operations the panels are hidden and reset to fixed
            ' defaults, so stale values are not kept.
            If operacao.ObrigaInfoReporte Then
                pnl_SojaMontanto.Visible = cmb_Tipo_Contrato.SelectedIndex = Enumeradores.TipoContrato.Compra
                pnl_ResultadoTestes.Visible = cmb_Tipo_Contrato.SelectedIndex = Enumeradores.TipoContrato.Compra
                pnl_OutroRecebedor.Visible = cmb_Tipo_Contrato.SelectedIndex = Enumeradores.TipoContrato.Compra
            Else
                pnl_SojaMontanto.Visible = False
                pnl_ResultadoTestes.Visible = False
                pnl_OutroRecebedor.Visible = False
                Me.cmb_Soja_Monsanto.SelectedIndex = 0
                Me.cmb_Resultado_Teste.SelectedIndex = 3
                Me.txt_Cod_Outro_Recebedor.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the format mask from the branch's decimal setting. With 3 places the mask is
    ''' "#,#0.000", so 1234.5 shows as 1,234.500 using the current culture's separators. Throws if
    ''' the field text is not numeric.
    ''' </summary>
    Private Sub FormatarCampoCasasDecimalValorUnitario()
        txt_VlUnitario.Text = Format(CDbl(txt_VlUnitario.Text), String.Format("#,#0.{0}", "".PadLeft(CInt(_filial.CasasDecimaisValorUnitario.ToString), "0"c)))
    End Sub

    ''' <summary>
    ''' An empty or non-numeric code fails, shows a critical message and returns False.
    ''' </summary>
    Private Function ValidarCampoEntidade(codigoEntidade As String) As Boolean
        If Not IsNumeric(codigoEntidade) Then
            MsgBox("Necessário informar o campo Entidade/Produtor!", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The Boolean results are converted to the Integer return type, so this gives -1 when all five
    ''' fields are numeric and 0 when any one is not.
    ''' </summary>
    Private Function ValidarCamposAliquota() As Integer
        If Not IsNumeric(txtTotalRCV.Text) OrElse Not IsNumeric(txtAlSenar.Text) OrElse Not IsNumeric(txtAlRoyalties.Text) OrElse Not IsNumeric(txtValorFunrural.Text) OrElse Not IsNumeric(txtAlFunrural.Text) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Clears the shared selection flag first, so a flag left over from an earlier search cannot
    ''' fill the fields after this dialog is cancelled.
    ''' </summary>
    Private Sub PesquisarUnidadeProdutiva()
        Variaveis.SelecionouRegistroPesquisa = False
        Me.ChamarFormularioPesquisaUnidadeProdutiva()
        If Variaveis.SelecionouRegistroPesquisa Then
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_CLIENTES_INSCRICOES_PRODUTOR", Me.lblUnidadeProdutiva, Me.txtUnidadeProdutiva, "DS_DESCRICAO", "CD_ID", "", True)
        End If
    End Sub

    ''' <summary>
    ''' Zero or negative rates are written as 0. The royalty rate always comes from _imposto,
    ''' whatever is passed in, and the fields are reformatted at the end.
    ''' </summary>
    Private Sub AtribuirValoresAliquota(aliquotaFunrural As Decimal, aliquotaSenar As Decimal)
        If aliquotaFunrural > 0 Then
            Me.txtAlFunrural.Text = aliquotaFunrural
        Else
            Me.txtAlFunrural.Text = 0
        End If

        If aliquotaSenar > 0 Then
            Me.txtAlSenar.Text = aliquotaSenar
        Else
            Me.txtAlSenar.Text = 0
        End If

        Me.txtAlRoyalties.Text = _imposto.AliquotaRoyaltie
        Formata_Campos()
    End Sub

    ''' <summary>
    ''' The total must be written first, because each rate amount is read back from
    ''' txt_VlTotal.Text. Example: 200 × 75.50 gives 15,100, and a Funrural rate of 1.5 gives
    ''' 226.50.
    ''' </summary>
    Private Sub CalcularValores()
        txt_VlTotal.Text = CalcularTotal()
        txtValorFunrural.Text = CalcularValoresAliquotas(CDbl(txt_VlTotal.Text), CDbl(txtAlFunrural.Text))
        txtValorSenar.Text = CalcularValoresAliquotas(CDbl(txt_VlTotal.Text), CDbl(txtAlSenar.Text))
        txtValorRoyalties.Text = CalcularValoresAliquotas(CDbl(txt_VlTotal.Text), CDbl(txtAlRoyalties.Text))
    End Sub

    ''' <summary>
    ''' Checked box: the Funrural amount is subtracted from the RCV total. Unchecked: it is added
    ''' back. If either field is not numeric, the function falls through and returns 0.
    ''' </summary>
    Private Function DescontarFunruralTotal() As Double
        If IsNumeric(txtTotalRCV.Text) AndAlso IsNumeric(txtValorFunrural.Text) Then
            If chkGerarDescontoFunrural.Checked Then
                Return CDbl(txtTotalRCV.Text) - CDbl(txtValorFunrural.Text)

            Else
                Return CDbl(txtTotalRCV.Text) + CDbl(txtValorFunrural.Text)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same rule as the Funrural version, applied to the Senar amount. It also returns 0 when
    ''' either field is not numeric.
    ''' </summary>
    Private Function DescontarSenarTotal() As Double
        If IsNumeric(txtTotalRCV.Text) AndAlso IsNumeric(txtValorSenar.Text) Then
            If chkGerarDescontoSenar.Checked Then
                Return CDbl(txtTotalRCV.Text) - CDbl(txtValorSenar.Text)
            Else
                Return CDbl(txtTotalRCV.Text) + CDbl(txtValorSenar.Text)
            End If
        End If
    End Function

    ''' <summary>
    ''' On the first call the royalty is taken from _valorTotalContrato as it stands, and the flag
    ''' is set. On later calls the gross total is first rebuilt from the shown RCV total plus the
    ''' previous royalty, so a royalty is not subtracted twice. Example: shown 900 with a previous
    ''' royalty of 100 and a new royalty of 120 gives 1000 − 120 = 880. A non-numeric royalty
    ''' returns 0.
    ''' </summary>
    Private Function DescontarRoyaltiesTotal() As Double
        If IsNumeric(txtValorRoyalties.Text) Then
            If Not _descontouRoyaltie Then
                _descontouRoyaltie = True
                Return _valorTotalContrato - CDbl(txtValorRoyalties.Text)
            Else
                _valorTotalContrato = CDbl(txtTotalRCV.Text) + _valorAnteriorRoyaltie
                Return _valorTotalContrato - CDbl(txtValorRoyalties.Text)
            End If
        End If
    End Function

    ''' <summary>
    ''' Quantity times unit price. Throws if either field is not numeric.
    ''' </summary>
    Private Function CalcularTotal() As Double
        Return (CDbl(txt_NrQuantidade.Text) * CDbl(txt_VlUnitario.Text))
    End Function

    ''' <summary>
    ''' The rate is a percentage. For example, 1,000 at 2.3 gives 23.
    ''' </summary>
    Private Function CalcularValoresAliquotas(valorTotal As Double, aliquota As Double) As Double
        Return valorTotal * (aliquota / 100)
    End Function

    ''' <summary>
    ''' Only Funrural plus Senar is checked, and exactly 100 is allowed. For example, 60 + 45 = 105
    ''' shows the warning and returns True.
    ''' </summary>
    Private Function ValorAliquotasUltrapassaLimite() As Boolean
        If CDbl(txtAlFunrural.Text) + CDbl(txtAlSenar.Text) > 100 Then
            MsgBox("A soma das aliquotas não pode ultrapassar 100%.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Creates a new repository on each call. The payment form code must be numeric, or CInt
    ''' throws.
    ''' </summary>
    Private Function ObterFormaPagamentoContrato() As Mivorio.Empresarial.Entities.FormaPagamento
        Dim repositorioFaturamento As New Mivorio.Empresarial.Repositorio.Faturamentos.FaturamentoRepositorio
        Return repositorioFaturamento.ObterFormaPagamento(CInt(Me.txt_FrPagto.Text))
    End Function

    ''' <summary>
    ''' The status field holds the numeric code as text, so it is compared with the enum value
    ''' turned into a string. Any status other than cancelled or finalized passes.
    ''' </summary>
    Private Function ValidarStatus() As Boolean
        Dim status As String = Me.ed_Status.Text
        Select Case status
            Case CStr(CInt(Enumeradores.StatusContratoRcv.Cancelado))
                MsgBox("Contrato atual esta cancelado!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Return False
            Case CStr(CInt(Enumeradores.StatusContratoRcv.Finalizado))
                MsgBox("Contrato já Finalizado! Impossível Atualizar Situação.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Moves the status one step: Pendente to AguardandoFaturarFinalizar, then to Finalizado. Any
    ''' other value is left as it is.
    ''' </summary>
    Private Sub AtualizarStatusAvancar()
        Dim status As String = Me.ed_Status.Text
        Select Case status
            Case CInt(Enumeradores.StatusContratoRcv.Pendente)
                Me.ed_Status.Text = CInt(Enumeradores.StatusContratoRcv.AguardandoFaturarFinalizar)
            Case CInt(Enumeradores.StatusContratoRcv.AguardandoFaturarFinalizar)
                Me.ed_Status.Text = CInt(Enumeradores.StatusContratoRcv.Finalizado)
        End Select
        Return
    End Sub

    ''' <summary>
    ''' Steps back only from AguardandoFaturarFinalizar to Pendente. No other status is changed.
    ''' </summary>
    Private Sub AtualizarStatusVoltar()
        If Me.ed_Status.Text = CStr(CInt(Enumeradores.StatusContratoRcv.AguardandoFaturarFinalizar)) Then
            Me.ed_Status.Text = CInt(Enumeradores.StatusContratoRcv.Pendente)
        End If
        Return
    End Sub

    ''' <summary>
    ''' The status is checked first. Because of ElseIf, the query for settled payable titles runs
    ''' only when the contract is not already cancelled.
    ''' </summary>
    Private Function ValidarStatusCancelamento() As Boolean
        If Me.ed_Status.Text = CInt(Enumeradores.StatusContratoRcv.Cancelado) Then
            MsgBox("Contrato já Encontra-se Cancelado.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        ElseIf Me.ExisteTituloBaixado Then
            MsgBox("Existem Titulos baixados para este contrato.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Codes 1 to 4 map to display texts. Any other code gives an empty string.
    ''' </summary>
    Private Function AtribuirDescricaoStatus(ByVal codigoStatus As Integer) As String
        Select Case codigoStatus
            Case 1
                Return "PENDENTE"
            Case 2
                Return "AGUARDANDO FATURAMENTO"
            Case 3
                Return "FATURADO"
            Case 4
                Return "CANCELADO"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Saves the new status, then reloads the whole form so every field reflects what is stored.
    ''' </summary>
    Private Sub AlterarStatus(ByVal codigoStatus As Integer)
        _contratoRepositorio.AlterarStatusContrato(Me.txtCodigo.Text, codigoStatus)
        Me.AtualizarTela()
    End Sub

    ''' <summary>
    ''' Localizar is expected to read the shared Codigo_Pesquisado, so it is set to this contract's
    ''' code before the call.
    ''' </summary>
    Private Sub AtualizarTela()
        Variaveis.Codigo_Pesquisado = Me.txtCodigo.Text
        Me.Localizar()
    End Sub

    Private Function ExisteTituloBaixado() As Boolean
        If _contratoRepositorio.ObterQuantidadeTitulosBaixados(Me.txtCodigo.Text) > 0 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' An INSERT … SELECT copies the contract header into a payable title. The contract code is
    ''' used as both the document number and CD_RCV. The installment count is 0, and the launch date
    ''' is today with the time cleared by the double cast. The value returned by Inserir is used by
    ''' the caller as the new launch code.
    ''' </summary>
    Private Function GerarLancamentoContasAPagar() As Integer
        Dim sql As String = "INSERT INTO TBL_FINANCEIRO_TITULOS_APAGAR(CD_EMPRESA,       CD_FILIAL, CD_FORNECEDOR, CD_CARTEIRA, CD_FORMA_PAGAMENTO, CD_USUARIO, CD_USUARIOAT, DT_EMISSAO, DT_CADASTRO, DT_ATUALIZACAO,                             DT_LANCAMENTO, DS_OBS,     NR_DOCUMENTO, NR_PARCELAS,    VL_TITULO,           CD_RCV, DS_ESPECIE) " &
                            String.Format("(SELECT                             {0}, {1},   CD_ENTIDADE, CD_CARTEIRA, CD_FORMA_PAGAMENTO, CD_USUARIO, CD_USUARIOAT, DT_EMISSAO, DT_CADASTRO, DT_ATUALIZACAO, CAST(CAST(GETDATE() AS DATE) AS DATETIME), DS_OBS, {2},           0, VL_TOTAL_RCV, {3},      'RCV' FROM TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = {4})",
                                          Variaveis.Codigo_Empresa,
                                          Variaveis.Codigo_Filial,
                                          CInt(Me.txtCodigo.Text),
                                          CInt(Me.txtCodigo.Text),
                                          CInt(Me.txtCodigo.Text))

        Return Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia.Inserir(sql)
    End Function

    ''' <summary>
    ''' The header must come first, because its launch code links the installments copied next. The
    ''' user is then shown that number.
    ''' </summary>
    Private Function GerarContasAPagar() As Integer
        Dim codigoLancamento As Integer = Me.GerarLancamentoContasAPagar
        Me.GerarContasAPagarParcelas(codigoLancamento)
        MsgBox(String.Format("Lançamento de Contas a Pagar Número: {0}", codigoLancamento), MsgBoxStyle.Information)
        Return codigoLancamento
    End Function

    ''' <summary>
    ''' The installment insert trigger is disabled for the copy. The Finally block enables it again
    ''' even when the insert fails. Each contract installment is copied, and its open balance starts
    ''' equal to its amount.
    ''' </summary>
    Private Sub GerarContasAPagarParcelas(codigoLancamento As Integer)
        Try
            Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando("ALTER TABLE TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS DISABLE TRIGGER TRG_TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS_REGINSERIR")
            Dim sql As String = "INSERT INTO TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS(CD_LANCAMENTO,     NR_PARCELA, CD_CARTEIRA, VL_PARCELA, DT_VENCIMENTO,         DS_OBS, CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO,   VL_SALDO, CD_ID_CONTA_ANALISE_CREDITO_DDA) " &
                                String.Format("(SELECT                                             {0}, NR_PARCELA, CD_CARTEIRA, VL_PARCELA, DT_VENCIMENTO, DS_OBSERVACOES, CD_USUARIO, CD_USUARIOAT, DT_CADASTRO, DT_ATUALIZACAO, VL_PARCELA,                CD_CONTACORRENTE FROM TBL_CEREAIS_CONTRATOS_PARCELAS WHERE CD_CONTRATO = {1})", codigoLancamento, CInt(Me.txtCodigo.Text))
            Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando(sql)
        Finally
            Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando("ALTER TABLE TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS ENABLE TRIGGER TRG_TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS_REGINSERIR")
        End Try
    End Sub

    ''' <summary>
    ''' Without a saved contract code there is nothing to show. The detail form is modal and
    ''' maximized, and it is disposed once it closes.
    ''' </summary>
    Private Sub btnDetalhamentoDeParcelas_Click(sender As Object, e As EventArgs) Handles btnDetalhamentoDeParcelas.Click
        If Me.txtCodigo.Text = "" Then Return
        Try
            Dim repositorioFatura As New Mivorio.Empresarial.Repositorio.Faturamentos.FaturamentoRepositorio
            Dim parcelas As New FrmContratoRcvParcelas(_contratoRcv, repositorioFatura.ObterFormaPagamento(CInt(Me.txt_FrPagto.Text)))
            parcelas.WindowState = FormWindowState.Maximized
            parcelas.ShowDialog()
            parcelas.Dispose()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The rate fields are normalized before the limit is checked. If the sum is over 100, the
    ''' Senar rate is cleared and no values are recalculated. Otherwise the discount total is
    ''' recalculated first, then the amounts, then the selected discounts are checked.
    ''' </summary>
    Private Sub txtAlSenar_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtAlSenar.Validating
        Try
            Formata_Campos()

            If ValorAliquotasUltrapassaLimite() Then
                txtAlSenar.Text = ""
                Formata_Campos()
                Return
            End If
            RecalcularDescontoTotal()
            CalcularValores()
            VerificarDescontoSelecionado()
            Formata_Campos()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each typed character is replaced by the character whose code Numeros returns for the key
    ''' code.
    ''' </summary>
    Private Sub txtUnidadeProdutiva_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUnidadeProdutiva.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Function ExisteParcelasGeradas() As Boolean
        Return _contratoRcvServico.ExisteParcelasGeradasContratoRcv(_contratoRcv.Codigo)
    End Function

    ''' <summary>
    ''' Builds a payment from the loaded contract. Any payment type other than AVista is treated as
    ''' APrazo. The installments generated for the contract's total value are then saved.
    ''' </summary>
    Private Sub GerarParcelasAutomaticamente()
        Dim formaPagamento = Me.ObterFormaPagamentoContrato
        Dim pagamento As New Mivorio.Empresarial.Entities.Faturamento.Pagamento
        pagamento.CodigoCarteira = _contratoRcv.CodigoCarteira
        pagamento.CodigoFormaPagamento = _contratoRcv.CodigoFormaPagamento
        pagamento.CodigoLancamento = _contratoRcv.Codigo
        pagamento.TipoPagamento = If(formaPagamento.TipoPagamento = Mivorio.Empresarial.Entities.Faturamento.Enumeradores.TipoPagamento.AVista,
                                       Mivorio.Empresarial.Entities.Faturamento.Enumeradores.TipoPagamento.AVista,
                                       Mivorio.Empresarial.Entities.Faturamento.Enumeradores.TipoPagamento.APrazo)
        pagamento.DataCadastro = _contratoRcv.DataEmissao
        pagamento.Valor = _contratoRcv.ValorTotalRcv

        Dim parcelas = New Mivorio.Empresarial.Negocios.Faturamento.GeracaoAutomaticaParcelasServico(Mivorio.Empresarial.Entities.Faturamento.OrigemPagamento.ContratoCereais,
                                                pagamento,
                                                Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia).GerarParcelas(0D)

        _contratoRepositorio.GravarParcelas(parcelas)
    End Sub

    ''' <summary>
    ''' The stored contract value becomes the RCV total minus royalties, and the same value is put
    ''' on _contratoRcv so memory and database stay in step. For example, 1,000 − 120 gives 880.
    ''' Both fields are parsed with the current culture.
    ''' </summary>
    Private Sub AtualizaValorContratoRoyalties()
        Dim valor As Decimal = Decimal.Parse(Decimal.Subtract(Decimal.Parse(txtTotalRCV.Text, System.Globalization.NumberFormatInfo.CurrentInfo), Decimal.Parse(txtValorRoyalties.Text, System.Globalization.NumberFormatInfo.CurrentInfo)), System.Globalization.NumberFormatInfo.CurrentInfo)
        _contratoRepositorio.AtualizarValorContratoDescontoRoyalties(Me.txtCodigo.Text, valor)
        _contratoRcv.ValorTotalRcv = valor
    End Sub

    ''' <summary>
    ''' Shows the producer invoice dialog modally, then returns the referenced invoice read from
    ''' that form.
    ''' </summary>
    Private Function ObterInformacoesNotaFiscalProdutor() As Mivorio.Empresarial.Entities.Faturamento.INotaFiscalReferenciada
        Dim frm As New FrmInformacaoNotaFiscalProdutor()
        frm.ShowDialog()
        frm.Dispose()
        Return frm.ObterNotaFiscalReferenciada
    End Function

    ''' <summary>
    ''' The search lists operations whose stock direction matches the one given or is AMBOS.
    ''' Codigo_Pesquisado is reset to 0 before the dialog opens, so a cancelled search leaves no old
    ''' code behind.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaOperacao(operacaoEstoque As Enumeradores.OperacaoEstoque)
        Dim parametros As New ParametrosPesquisa
        parametros.tituloFormulario = "Pesquisa de Operação de Devolução"
        parametros.AdicionarColunaGrid("Código", "CD_OPERACAO", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametros.AdicionarColunaGrid("Descrição", "DS_OPERACAO", True, 450, True, True, DataGridViewContentAlignment.NotSet)
        parametros.tabelaPesquisa = "TBL_CEREAIS_OPERACOES"
        parametros.sqlPesquisa = "SELECT CD_OPERACAO, DS_OPERACAO FROM TBL_CEREAIS_OPERACOES "
        parametros.filtroSqlPesquisa = String.Format("CD_ESTOQUE = {0} OR CD_ESTOQUE = {1}", CInt(operacaoEstoque), CInt(Enumeradores.OperacaoEstoque.AMBOS))
        Variaveis.Codigo_Pesquisado = 0
        Dim frm As New frmPesquisaPadraoPraticagem(parametros)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Return operations are limited to Saida or AMBOS, both in the dialog and when the chosen
    ''' code's description is loaded.
    ''' </summary>
    Private Sub PesquisarOperacaoDevolucao()
        Variaveis.SelecionouRegistroPesquisa = False
        ChamarFormularioPesquisaOperacao(Enumeradores.OperacaoEstoque.Saida)
        If Variaveis.SelecionouRegistroPesquisa Then
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_CEREAIS_OPERACOES", Me.lblOperacaoDevolucao, Me.txtOperacaoDevolucao, "DS_OPERACAO", "CD_OPERACAO", String.Format("(CD_ESTOQUE = {0} OR CD_ESTOQUE = {1})", CInt(Enumeradores.OperacaoEstoque.Saida), CInt(Enumeradores.OperacaoEstoque.AMBOS)), True)
        End If
    End Sub

    ''' <summary>
    ''' An empty code sets the required-field error and clears the description. Otherwise the code
    ''' is looked up with the same Saida/AMBOS filter.
    ''' </summary>
    Private Sub txtOperacaoDevolucao_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtOperacaoDevolucao.Validating
        Try
            If Me.txtOperacaoDevolucao.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoDevolucao, "Código da Operação Devolução é Obrigatório.")
                Me.lblOperacaoDevolucao.Text = ""
            Else
                FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Me.txtOperacaoDevolucao.Text, "TBL_CEREAIS_OPERACOES", Me.lblOperacaoDevolucao, Me.txtOperacaoDevolucao, "DS_OPERACAO", "CD_OPERACAO", String.Format("(CD_ESTOQUE = {0} OR CD_ESTOQUE = {1})", CInt(Enumeradores.OperacaoEstoque.Saida), CInt(Enumeradores.OperacaoEstoque.AMBOS)), True)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnOperacaoDevolucao_Click(sender As Object, e As EventArgs) Handles btnOperacaoDevolucao.Click
        Try
            PesquisarOperacaoDevolucao()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Purchase operations are limited to Entrada or AMBOS. The error check below runs even when
    ''' nothing was chosen, so an operation already loaded from an earlier lookup keeps the field
    ''' valid.
    ''' </summary>
    Private Sub PesquisarOperacaoCompra()
        Variaveis.SelecionouRegistroPesquisa = False
        ChamarFormularioPesquisaOperacao(Enumeradores.OperacaoEstoque.Entrada)
        If Variaveis.SelecionouRegistroPesquisa Then
            _operacaoCompra = _contratoRepositorio.ObterOperacaoCompra(CInt(Variaveis.Codigo_Pesquisado))
            Me.lblOperacaoCompra.Text = _operacaoCompra.Descricao
            Me.txtOperacaoCompra.Text = _operacaoCompra.Codigo
        End If

        If _operacaoCompra Is Nothing Then
            Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoCompra, "Código da Operação Compra é Obrigatório.")
            Me.lblOperacaoCompra.Text = ""
            Return
        End If
        ' Passing an empty message clears any error shown on the field.
        Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoCompra, "")
        Return

    End Sub

    ''' <summary>
    ''' When the code is found, the description is set and the Monsanto panels are checked before
    ''' the error is cleared. When it is not found, the method returns early and the panels are left
    ''' as they were.
    ''' </summary>
    Private Sub txtOperacaoCompra_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txtOperacaoCompra.Validating
        Try
            If Me.txtOperacaoCompra.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoCompra, "Código da Operação Compra é Obrigatório.")
                Me.lblOperacaoCompra.Text = ""
            Else
                _operacaoCompra = _contratoRepositorio.ObterOperacaoCompra(CInt(Me.txtOperacaoCompra.Text))
                Me.lblOperacaoCompra.Text = If(_operacaoCompra Is Nothing, "", _operacaoCompra.Descricao)

                If _operacaoCompra Is Nothing Then
                    Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoCompra, "Código da Operação Compra é Obrigatório.")
                    Return
                End If
                Me.VerificarObrigatoriedadeMonsanto()
                Provider_Erro(frm_Principal.ErrorProvider, Me.txtOperacaoCompra, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnOperacaoCompra_Click(sender As Object, e As EventArgs) Handles btnOperacaoCompra.Click
        Try
            PesquisarOperacaoCompra()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
