' Handles the events of the contracts form. Action shortcut keys are handled centrally in the
' form's KeyDown handler, and the toolbar buttons only send those same keys through SendKeys, so
' both routes run the same code. Field handlers filter keystrokes and show focus hints. Validating
' the quantity or unit value recalculates the amounts, copies the total into txtTotalRCV, re-runs
' any checked Funrural/Senar discount and reformats every numeric field. The entity field is
' looked up in TBL_ENTIDADES to fill its description and rates. A disabled btn_Editar is treated
' as an unsaved edit before searching and when closing.
Imports System.ComponentModel
Imports Mivorio.Empresarial.Entities
Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    'Atributos

    Private Sub Formata_Campos()
        ' Numeric fields are zeroed first because the Format calls below, and especially the CDbl
        ' on the unit value, expect numeric text. The unit value is the only field not formatted
        ' as "Standard", since its decimal count comes from the branch settings.
        Try
            ' DoEvents lets the status bar repaint before the formatting work starts.
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' Any blank or non-numeric text becomes 0. For example, "" in the quantity field ends
            ' up as 0 and is then shown as 0,00 by the Standard format below.
            If Not IsNumeric(txt_NrQuantidade.Text) Then
                txt_NrQuantidade.Text = 0
            End If
            If Not IsNumeric(txt_VlUnitario.Text) Then
                txt_VlUnitario.Text = 0
            End If
            If Not IsNumeric(txt_VlTotal.Text) Then
                txt_VlTotal.Text = 0
            End If
            If Not IsNumeric(txtAlFunrural.Text) Then
                txtAlFunrural.Text = 0
            End If
            If Not IsNumeric(txtValorFunrural.Text) Then
                txtValorFunrural.Text = 0
            End If
            If Not IsNumeric(txtAlSenar.Text) Then
                txtAlSenar.Text = 0
            End If
            If Not IsNumeric(txtValorSenar.Text) Then
                txtValorSenar.Text = 0
            End If
            If Not IsNumeric(txtAlRoyalties.Text) Then
                txtAlRoyalties.Text = 0
            End If
            If Not IsNumeric(txtValorRoyalties.Text) Then
                txtValorRoyalties.Text = 0
            End If
            If Not IsNumeric(txtTotalRCV.Text) Then
                txtTotalRCV.Text = 0
            End If
            If Not IsNumeric(txtValorUnitarioDevolucao.Text) Then
                txtValorUnitarioDevolucao.Text = 0
            End If
            If Not IsNumeric(txtValorFrete.Text) Then
                txtValorFrete.Text = 0
            End If

            txt_NrQuantidade.Text = Format(txt_NrQuantidade.Text, "Standard")
            txt_VlTotal.Text = Format(txt_VlTotal.Text, "Standard")
            txtAlFunrural.Text = Format(txtAlFunrural.Text, "Standard")
            txtValorFunrural.Text = Format(txtValorFunrural.Text, "Standard")
            txtAlSenar.Text = Format(txtAlSenar.Text, "Standard")
            txtValorSenar.Text = Format(txtValorSenar.Text, "Standard")
            txtAlRoyalties.Text = Format(txtAlRoyalties.Text, "Standard")
            txtValorRoyalties.Text = Format(txtValorRoyalties.Text, "Standard")
            txtTotalRCV.Text = Format(txtTotalRCV.Text, "Standard")
            txtValorUnitarioDevolucao.Text = Format(txtValorUnitarioDevolucao.Text, "Standard")
            txtValorFrete.Text = Format(txtValorFrete.Text, "Standard")

            ' The mask is built from _filial.CasasDecimaisValorUnitario. With 4 the mask is
            ' "#,#0.0000", so 1234.5 shows with four decimals and thousand grouping in the current
            ' culture.
            txt_VlUnitario.Text = Format(CDbl(txt_VlUnitario.Text), $"#,#0.{New String("0"c, _filial.CasasDecimaisValorUnitario)}")

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' Errors are reported with the method name appended so the message shows which handler
            ' failed.
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Libera_Form runs after the form has closed, whichever way the close was started.
    ''' </summary>
    Private Sub frm_Contratos_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Libera_Form(Me)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every branch requires Shift to be up, and each ends with Exit Sub, so one key press runs at
    ''' most one action. The toolbar buttons arrive here too, by way of SendKeys.
    ''' </summary>
    Private Sub frm_Contratos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = False Then
                e.Handled = False
                ' Novo(0) resets the form for a new record, and focus then goes to the entity
                ' field if it is editable.
                Novo(0)
                If txt_Entidade.Enabled = True Then
                    txt_Entidade.Focus()
                End If
                Exit Sub
            End If
            If e.KeyCode = Cd_Salvar And e.Shift = False Then
                e.Handled = False
                Gravar(0)
                Exit Sub
            End If
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                ' Applies only to users with edit permission while btn_Editar is disabled, meaning
                ' a record is being edited. If the current code exists in TBL_CEREAIS_CONTRATOS,
                ' the user is offered a save. Answering No discards the pending field errors
                ' instead.
                If _usuarioPremissao.Alterar AndAlso Not btn_Editar.Enabled Then
                    If Verifica_Localizar(txtCodigo.Text, "TBL_CEREAIS_CONTRATOS", "CD_CONTRATO", 0) = True Then
                        If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                            Gravar(0)
                        Else
                            frm_Principal.ErrorProvider.Clear()
                        End If
                    End If
                End If
                ' If any field error is still showing, for example because the save did not pass
                ' validation, the search is abandoned and the user stays on the record.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                    Exit Sub
                Else
                    ' frm_Nome tells the search form which form opened it. Localizar then loads
                    ' whatever record the search selected.
                    frm_Nome = Me.Name
                    Centra_Pesquisa(frm_PesqContratos, Me.Name)
                    Localizar()
                    Exit Sub
                End If
            End If
            If e.KeyCode = Cd_Imprimir And e.Shift = False Then
                e.Handled = False
                Relatorio()
                Exit Sub
            End If
            If e.KeyCode = Cd_Editar And e.Shift = False Then
                e.Handled = False
                Alterar()
                Exit Sub
            End If
            If e.KeyCode = Cd_Excluir And e.Shift = False Then
                e.Handled = False
                Excluir()
                Exit Sub
            End If
            If e.KeyCode = Cd_Cancelar And e.Shift = False Then
                e.Handled = False
                ' Focus moves to the entity field before Cancelar runs.
                If txt_Entidade.Enabled = True Then
                    txt_Entidade.Focus()
                End If
                Cancelar()
                Exit Sub
            End If
            If e.KeyCode = Cd_InfoTab And e.Shift = False Then
                e.Handled = False
                ' Shows table information for the contracts table and its SEL_ view.
                Informacao_Tabelas(Me, "TBL_CEREAIS_CONTRATOS", "SEL_CEREAIS_CONTRATOS")
                Exit Sub
            End If
            If e.KeyCode = Cd_Sair And e.Shift = False Then
                e.Handled = False
                Close()
                Exit Sub
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Contratos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter_Tab receives every key press that reaches the form-level handler.
            Enter_Tab(Me, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_OBS_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_OBS.GotFocus
        ComFocus(txt_OBS, "Observações.", 0)
    End Sub

    ''' <summary>
    ''' Enter in the observations field asks for confirmation and then saves. The default button is
    ''' No, so pressing Enter again does not save by accident.
    ''' </summary>
    Private Sub txt_OBS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_OBS.KeyDown
        If e.KeyCode = Keys.Enter Then
            If MsgBox("Confirma Gravar?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                Gravar(0)
            End If
        End If
    End Sub

    Private Sub txt_OBS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_OBS.KeyPress
        ' Letras may replace the typed character before it reaches the text box.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_OBS_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_OBS.LostFocus
        SemFocus(txt_OBS, 1)
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The change history opens only when txtCodigo holds a number, that is, when a record code
        ' is present.
        If IsNumeric(txtCodigo.Text) Then
            frm_Nome = Me.Name
            Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            ' Looks up the key name assigned to the action code and sends it in braces, such as
            ' "{F2}" if that is the configured key. The form's KeyDown then runs the real action,
            ' so button and key cannot drift apart.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' frm_Chamou is recorded before the key is sent, so the search path knows this form
            ' started it.
            frm_Chamou = Me.Name
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Contratos_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' A positive Codigo_Pesquisado means a contract code was handed to this form, and it
            ' is loaded once the form is visible.
            If Codigo_Pesquisado > 0 Then
                Localizar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Contratos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Set-up order matters: icons and saved settings load first, and Cria_TxtFoco runs
            ' before Novo(0) clears the fields.
            Dicas_BarraMenu(Me, bar_Menu)

            CarregarIcones()

            Carrega_Configuracoes_Formulario(Me)

            Cria_TxtFoco(Me)

            Novo(0)

            ' The TabOrder object is not kept; it is created only for the work its constructor
            ' does on this form.
            Dim tabOrder As New Mivorio.FormBase.TabOrder(Me)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Contratos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Users without edit permission are never prompted or held back here.
            If _usuarioPremissao.Alterar Then
                If Not btn_Editar.Enabled Then
                    ' The default button is Cancel. Cancel keeps the form open and skips the error
                    ' check. Yes saves first. No drops the pending errors and, when the MDI parent
                    ' is closing, disposes this form straight away.
                    Select Case MsgBox(Me.Text & " não salvo." & vbCr & "Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3 + MsgBoxStyle.YesNoCancel, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            Gravar(0)
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                MyBase.Dispose()
                            End If
                    End Select
                End If
                ' Reached after Yes or No. Closing is cancelled while any error marker remains,
                ' for instance when the save left a field invalid.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_NrQuantidade_GotFocus(sender As Object, e As System.EventArgs) Handles txt_NrQuantidade.GotFocus
        ComFocus(txt_NrQuantidade, "Informe a Quantidade.", 0)
    End Sub

    Private Sub txt_NrQuantidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrQuantidade.KeyPress
        ' The character is passed to NumerosD as its code and converted back, so NumerosD decides
        ' which keys the quantity field accepts.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_NrQuantidade_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_NrQuantidade.LostFocus
        SemFocus(txt_NrQuantidade, 1)
    End Sub

    ''' <summary>
    ''' An empty quantity shows an error and takes focus back, without setting e.Cancel. Otherwise
    ''' CalcularValores must run first so txt_VlTotal holds the new total before it is copied and
    ''' the discounts are re-applied.
    ''' </summary>
    Private Sub txt_NrQuantidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrQuantidade.Validating
        Try
            If txt_NrQuantidade.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_NrQuantidade, "Campo quantidade é Obrigatório.")
                txt_NrQuantidade.Focus()
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_NrQuantidade, "")
                CalcularValores()
                txtTotalRCV.Text = txt_VlTotal.Text 'Passado aqui por questões de performance
                VerificarDescontoSelecionado()
                Formata_Campos()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_VlUnitario_GotFocus(sender As Object, e As System.EventArgs) Handles txt_VlUnitario.GotFocus
        ComFocus(txt_VlUnitario, "Informe o Valor Unitário.", 0)
    End Sub

    Private Sub txt_VlUnitario_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_VlUnitario.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_VlUnitario_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_VlUnitario.LostFocus
        SemFocus(txt_VlUnitario, 1)
    End Sub

    ''' <summary>
    ''' Works like the quantity handler, and also resets the values the royalty discount uses.
    ''' </summary>
    Private Sub txt_VlUnitario_Validating(sender As Object, e As CancelEventArgs) Handles txt_VlUnitario.Validating
        Try
            If txt_VlUnitario.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_VlUnitario, "Campo valor unitário é Obrigatório.")
                txt_VlUnitario.Focus()
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_VlUnitario, "")
                CalcularValores()
                txtTotalRCV.Text = txt_VlTotal.Text 'Passado aqui por questões de performance
                ' The new total becomes the base for the royalty discount, and _descontouRoyaltie
                ' is set to False so the discount can be applied again on the new amount. The
                ' quantity handler leaves both of these unchanged.
                _valorTotalContrato = CDbl(txtTotalRCV.Text) 'Configura o Valor Total do Contrato, para o descontou Royaltie
                _descontouRoyaltie = False
                VerificarDescontoSelecionado()
                Formata_Campos()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Calls the checkbox handlers directly, with Nothing as the event arguments, so only the
    ''' discounts that are already checked are recalculated against the new totals. Those handlers
    ''' must not rely on e.
    ''' </summary>
    Private Sub VerificarDescontoSelecionado()
        If chkGerarDescontoFunrural.Checked Then
            chkGerarDesconto_CheckedChanged(Me, Nothing)
        End If
        If chkGerarDescontoSenar.Checked Then
            chkGerarDescontoSenar_CheckedChanged(Me, Nothing)
        End If
    End Sub

    Private Sub txt_Entidade_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Entidade.GotFocus
        ComFocus(txt_Entidade, "Código da Entidade.", 1)
    End Sub

    Private Sub txt_Entidade_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Entidade.LostFocus
        SemFocus(txt_Entidade, 1)
    End Sub

    Private Sub txt_Entidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Entidade.KeyPress
        ' Uses Numeros, not the NumerosD filter used by the value fields.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Entidade_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Entidade.KeyDown
        Try
            ' The search key on this field opens the entity lookup, just as clicking btn_Entidade
            ' does.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Entidade_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' A blank entity code shows an error and clears the dependent name, production unit and
    ''' Funrural rate, without cancelling validation.
    ''' </summary>
    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        Try
            If txt_Entidade.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código da Entidade é Obrigatória.")
                lbl_Entidade.Text = ""
                txtUnidadeProdutiva.Text = ""
                lblUnidadeProdutiva.Text = ""
                txtAlFunrural.Text = "0,00"
            Else
                ' If the text equals txt_DescCampo, the handler returns at once, so the lookup and
                ' the resets below do not run.
                If txt_Entidade.Text = txt_DescCampo Then
                    Exit Sub
                End If
                If IsNumeric(txt_Entidade.Text) Then
                    Dim TbEntidade As New ADODB.Recordset
                    Dim Ssql As String
                    ' A client-side cursor makes RecordCount an accurate count for the check
                    ' below.
                    TbEntidade.ActiveConnection = CnBanco
                    TbEntidade.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' CLng turns the text into a whole number before it is put into the SQL. For
                    ' example, "007" is sent as 7. A value too large for Long throws, and the
                    ' outer Catch reports it. Only active entities (X_ATIVO = 1) match.
                    Ssql = "SELECT CD_ENTIDADE, DS_ENTIDADE, AL_FUNRURAL, AL_SENAR FROM DBO.TBL_ENTIDADES WHERE X_ATIVO = 1 And CD_ENTIDADE = " & CLng(txt_Entidade.Text)
                    TbEntidade.Open(Ssql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Ssql = String.Empty
                    Try
                    ' When no active entity has this code, the rate and balances are cleared and
                    ' e.Cancel keeps focus on the field until it is corrected.
                    If TbEntidade.RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Nenhuma Entidade com este Código.")
                        txtAlFunrural.Text = "0,00"
                        LimparSaldos()
                        e.Cancel = True
                    Else
                        lbl_Entidade.Text = TbEntidade.Fields("DS_ENTIDADE").Value
                        ' The entity's Funrural and Senar rates are applied before InformarSaldos
                        ' runs. The production unit is cleared on every successful lookup.
                        AtribuirValoresAliquota(TbEntidade.Fields("AL_FUNRURAL").Value, TbEntidade.Fields("AL_SENAR").Value)
                        InformarSaldos()
                        Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
                        txtUnidadeProdutiva.Text = ""
                    End If
                    Finally
                    ' The recordset is closed even if reading a field or filling the controls
                    ' throws.
                    TbEntidade.Close()
                    TbEntidade = Nothing
                    End Try
                Else
                    ' Non-numeric text gets the required-field error and clears the entity name,
                    ' but validation is not cancelled.
                    lbl_Entidade.Text = ""
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código da Entidade é Obrigatório.")
                End If
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
