Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Contracts (frm_Contratos, FrmContratoRcvParcelas, FrmContratoRcvPendente) and clients (frm_Clientes), driven through
''' the screens' controls as the program joins them to their handlers, against the database: a contract made through
''' the searches, saved, found, printed and listed as pending; invoiced with the producer's note, stepped back and
''' cancelled; its instalments; the Funrural/Senar/Royalties values; the balance rule of a purchase contract; a transfer
''' between producers; a client saved with its CPF/IE checks, and the CNPJ/CPF rules.
''' </summary>
Public Class ContratosTests

    ''' <summary>
    ''' The seed producer, the soy product and the wallet are looked up by their unique columns, so
    ''' the tests hold whatever codes the seed data gave them.
    ''' </summary>
    Private Const Produtor As String = "SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'"
    Private Const Soja As String = "SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'SOJA'"
    Private Const Carteira As String = "SELECT CD_CARTEIRA FROM DBO.TBL_FINANCEIRO_CARTEIRA WHERE DS_CARTEIRA = 'CARTEIRA'"

    ''' <summary>
    ''' The description is set into the SQL by interpolation; callers pass only fixed seed
    ''' descriptions such as "A VISTA" or "30/60/90 DIAS".
    ''' </summary>
    Private Shared Function Forma(descricao As String) As Object
        Return Valor($"SELECT CD_FORMA_PAGAMENTO FROM DBO.TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE DS_FORMA_PAGAMENTO = '{descricao}'")
    End Function

    ''' <summary>Types into a field and leaves it: its Validating event, as the program joined it; whether focus may go.</summary>
    Private Shared Function Sair(f As Form, nome As String, texto As Object) As Boolean
        ' This shared variable is emptied before each leave, so every Validating starts from the
        ' same empty value of it, whatever an earlier field left there.
        Variaveis.txt_DescCampo = ""
        Dim controle = Campo(f, nome)
        ' CStr lets callers pass a query's result, an Integer or a String; the text is set before
        ' Validating so the handlers read the new value.
        controle.Text = CStr(texto)
        Dim e As New CancelEventArgs
        ' Control.OnValidating is protected, so it is called by reflection on the Control type; it
        ' raises Validating, which runs every handler the screen attached, and any handler that
        ' sets Cancel refuses the value.
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(controle, {e})
        ' True means focus may leave. A handler that clears or resets the field without setting
        ' Cancel still returns True, so callers check the field's text as well.
        Return Not e.Cancel
    End Function

    ''' <summary>An item of the screen's toolbar (or of its drop-down) clicked.</summary>
    Private Shared Sub Clicar(f As Form, nome As String)
        ' Toolbar items are not in the Controls tree, so each is read by name as a non-public
        ' instance property of the form; a misspelled name gives Nothing and a
        ' NullReferenceException. PerformClick raises Click only when the item is enabled, so a
        ' disabled item is a silent no-op.
        CType(f.GetType().GetProperty(nome, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ToolStripItem).PerformClick()
        ' Lets queued window messages, such as a dialog or report window the click opened, be
        ' processed before the caller checks the screen.
        Application.DoEvents()
    End Sub

    Private Shared Sub Marcar(f As Form, nome As String)
        ' Toggles rather than sets, so a second call on the same box undoes the first; the
        ' Funrural test relies on this to uncheck its discount.
        Dim caixa = CType(Campo(f, nome), CheckBox)
        ' Setting Checked raises CheckedChanged, which is how the screen's totals are recomputed
        ' without a click.
        caixa.Checked = Not caixa.Checked
    End Sub

    ''' <summary>A new contract of the seed producer for 100 (or the quantity given) of soy at 10,00, wallet CARTEIRA, cash payment.</summary>
    Private Shared Sub Preencher_Contrato(f As frm_Contratos, tipo As Integer, Optional quantidade As Integer = 100)
        ' tipo is the index in the contract type list: 0 makes the pending contracts listed by the
        ' consultation, 2 the purchase checked against the producer's balance.
        CType(Campo(f, "cmb_Tipo_Contrato"), ComboBox).SelectedIndex = tipo
        ' Each field is left in the order a user would fill it, and every leave must be accepted,
        ' so a refused code fails the test at that field rather than at the save.
        Assert.True(Sair(f, "txt_Entidade", Valor(Produtor)))
        Assert.True(Sair(f, "txt_Produto", Valor(Soja)))
        Assert.True(Sair(f, "txt_Carteira", Valor(Carteira)))
        Assert.True(Sair(f, "txt_FrPagto", Forma("A VISTA")))
        Assert.True(Sair(f, "txt_NrQuantidade", quantidade))
        Assert.True(Sair(f, "txt_VlUnitario", 10))
    End Sub

    ''' <summary>The credit authorization asked for answered by the seed user.</summary>
    Private Shared Sub Autorizar()
        ' Must be registered before the save or status change that raises frm_Autoriza_Credito,
        ' since the handler answers the screen when it shows; the login typed is the seed user
        ' whose code the authorized purchase later stores.
        Dialogos.Quando("frm_Autoriza_Credito", Sub(a)
                                                    Campo(a, "txt_Login").Text = "ADMIN"
                                                    Campo(a, "txt_Senha").Text = "admin"
                                                    CType(Campo(a, "btn_Confirmar"), Button).PerformClick()
                                                End Sub)
    End Sub

    <Fact>
    Public Sub Contrato_feito_pelas_pesquisas_gravado_localizado_impresso_e_listado_como_pendente()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' A new contract proposes the branch's purchase and return operations, each under its own name.
            Assert.Equal(Valor("SELECT DS_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & Campo(f, "txtOperacaoCompra").Text), Campo(f, "lblOperacaoCompra").Text)
            Assert.Equal(Valor("SELECT DS_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & Campo(f, "txtOperacaoDevolucao").Text), Campo(f, "lblOperacaoDevolucao").Text)
            CType(Campo(f, "cmb_Tipo_Contrato"), ComboBox).SelectedIndex = 0
            ' Each search registers the answer for its search screen before the button is clicked,
            ' because the button opens that screen modally and the click returns only once it is
            ' closed.
            Dim pesquisar = Sub(botao As String, tela As String, escolhido As Object)
                                Dialogos.Quando(tela, Sub(p) Escolher(p, escolhido))
                                CType(Campo(f, botao), Button).PerformClick()
                            End Sub
            pesquisar("btn_Entidade", "frm_PesqEntidades", Valor(Produtor))
            pesquisar("btn_Produto", "frm_PesqMateriais", Valor(Soja))
            pesquisar("btn_Carteira", "frm_PesqCarteira", Valor(Carteira))
            pesquisar("btn_FrPagto", "frm_PesqForma_Pagamento", Forma("30 DIAS"))
            Assert.Equal("JOAO DA SILVA", Campo(f, "lbl_Entidade").Text)
            Assert.Equal("SOJA EM GRAOS", Campo(f, "lbl_Produto").Text)
            Assert.True(Sair(f, "txtUnidadeProdutiva", Valor("SELECT CD_ID FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE DS_DESCRICAO = 'FAZENDA SAO JOAO'")))
            Assert.Equal("FAZENDA SAO JOAO", Campo(f, "lblUnidadeProdutiva").Text)
            Assert.True(Sair(f, "txt_NrQuantidade", 300))
            ' Typed with a decimal comma as the screen's culture expects: 300 x 120,50 gives the
            ' 36.150,00 total checked after saving.
            Assert.True(Sair(f, "txt_VlUnitario", "120,5"))
            Campo(f, "txt_OBS").Text = "CONTRATO PELAS PESQUISAS"
            Tecla(f, Variaveis.Cd_Salvar)

            Dim contrato = Campo(f, "txtCodigo").Text
            ' The contract code stays empty when the save is refused, and the last dialog message
            ' then explains why.
            Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())
            ' 300 x 120,50 = 36.150,00, stored as the contract's total.
            Assert.Equal(36150D, CDec(Valor("SELECT VL_TOTAL FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & contrato)))

            ' Found again through the search key from a new record.
            Tecla(f, Variaveis.Cd_Novo)
            ' Cd_Novo clears the record, so the fields checked next can only hold values the
            ' search brought back.
            Assert.Equal("", Campo(f, "txtCodigo").Text)
            Localizar(f, "frm_PesqContratos", contrato)
            Assert.Equal(contrato, Campo(f, "txtCodigo").Text)
            Assert.Equal("SOJA EM GRAOS", Campo(f, "lbl_Produto").Text)
            Assert.Equal("30 DIAS", Campo(f, "lbl_FrPagto").Text)
            Assert.Equal("CONTRATO PELAS PESQUISAS", Campo(f, "txt_OBS").Text)
            Assert.Equal("PENDENTE", Campo(f, "lblStatus").Text)

            ' Printed: the contract's own report, narrowed to it.
            Dim antes = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().ToList()
            Tecla(f, Variaveis.Cd_Imprimir)
            Dim janela = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
            Assert.Equal("rel_Cereais_Contratos.lay", janela.Tag)
            Assert.Equal("Relatório de Contratos Cadastrados", janela.Text)
            ' The report is narrowed by a Crystal record selection formula on the contract code,
            ' not by a query parameter.
            Assert.Equal("{SEL_CEREAIS_CONTRATOS.CD_CONTRATO} = " & contrato,
                         CType(janela.Viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).RecordSelectionFormula)
            janela.Close()

            ' Listed by Cadastros > Consulta Contrato RCV among today's pending storage contracts.
            Dim pendentes = Consulta_Pendentes()
            Dim grade = CType(Campo(pendentes, "dgvContratos"), DataGridView)
            ' Matches on the grid's Codigo column as text, the same form in which the code was
            ' read from txtCodigo.
            Assert.Contains(grade.Rows.Cast(Of DataGridViewRow)(), Function(l) CStr(l.Cells("Codigo").Value) = contrato)
            pendentes.Close()
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the screen open for the
            ' next test.
            Fechar(f)
        End Try
    End Sub

    ''' <summary>A pending storage contract saved on the contract screen, which is then closed.</summary>
    Private Shared Function Contrato_Pendente() As String
        ' Type 0 with the cash payment form: no balance check or authorization is involved, so the
        ' save needs no dialog answered.
        Dim f = Abrir(Of frm_Contratos)()
        Try
            Preencher_Contrato(f, 0)
            Tecla(f, Variaveis.Cd_Salvar)
            ' The code is read even if the save failed, in which case it is empty; callers assert
            ' IsNumeric themselves.
            Return Campo(f, "txtCodigo").Text
        Finally
            Fechar(f)
        End Try
    End Function

    ''' <summary>Cadastros > Consulta Contrato RCV listing today's pending storage contracts.</summary>
    Private Shared Function Consulta_Pendentes() As FrmContratoRcvPendente
        Dim pendentes = Pelo_Menu(Of FrmContratoRcvPendente)("ContratoRCVPendenteToolStripMenuItem")
        ' Index 0 of both lists selects the storage type and the pending status the contracts made
        ' by Contrato_Pendente have.
        CType(Campo(pendentes, "cmbTipoContrato"), ComboBox).SelectedIndex = 0
        CType(Campo(pendentes, "cmbStatus"), ComboBox).SelectedIndex = 0
        Return pendentes
    End Function

    ''' <summary>The contract double-clicked on the consultation; what frm_Erros showed meanwhile.</summary>
    Private Shared Function Abrir_Da_Consulta(contrato As String) As List(Of String)
        Dim erros As New List(Of String)
        ' Registered before the list opens, so any error screen raised while the contract loads is
        ' recorded and closed instead of blocking the test; callers expect an empty list.
        Dialogos.Quando("frm_Erros", Sub(e)
                                         erros.Add(Campo(e, "txt_Erro").Text)
                                         e.Close()
                                     End Sub)
        Dim pendentes = Consulta_Pendentes()
        Try
            Dim grade = CType(Campo(pendentes, "dgvContratos"), DataGridView)
            ' First throws when the contract is not among the listed rows; the current cell is
            ' moved to it because the handler opens the contract of the selected row.
            grade.CurrentCell = grade.Rows.Cast(Of DataGridViewRow)().First(Function(l) CStr(l.Cells("Codigo").Value) = contrato).Cells("Codigo")
            ' The double-click handler is called directly with arguments built from the current
            ' cell, the same row and column a real double-click would pass.
            Chamar(pendentes, "dgvContratos_CellDoubleClick", grade, New DataGridViewCellEventArgs(grade.CurrentCell.ColumnIndex, grade.CurrentCell.RowIndex))
        Finally
            ' Closed even when the handler throws, so the consultation doesn't stay open into the
            ' next test.
            pendentes.Close()
        End Try
        Return erros
    End Function

    <Fact>
    Public Sub Contrato_aberto_da_Consulta_Contrato_RCV_editado_com_safra_gravado_e_fechado()
        Dim contrato = Contrato_Pendente()
        Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())

        ' Double-clicked on the pending list, the contract opens as a dialog: Editar, a Safra typed and left, Salvar, Sair
        ' (a dialog's close validates no field, so its freight, never filled, doesn't keep it open).
        Dim safra = Valor("SELECT MAX(CD_SAFRA) FROM DBO.TBL_CEREAIS_SAFRAS")
        ' Both values are written inside the dialog's handler and read once Abrir_Da_Consulta has
        ' returned.
        Dim nome = "", fechou = False
        Dialogos.Quando("frm_Contratos", Sub(c)
                                             ' Whether the screen let Sair close it is kept; it closes anyway, so the list's handler returns.
                                             AddHandler c.FormClosing, Sub(s, a)
                                                                           ' Recorded before being overridden, so the assertion
                                                                           ' at the end still sees whether the screen itself
                                                                           ' agreed to close.
                                                                           fechou = Not a.Cancel
                                                                           a.Cancel = False
                                                                       End Sub
                                             Try
                                                 Tecla(c, Variaveis.Cd_Editar)
                                                 ' The result is not asserted; whether the season was
                                                 ' accepted is shown by the label read next and by
                                                 ' the value saved.
                                                 Sair(c, "txtSafra", safra)
                                                 nome = Campo(c, "lblSafra").Text
                                                 Tecla(c, Variaveis.Cd_Salvar)
                                             Finally
                                                 ' Sair runs in Finally, so the dialog is closed even
                                                 ' when a step fails and the list's handler gets
                                                 ' control back.
                                                 Tecla(c, Variaveis.Cd_Sair)
                                             End Try
                                         End Sub)
        ' An empty list means no error screen appeared during the whole round trip.
        Assert.Empty(Abrir_Da_Consulta(contrato))
        Assert.Equal(Valor("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & safra), nome)
        ' The stored season equals the one typed only if Salvar on the dialog wrote the edited
        ' contract.
        Assert.Equal(safra, Valor("SELECT CD_SAFRA FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & contrato))
        Assert.True(fechou)
    End Sub

    <Fact>
    Public Sub Contrato_aberto_da_Consulta_Contrato_RCV_recebe_as_pesquisas_e_e_cancelado_com_motivo()
        Dim contrato = Contrato_Pendente()
        Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())

        ' On the contract the list opens: Editar, another producer and product picked through the searches, Salvar;
        ' Cancelar Faturamento with a reason; Sair. The toolbar's Contrato - RCV opens empty afterwards.
        Dim maria = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")
        Dim milho = Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'MILHO'")
        Dialogos.Quando("frm_PesqEntidades", Sub(p) Escolher(p, maria))
        Dialogos.Quando("frm_PesqMateriais", Sub(p) Escolher(p, milho))
        ' If confirming leaves the reason screen open it is closed here, so the flow can go on to
        ' Sair.
        Dialogos.Quando("frmMotivoCancelamento", Sub(m)
                                                     Campo(m, "txtMotivoCancelamento").Text = "PRODUTOR DESISTIU"
                                                     CType(Campo(m, "cmdConfirmar"), Button).PerformClick()
                                                     If m.Visible Then m.Close()
                                                 End Sub)
        ' The search and reason answers are registered above, before the contract dialog opens;
        ' the two buttons below open those screens.
        Dialogos.Quando("frm_Contratos", Sub(c)
                                             Try
                                                 Tecla(c, Variaveis.Cd_Editar)
                                                 CType(Campo(c, "btn_Entidade"), Button).PerformClick()
                                                 CType(Campo(c, "btn_Produto"), Button).PerformClick()
                                                 Tecla(c, Variaveis.Cd_Salvar)
                                                 Clicar(c, "btnCancelarFaturamento")
                                             Finally
                                                 Tecla(c, Variaveis.Cd_Sair)
                                             End Try
                                         End Sub)
        Assert.Empty(Abrir_Da_Consulta(contrato))
        ' One concatenated string checks four columns at once: the new producer and product,
        ' status 4 (the status the purchase test shows after cancelling) and the reason stored in
        ' DS_OBS.
        Assert.Equal($"{maria}|{milho}|4|PRODUTOR DESISTIU", CStr(Valor("SELECT CD_ENTIDADE || '|' || CD_MATERIAL || '|' || CD_STATUS || '|' || DS_OBS " &
                                                                       "FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & contrato)))
        ' The main toolbar's contract button; DoEvents lets the screen it opens finish showing
        ' before it is looked up.
        Item("btnContrato").PerformClick()
        Application.DoEvents()
        Dim novo = Padrao(Of frm_Contratos)()
        Try
            ' An empty code shows the screen opened without the contract the list had opened as a
            ' dialog.
            Assert.Equal("", Campo(novo, "txtCodigo").Text)
        Finally
            Fechar(novo)
        End Try
    End Sub

    <Fact>
    Public Sub Compra_faturada_com_a_nota_do_produtor_volta_de_etapa_e_e_cancelada()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            Preencher_Contrato(f, 2)
            ' Answers Yes to the question the save asks before going on, and Autorizar answers the
            ' credit screen that follows; both are registered before the save that raises them.
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)
            Dim contrato = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())
            ' Read again at each call, since every click changes the status field.
            Dim status = Function() Campo(f, "ed_Status").Text

            Clicar(f, "btnAtualizarStatus")
            ' Steps 1 and 2 can move both ways; only the step to 3 needs the producer's note.
            Assert.Equal("2", status())
            Clicar(f, "btnVoltarStatus")
            Assert.Equal("1", status())
            ' Back at status 2, so the next clicks attempt the step that invoices.
            Clicar(f, "btnAtualizarStatus")

            ' Without the producer's note the purchase is not invoiced.
            Dialogos.Quando("FrmInformacaoNotaFiscalProdutor", Sub(n) CType(Campo(n, "btnCancelar"), Button).PerformClick())
            Clicar(f, "btnAtualizarStatus")
            Assert.Equal("2", status())

            ' With it, the royalty (2% of 1.000,00) comes off the RCV total and the payable title carries the cash instalment.
            Dialogos.Quando("FrmInformacaoNotaFiscalProdutor", Sub(n)
                                                                  Campo(n, "txtNumero").Text = "4321"
                                                                  Campo(n, "txtSerie").Text = "1"
                                                                  ' Today in dd/MM/yyyy, the same date the note label
                                                                  ' is expected to show.
                                                                  Campo(n, "txtDataEmissao").Text = Date.Today.ToString("dd/MM/yyyy")
                                                                  ' The note is 1.000,00, equal to the contract's 100
                                                                  ' x 10,00; with the 2% royalty of 20,00 taken off,
                                                                  ' the payable title is 980,00.
                                                                  Campo(n, "txtValor").Text = "1000"
                                                                  CType(Campo(n, "btnConfirmar"), Button).PerformClick()
                                                              End Sub)
            Clicar(f, "btnAtualizarStatus")
            Assert.Equal("3", status())
            Assert.Equal("FATURADO", Campo(f, "lblStatus").Text)
            Assert.Equal($"NF Produtor: 4321/1 - {Date.Today:dd/MM/yyyy}", Campo(f, "lblNotaProdutor").Text)
            ' The payable title is found through CD_RCV, the contract's code.
            Assert.Equal(980D, CDec(Valor("SELECT VL_TITULO FROM DBO.TBL_FINANCEIRO_TITULOS_APAGAR WHERE CD_RCV = " & contrato)))
            ' The instalments of the title add up to its value: the cash payment form gives one
            ' instalment of 980,00.
            Assert.Equal(980D, CDec(Valor("SELECT SUM(P.VL_PARCELA) FROM DBO.TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS P " &
                                          "JOIN DBO.TBL_FINANCEIRO_TITULOS_APAGAR T ON T.CD_LANCAMENTO = P.CD_LANCAMENTO WHERE T.CD_RCV = " & contrato)))

            ' An invoiced contract doesn't step back.
            Clicar(f, "btnVoltarStatus")
            ' The refusal is checked by its exact message and by the status staying at 3.
            Assert.Equal("Contrato já Finalizado! Impossível Atualizar Situação.", Dialogos.UltimaMensagem())
            Assert.Equal("3", status())

            ' Cancelling the invoicing takes the reason and removes the payable title.
            Dialogos.Quando("frmMotivoCancelamento", Sub(m)
                                                         Campo(m, "txtMotivoCancelamento").Text = "DESISTENCIA DO PRODUTOR"
                                                         CType(Campo(m, "cmdConfirmar"), Button).PerformClick()
                                                     End Sub)
            ' The reason screen is answered by the handler registered just above.
            Clicar(f, "btnCancelarFaturamento")
            Assert.Equal("4", status())
            Assert.Equal("DESISTENCIA DO PRODUTOR", Campo(f, "txt_OBS").Text)
            ' Cancelling deletes the payable title rather than marking it, so no row for the
            ' contract is left.
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM DBO.TBL_FINANCEIRO_TITULOS_APAGAR WHERE CD_RCV = " & contrato)))
            Clicar(f, "btnAtualizarStatus")
            ' Once cancelled, the status can't move forward again either.
            Assert.Equal("Contrato atual esta cancelado!", Dialogos.UltimaMensagem())
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Parcelas_de_uma_forma_a_prazo_geradas_pelo_detalhamento()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            Preencher_Contrato(f, 0)
            ' Read as a property by reflection like any toolbar item, so its Enabled state can be
            ' checked without clicking it.
            Dim detalhamento = CType(f.GetType().GetProperty("btnDetalhamento", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ToolStripItem)
            ' The cash payment form filled in by Preencher_Contrato has nothing to detail.
            Assert.False(detalhamento.Enabled)
            ' An instalment payment form enables the detail; the contract is saved with it before
            ' the instalments are generated.
            Assert.True(Sair(f, "txt_FrPagto", Forma("30/60/90 DIAS")))
            Assert.True(detalhamento.Enabled)
            Tecla(f, Variaveis.Cd_Salvar)
            Dim contrato = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())

            Dim linhas = 0
            ' The instalment screen's grid is counted inside the handler, after generating and
            ' before the screen is closed.
            Dialogos.Quando("FrmContratoRcvParcelas", Sub(p)
                                                          CType(Campo(p, "btnGerarParcelas"), Button).PerformClick()
                                                          linhas = CType(Campo(p, "dgvParcelas"), DataGridView).Rows.Count
                                                          p.Close()
                                                      End Sub)
            Clicar(f, "btnDetalhamentoDeParcelas")
            Assert.Equal(3, linhas)
            ' 1.000,00 in three, the last taking the rounding, due 30, 60 and 90 days after the issue.
            Dim parcela = Function(n As Integer, coluna As String) Valor($"SELECT {coluna} FROM DBO.TBL_CEREAIS_CONTRATOS_PARCELAS WHERE CD_CONTRATO = {contrato} AND NR_PARCELA = {n}")
            ' 1.000,00 / 3 = 333,33 with 0,01 left over, which the third instalment takes: 333,33
            ' + 333,33 + 333,34 = 1.000,00.
            Assert.Equal({333.33D, 333.33D, 333.34D}, {CDec(parcela(1, "VL_PARCELA")), CDec(parcela(2, "VL_PARCELA")), CDec(parcela(3, "VL_PARCELA"))})
            ' Only the last due date is checked; 90 days matches the third term of the payment
            ' form.
            Assert.Equal(Date.Today.AddDays(90), CDate(parcela(3, "DT_VENCIMENTO")))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Funrural_Senar_e_Royalties_calculados_e_descontados_do_total_do_RCV()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' The producer's rates (1,20% and 0,20%) and the company's royalty (2%) on 100 x 10,00.
            Preencher_Contrato(f, 3)
            ' Values are compared as the screen shows them, with a decimal comma and a thousands
            ' dot.
            Dim texto = Function(nome As String) Campo(f, nome).Text
            Assert.Equal({"1,20", "12,00", "0,20", "2,00", "20,00", "1.000,00"},
                         {texto("txtAlFunrural"), texto("txtValorFunrural"), texto("txtAlSenar"), texto("txtValorSenar"), texto("txtValorRoyalties"), texto("txtTotalRCV")})

            Marcar(f, "chkGerarDescontoFunrural")
            ' 1.000,00 - 12,00 = 988,00 with the Funrural discount alone.
            Assert.Equal("988,00", texto("txtTotalRCV"))
            Marcar(f, "chkGerarDescontoSenar")
            ' Both discounts: 1.000,00 - 12,00 - 2,00 = 986,00.
            Assert.Equal("986,00", texto("txtTotalRCV"))
            Marcar(f, "chkGerarDescontoFunrural")
            ' Marcar toggles, so the second call unchecks Funrural: 1.000,00 - 2,00 = 998,00.
            Assert.Equal("998,00", texto("txtTotalRCV"))

            ' A new Funrural rate recomputes its value; the Senar discount stays taken off.
            Assert.True(Sair(f, "txtAlFunrural", "2"))
            ' 2% of 1.000,00 = 20,00; the total stays 998,00 because the Funrural discount is
            ' unchecked.
            Assert.Equal("20,00", texto("txtValorFunrural"))
            Assert.Equal("998,00", texto("txtTotalRCV"))

            ' The royalty comes off once: a second rate replaces the first one's discount.
            Assert.True(Sair(f, "txtAlRoyalties", "3"))
            ' Leaving the royalty rate takes its value off: 998,00 - 30,00 = 968,00.
            Assert.Equal("968,00", texto("txtTotalRCV"))
            Assert.True(Sair(f, "txtAlRoyalties", "1"))
            Assert.Equal("10,00", texto("txtValorRoyalties"))
            ' 998,00 - 10,00 = 988,00, not 968,00 - 10,00, showing the 30,00 discount was replaced
            ' rather than added to.
            Assert.Equal("988,00", texto("txtTotalRCV"))

            Tecla(f, Variaveis.Cd_Salvar)
            Dim contrato = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())
            ' Stored with a decimal point: Funrural 20,00, the Senar discount flag 1, Senar 2,00,
            ' royalty 10,00 and the RCV total 988,00.
            Assert.Equal("20.00|1|2.00|10.00|988.00", CStr(Valor("SELECT VL_FUNRURAL || '|' || X_DESCONTO_SENAR || '|' || VL_SENAR || '|' || VL_ROYALTIES || '|' || VL_TOTAL_RCV " &
                                                               "FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & contrato)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Entidade_desconhecida_ou_ausente_e_aliquotas_acima_de_100_sao_recusadas()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' An unknown code refuses focus and leaves the message in the field's error text; the
            ' Funrural rate stays at zero because no producer's rates were loaded.
            Assert.False(Sair(f, "txt_Entidade", 999999))
            Assert.Equal("Nenhuma Entidade com este Código.", Erro(f, "txt_Entidade"))
            Assert.Equal("0,00", Campo(f, "txtAlFunrural").Text)

            ' A productive unit belongs to an entity: without one it is refused and the entity is asked for.
            Sair(f, "txt_Entidade", "")
            Assert.True(Sair(f, "txtUnidadeProdutiva", 1))
            ' The unit is accepted for focus but the field is cleared, and the missing entity is
            ' reported on the entity field instead.
            Assert.Equal("", Campo(f, "txtUnidadeProdutiva").Text)
            Assert.Equal("Código da Entidade é Obrigatória.", Erro(f, "txt_Entidade"))

            Assert.True(Sair(f, "txt_Entidade", Valor(Produtor)))
            ' A valid entity clears the earlier error and fills its name.
            Assert.Equal("", Erro(f, "txt_Entidade"))
            Assert.Equal("JOAO DA SILVA", Campo(f, "lbl_Entidade").Text)
            Sair(f, "txtAlFunrural", "99,9")
            ' 99,9 alone is under 100, so the refusal counts the other rates in the sum; the rate
            ' is reset to 0,00.
            Assert.Equal("A soma das aliquotas não pode ultrapassar 100%.", Dialogos.UltimaMensagem())
            Assert.Equal("0,00", Campo(f, "txtAlFunrural").Text)
            Sair(f, "txtAlRoyalties", "101")
            ' The royalty rate is checked on its own against 100, with its own message, and is
            ' also reset.
            Assert.Equal("A Porcentagem da aliquota não pode ultrapassar 100%.", Dialogos.UltimaMensagem())
            Assert.Equal("0,00", Campo(f, "txtAlRoyalties").Text)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Compra_acima_do_saldo_sem_autorizacao_nao_e_gravada()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' Far above whatever balance the producer has stored.
            Preencher_Contrato(f, 2, 900000)
            ' Counted before the save, so a row written despite the refusal would show as a
            ' changed count.
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_CONTRATOS")
            ' No declines going on above the balance, so the contract is not saved and no
            ' authorization screen is answered.
            Dialogos.Responder(DialogResult.No)
            Tecla(f, Variaveis.Cd_Salvar)
            ' StartsWith because the message continues after this sentence.
            Assert.StartsWith("O valor Quantidade é maior que o valor Saldo.", Dialogos.UltimaMensagem())
            Assert.Equal("", Campo(f, "txtCodigo").Text)
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_CONTRATOS"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Compra_acima_do_saldo_autorizada_grava_o_usuario_que_autorizou()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' Far above whatever balance the producer has stored.
            Preencher_Contrato(f, 2, 900000)
            ' Yes goes on and Autorizar answers the credit screen that follows with the seed user.
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            ' The stored user code is 1, the code of the user that answered the authorization.
            Assert.Equal(1, CInt(Valor("SELECT CD_USUARIO_AUTORIZOU_CREDITO FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Transferencia_entre_produtores_gravada_e_localizada()
        Dim f = Abrir(Of frm_Cereais_Transferencia_Produtor)()
        Try
            Assert.True(Digitar(f, "txt_DtLancamento", Date.Today.ToString("dd/MM/yyyy")))
            ' Dates are typed as dd/MM/yyyy, and every field is typed and left through Digitar,
            ' whose result must be True.
            Assert.True(Digitar(f, "txt_Operacao", Valor("SELECT CD_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE NR_TIPO_OPERACAO = 4")))
            Assert.True(Digitar(f, "txt_Produto", Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'SOJA'")))
            ' The seed producer gives and the second producer receives, the same two checked by
            ' name after the save.
            Assert.True(Digitar(f, "txt_Produtor_Saida", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")))
            Assert.True(Digitar(f, "txt_Produtor_Entrada", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")))
            Assert.True(Digitar(f, "txt_Nr_Peso", 900000))
            Assert.True(Digitar(f, "txtValorUnitario", 2))

            ' The weight is above the producer's balance: the transfer goes on with a credit authorization.
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)

            ' The transfer screen shows its code in a label rather than a text box.
            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            Assert.Equal("JOAO DA SILVA", Campo(f, "lbl_Produtor_Saida").Text)
            Assert.Equal("MARIA PRODUTORA", Campo(f, "lbl_Produtor_Entrada").Text)
            ' The full weight is stored even though it exceeds the balance, once authorized.
            Assert.Equal(900000, CInt(Valor("SELECT NR_PESO FROM DBO.TBL_CEREAIS_TRANSFERENCIA_PRODUTORES WHERE CD_TRANSFERENCIA = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Notas_da_transferencia_valem_peso_vezes_valor_unitario_com_o_Senar_sobre_esse_total()
        Dim f = Abrir(Of frm_Cereais_Transferencia_Produtor)()
        Try
            Assert.True(Digitar(f, "txt_DtLancamento", Date.Today.ToString("dd/MM/yyyy")))
            Assert.True(Digitar(f, "txt_Operacao", Valor("SELECT CD_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE NR_TIPO_OPERACAO = 4")))
            Assert.True(Digitar(f, "txt_Produto", Valor(Soja)))
            Assert.True(Digitar(f, "txt_Produtor_Saida", Valor(Produtor)))
            Assert.True(Digitar(f, "txt_Produtor_Entrada", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")))
            ' 1.000 x 2,50 = 2.500,00, the total each note and its item carry.
            Assert.True(Digitar(f, "txt_Nr_Peso", 1000))
            Assert.True(Digitar(f, "txtValorUnitario", "2,5"))
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())

            ' Both producers' notes: header and item 1.000 x 2,50, the producers' Senar (0,20%) on that total.
            Clicar(f, "btnGerarNota")
            ' STRING_AGG with DISTINCT gives a single value when both notes carry the same totals:
            ' 2.500,00 for header and item, and 0,20% of 2.500,00 = 5,00 Senar.
            Assert.Equal("2500.00|2500.00|5.00", CStr(Valor("SELECT STRING_AGG(DISTINCT N.VL_TOTAL || '|' || I.VL_TOTAL || '|' || I.VL_SENAR, ';') FROM DBO.TBL_OUTRAS_NOTAS N " &
                                                         "JOIN DBO.TBL_OUTRAS_NOTAS_ITENS I ON I.CD_LANCAMENTO = N.CD_LANCAMENTO WHERE N.CD_TRANSFERENCIA_PRODUTOR = " & codigo)))
            ' Two notes are generated, one for each producer; the string above shows they are
            ' alike.
            Assert.Equal(2L, CLng(Valor("SELECT COUNT(*) FROM DBO.TBL_OUTRAS_NOTAS WHERE CD_TRANSFERENCIA_PRODUTOR = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Relatorio_de_contratos_filtra_situacao_tipo_e_soja_declarada_juntos()
        ' The report is reached through the main menu, which must be open for Pelo_Menu.
        Entrar()
        Dim f = Pelo_Menu(Of frmRelatorioContrato)("tsmContratos")
        Try
            CType(Campo(f, "cbxStatus"), ComboBox).SelectedIndex = 1
            CType(Campo(f, "cbxTipoContrato"), ComboBox).SelectedIndex = 1
            ' Index 1 in all three lists; the expected filter shows status index 1 becoming
            ' CD_STATUS = 1, type index 1 becoming NR_TIPO_CONTRATO = 0 and the Monsanto soy
            ' choice becoming NR_MONSANTO_SOJA = 1.
            CType(Campo(f, "cmb_Soja_Monsanto"), ComboBox).SelectedIndex = 1
            ' This report window is looked up among all open forms, and the new one is the one
            ' missing from this list.
            Dim antes = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().ToList()
            ' The Executar handler is called directly; DoEvents lets the report window finish
            ' opening.
            Chamar(f, "btn_Executar_Click", f, EventArgs.Empty)
            Application.DoEvents()
            Dim janela = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
            Dim relatorio = CType(janela.Viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            janela.Close()
            ' The filter reaches the report as a single string parameter named "filtros", each
            ' condition joined with a leading AND.
            Assert.Equal(" AND TBL_CEREAIS_CONTRATOS.CD_STATUS = 1 AND TBL_CEREAIS_CONTRATOS.NR_TIPO_CONTRATO = 0 AND (TBL_CEREAIS_CONTRATOS.NR_MONSANTO_SOJA = 1)",
                         CStr(relatorio.ParameterFields.Find("filtros").CurrentValue))
        Finally
            ' This screen came from the menu rather than Abrir, so it is closed directly.
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Cliente_gravado_com_CPF_mascarado_e_IE_isento()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Campo(f, "txt_Entidade").Text = "MARIA TESTE CONTRATOS"
            Campo(f, "txt_Fantasia").Text = "MARIA TESTE"
            ' Should the CPF be registered already (an earlier run), "Confirma Localizar o Cadastro?" is answered No,
            ' on leaving the field and again on saving.
            Dialogos.Responder(DialogResult.No, DialogResult.No)
            ' Typed without a mask; the screen applies the CPF mask when the field is left.
            Assert.True(Digitar(f, "txt_NrCNPJ", "11144477735"))
            Assert.Equal("111.444.777-35", Campo(f, "txt_NrCNPJ").Text)
            Campo(f, "txt_CEP").Text = "99010-000"
            Assert.True(Digitar(f, "txt_Cidade", Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'PASSO FUNDO'")))
            ' The city label joins the city and its state.
            Assert.Equal("PASSO FUNDO/RS", Campo(f, "lbl_Cidade").Text)
            Campo(f, "txt_Endereco").Text = "RUA DOS TESTES"
            Campo(f, "txt_Bairro").Text = "CENTRO"
            Campo(f, "txt_Numero").Text = "10"
            ' Index 0 for the producer and blocked invoicing lists, so neither is left unselected
            ' when saving.
            CType(Campo(f, "cmb_Produtor"), ComboBox).SelectedIndex = 0
            CType(Campo(f, "cmb_FaturamentoBloqueado"), ComboBox).SelectedIndex = 0

            Tecla(f, Variaveis.Cd_Salvar)

            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            ' No IE was typed; the save fills ISENTO, and the same value is stored.
            Assert.Equal("ISENTO", Campo(f, "txt_IE").Text)
            ' The CPF is stored in its masked form, the same form the other tests use to find
            ' producers by NR_CPFCNPJ.
            Assert.Equal("111.444.777-35", CStr(Valor("SELECT NR_CPFCNPJ FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
            Assert.Equal("ISENTO", CStr(Valor("SELECT NR_IE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub CNPJ_valido_e_mascarado_e_com_digito_errado_recusado()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            ' Digitar's result is not asserted; the field's mask and error text show the outcome.
            Digitar(f, "txt_NrCNPJ", "11222333000181")
            ' A valid CNPJ gets its mask and no error.
            Assert.Equal("11.222.333/0001-81", Campo(f, "txt_NrCNPJ").Text)
            Assert.Equal("", Erro(f, "txt_NrCNPJ"))
            Digitar(f, "txt_NrCNPJ", "11222333000182")
            ' Changing only the last check digit makes the number invalid; the message quotes it
            ' unmasked, as typed.
            Assert.Equal("O Número 11222333000182 é um CNPJ Informado é Inválido.", Erro(f, "txt_NrCNPJ"))
        Finally
            Fechar(f)
        End Try
    End Sub

End Class
