Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos

''' <summary>
''' Members of the contract screen that the other parts call but the first commit did not hold:
''' field enabling, the balance check, the fiscal note descriptions, the producing-unit search and
''' the status buttons.
''' </summary>
Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables the fields for typing when habilitar is set. The status panel shows for a saved
    ''' contract only, and the status buttons follow the user's Alterar right on a saved contract.
    ''' </summary>
    Private Sub HabilitarCampos(Optional habilitar As Boolean = False)
        If habilitar Then Habilita_Campo(Campo_Habilitado, Me)
        pnlStatus.Visible = IsNumeric(txtCodigo.Text)
        btnAtualizarStatus.Enabled = IsNumeric(txtCodigo.Text) AndAlso _usuarioPremissao.Alterar
        btnVoltarStatus.Enabled = btnAtualizarStatus.Enabled
    End Sub

    ''' <summary>
    ''' A quantity above the producer's available balance needs a credit authorization, asked for
    ''' as the transfer screen asks it. A saved contract is not asked again.
    ''' </summary>
    Private Function ValidarSaldo() As Boolean
        If _contratoRcv.Codigo > 0 Then Return True
        If cmb_Tipo_Contrato.SelectedIndex <> Enumeradores.TipoContrato.Compra Then Return True
        If CDbl(txt_NrQuantidade.Text) <= _saldoDisponivel Then Return True

        If MsgBox("O valor Quantidade é maior que o valor Saldo." & vbCrLf &
            "Deseja autorizar?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
            frm_Chamou = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(My.Forms.frm_Autoriza_Credito)
            Return X_Autorizou_Credito
        End If
        Return False
    End Function

    Private Function RetornarDescricaoNota(codigoContrato As String, tipoNota As TipoNotaContrato) As String
        If Not IsNumeric(codigoContrato) Then Return ""
        Return _contratoRepositorio.ObterDescricaoNota(CInt(codigoContrato), tipoNota)
    End Function

    Private Function RetornarDescricaoNotaProdutor(codigoContrato As String) As String
        Dim descricao = RetornarDescricaoNota(codigoContrato, TipoNotaContrato.Produtor)
        Return If(descricao = "", "", $"NF Produtor: {descricao}")
    End Function

    Private Function RetornarDescricaoNotaDevolucao(codigoContrato As String) As String
        Dim descricao = RetornarDescricaoNota(codigoContrato, TipoNotaContrato.Devolucao)
        Return If(descricao = "", "", $"NF Devolução: {descricao}")
    End Function

    Private Function RetornarDescricaoContraNota(codigoContrato As String) As String
        Dim descricao = RetornarDescricaoNota(codigoContrato, TipoNotaContrato.ContraNota)
        Return If(descricao = "", "", $"Contra Nota: {descricao}")
    End Function

    ''' <summary>The producing units of the contract's entity, one to be chosen.</summary>
    Private Sub ChamarFormularioPesquisaUnidadeProdutiva()
        Dim config = New ParametrosPesquisa With {
                .tituloFormulario = "Pesquisa de Unidade Produtiva"
            }

        config.AdicionarColunaGrid("Código", "CD_ID", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Descrição", "DS_DESCRICAO", False, 450, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Inscrição Produtor", "DS_INSCRICAOPRODUTOR", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Endereço", "DS_ENDERECO", True, 250, True, True, DataGridViewContentAlignment.NotSet)

        config.tabelaPesquisa = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
        config.sqlPesquisa = "SELECT CD_ID, DS_DESCRICAO, DS_INSCRICAOPRODUTOR, DS_ENDERECO FROM TBL_CLIENTES_INSCRICOES_PRODUTOR "
        config.filtroSqlPesquisa = $"CD_ENTIDADE = {CLng(txt_Entidade.Text)}"

        Codigo_Pesquisado = 0
        Dim pesquisa = New frmPesquisaPadraoPraticagem(config)
        pesquisa.ShowDialog()
        pesquisa.Dispose()
    End Sub

    ''' <summary>
    ''' Moves the contract one status ahead. Reaching Finalizado invoices it: a purchase contract
    ''' takes the producer's fiscal note, the royalty is taken off the contract value, the
    ''' instalments are generated when there are none and the payable title is posted.
    ''' </summary>
    Private Sub btnAtualizarStatus_Click(sender As Object, e As EventArgs) Handles btnAtualizarStatus.Click
        Try
            If Not IsNumeric(txtCodigo.Text) OrElse Not ValidarStatus() Then Exit Sub

            Dim statusAnterior = ed_Status.Text
            AtualizarStatusAvancar()
            If ed_Status.Text = statusAnterior Then Exit Sub

            If ed_Status.Text = CStr(CInt(Enumeradores.StatusContratoRcv.Finalizado)) Then
                If cmb_Tipo_Contrato.SelectedIndex = Enumeradores.TipoContrato.Compra Then
                    Dim notaProdutor = ObterInformacoesNotaFiscalProdutor()
                    If notaProdutor Is Nothing Then
                        ed_Status.Text = statusAnterior
                        Exit Sub
                    End If
                    _contratoRepositorio.GravarNotaFiscalProdutor(CInt(txtCodigo.Text), notaProdutor)
                End If

                If IsNumeric(txtValorRoyalties.Text) AndAlso CDbl(txtValorRoyalties.Text) > 0 Then
                    AtualizaValorContratoRoyalties()
                End If

                If Not ExisteParcelasGeradas() Then
                    GerarParcelasAutomaticamente()
                End If

                GerarContasAPagar()
            End If

            AlterarStatus(CInt(ed_Status.Text))

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Moves a contract awaiting invoicing back to pending.</summary>
    Private Sub btnVoltarStatus_Click(sender As Object, e As EventArgs) Handles btnVoltarStatus.Click
        Try
            If Not IsNumeric(txtCodigo.Text) OrElse Not ValidarStatus() Then Exit Sub

            Dim statusAnterior = ed_Status.Text
            AtualizarStatusVoltar()
            If ed_Status.Text = statusAnterior Then Exit Sub

            AlterarStatus(CInt(ed_Status.Text))

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the contract once the user gives the reason (frmMotivoCancelamento writes it). Its
    ''' payable titles, none of them settled, are removed.
    ''' </summary>
    Private Sub btnCancelarFaturamento_Click(sender As Object, e As EventArgs) Handles btnCancelarFaturamento.Click
        Try
            If Not IsNumeric(txtCodigo.Text) OrElse Not ValidarStatusCancelamento() Then Exit Sub

            informouMotivoCancelamento = False
            frmMotivoCancelamento.ShowDialog() : frmMotivoCancelamento.Dispose()
            If Not informouMotivoCancelamento Then Exit Sub

            _contratoRepositorio.ExcluirContasAPagar(CInt(txtCodigo.Text))
            AlterarStatus(Enumeradores.StatusContratoRcv.Cancelado)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
