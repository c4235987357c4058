Imports ADODB

Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

#Region "Gravar / Excluir"

    ''' <summary>
    ''' Deletes the report shown on the form, or drops an entry that was never saved, and in both
    ''' cases resets the form with Novo(2). It is reached from the Cd_Excluir branch of the form's
    ''' KeyDown. btn_Excluir_Click triggers that branch by sending the same key, so the button and
    ''' the shortcut share one path.
    ''' </summary>
    Private Sub Excluir()
        Try
            ' Returning while btn_Excluir is disabled makes the keyboard shortcut obey the same
            ' enabled state as the toolbar button. Without this check the key would reach this
            ' method on its own.
            If btn_Excluir.Enabled = False Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            ' DoEvents lets the status bar repaint with the waiting text before the modal prompt
            ' below blocks the thread.
            System.Windows.Forms.Application.DoEvents()

            ' A numeric lbl_Cod means the report already exists in TBL_AVIACAO_RELATORIO_APLICACAO
            ' under that CD_RELATORIO. Any other text means the form holds an unsaved entry and
            ' there is no row to remove.
            If IsNumeric(lbl_Cod.Text) = True Then
                ' DefaultButton2 makes No the default answer, so pressing Enter on the prompt
                ' keeps the report. Answering No returns before the status is reset, so the
                ' waiting text stays on the status bar.
                If MsgBox("Confirma Exclusão do Relatório : " & txt_Numero_Relatorio.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

                ' The delete runs directly on the shared connection instead of through
                ' TbRelatorioAplicacao. The code placed in the WHERE clause was checked as numeric
                ' just above.
                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO WHERE (CD_RELATORIO = " & lbl_Cod.Text & ")")
            Else
                ' For an unsaved entry only a cancel confirmation is asked, again with No as the
                ' default. Answering No keeps everything typed so far.
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            End If
            ' Novo(2) clears the form after both a delete and a cancelled entry. Focus then
            ' returns to the report number only if that field is enabled after the reset.
            Call Novo(2)
            If txt_Numero_Relatorio.Enabled = True Then txt_Numero_Relatorio.Focus()
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            ' MethodInfo inherits the shared GetCurrentMethod from MethodBase, so the message
            ' names this method just as the MethodBase calls elsewhere on the form do.
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the mandatory fields and writes every field of the form into TbRelatorioAplicacao, as
    ''' a new row or over the current one. After an insert it reads back the new code, and then it
    ''' reloads the form with Localizar. Comando 0 also calls Controla_Botoes(4); every call shown
    ''' here passes 0. Callers include the Cd_Salvar key, the Enter key on txt_Valor_Desconto, the
    ''' search key and the Yes answer when the form closes.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' A disabled btn_Salvar stops every route into the save, not only the button, because
            ' all of them call this method.
            If btn_Salvar.Enabled = False Then Exit Sub
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' All checks run before any result is read, so one attempt flags every missing field
            ' at once instead of stopping at the first. Only these codes and the release date are
            ' required. Executor, pilot, responsible and team are optional and are handled further
            ' down.
            If IsNumeric(txt_Numero_Relatorio.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Numero_Relatorio, "Número do Relatório é Obrigatório.")
            If IsNumeric(ed_Filial.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, ed_Filial, "Código da Filial é Obrigatório.")
            If IsNumeric(txt_Cliente.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cliente, "Código do Cliente é Obrigatório.")
            If IsNumeric(txt_Cultura.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cultura, "Código da Cultura é Obrigatório.")
            If IsNumeric(txt_Aeronave.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Aeronave, "Código da Aeronave é Obrigatório.")
            If IsNumeric(txt_Servico.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Servico, "Código do Serviço é Obrigatório.")
            If IsNumeric(txt_Tipo_Servico.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Tipo_Servico, "Código do Tipo do Serviço é Obrigatório.")
            If IsNumeric(txt_Produto.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            If IsNumeric(txt_Safra.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "O Código da Safra é Obrigatório.")
            ' IsDate accepts any text the current culture can read as a date. CDate further down
            ' converts the same text, so both follow the same rules.
            If IsDate(txt_Data_Lancamento.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Data_Lancamento, "Data Lancameto é Obrigatório.")

            ' Verifica_ErrorProvider receives the whole form and the shared provider. So an error
            ' left earlier by a field's Validating handler, such as an unknown client code, can
            ' block the save just like the checks above. When it returns True nothing is written,
            ' and Seta_Foco_Erro moves focus to a flagged control.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
            Else
                frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
                ' Formata_Campos runs before the numeric texts are read, so the CDbl conversions
                ' below see its output. The hour and value fields are not among the required
                ' checks. If one still holds non-numeric text, CDbl throws and the Catch cancels
                ' the pending row.
                Call Formata_Campos()
                With TbRelatorioAplicacao
                    ' The recordset is opened only once and then reused. It gets its connection
                    ' and client cursor in the Load handler, since Open passes no connection here.
                    ' When it is already open, the fields below are written to whatever row is
                    ' current.
                    If .State = ADODB.ObjectStateEnum.adStateClosed Then
                        .Open("SELECT TBL_AVIACAO_RELATORIO_APLICACAO.* FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO WHERE (CD_RELATORIO = 0)", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                    End If

                    ' Only a form without a numeric code adds a row, so CD_USUARIO and DT_CADASTRO
                    ' are set once, at creation. Everything after End If is written on both
                    ' inserts and edits.
                    If IsNumeric(lbl_Cod.Text) = False Then
                        .AddNew()
                        .Fields("CD_USUARIO").Value = Codigo_Usuario
                        .Fields("DT_CADASTRO").Value = Busca_DataHora_Servidor(1)
                    End If

                    ' The updating user and the company are rewritten on every save, so they
                    ' reflect the latest save rather than the creation.
                    .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                    .Fields("CD_EMPRESA").Value = Codigo_Empresa
                    .Fields("CD_FILIAL").Value = ed_Filial.Text
                    .Fields("NR_RELATORIO_APLICACAO").Value = txt_Numero_Relatorio.Text
                    ' CD_STATUS is not checked in this method; only the Validating handler of
                    ' ed_Status holds it to 1 or 2.
                    .Fields("CD_STATUS").Value = ed_Status.Text
                    .Fields("CD_CLIENTE").Value = txt_Cliente.Text
                    .Fields("CD_CULTURA").Value = txt_Cultura.Text
                    .Fields("CD_AERONAVE").Value = txt_Aeronave.Text
                    .Fields("CD_SERVICO").Value = txt_Servico.Text
                    .Fields("CD_TIPO").Value = txt_Tipo_Servico.Text
                    .Fields("CD_PRODUTO").Value = txt_Produto.Text
                    .Fields("CD_SAFRA").Value = txt_Safra.Text

                    ' Each optional code is stored when numeric and set to DBNull otherwise, so
                    ' clearing the field on the form clears the column instead of raising an
                    ' error. Valida_Entidade, which checks executor, pilot and responsible,
                    ' likewise lets a blank field pass.
                    If IsNumeric(txt_Executor.Text) = True Then .Fields("CD_EXECUTOR").Value = txt_Executor.Text Else .Fields("CD_EXECUTOR").Value = DBNull.Value
                    If IsNumeric(txt_Piloto.Text) = True Then .Fields("CD_PILOTO").Value = txt_Piloto.Text Else .Fields("CD_PILOTO").Value = DBNull.Value
                    If IsNumeric(txt_Responsavel.Text) = True Then .Fields("CD_RESPONSAVEL").Value = txt_Responsavel.Text Else .Fields("CD_RESPONSAVEL").Value = DBNull.Value
                    If IsNumeric(txt_Equipe.Text) = True Then .Fields("CD_EQUIPE").Value = txt_Equipe.Text Else .Fields("CD_EQUIPE").Value = DBNull.Value

                    ' CDbl reads the text with the current culture's separators. For example,
                    ' under a culture that uses a decimal comma, "1250,5" becomes 1250.5.
                    .Fields("HR_INICIAL_HORIMETRO").Value = CDbl(txt_Hora_Inicial_Horimetro.Text)
                    .Fields("HR_FINAL_HORIMETRO").Value = CDbl(txt_Hora_Final_Horimetro.Text)
                    ' NR_TOTAL_HORAS is taken from the text box as it stands. The two horimeter
                    ' readings are subtracted only when txt_Numero_Total_Horas gains focus, not
                    ' here.
                    .Fields("NR_TOTAL_HORAS").Value = CDbl(txt_Numero_Total_Horas.Text)
                    .Fields("NR_HECTARES").Value = CDbl(txt_Numero_Hectares.Text)
                    .Fields("NR_QUANTIDADE_HEC_VEICULANTE").Value = CDbl(txt_Numero_Quantidade_Hectares_Veiculante.Text)
                    ' txt_Desconto goes to PR_DESCONTO and txt_Valor_Desconto to VL_DESCONTO, two
                    ' separate columns.
                    .Fields("PR_DESCONTO").Value = CDbl(txt_Desconto.Text)
                    .Fields("VL_UNITARIO").Value = CDbl(txt_Valor_Unitario.Text)
                    .Fields("VL_DESCONTO").Value = CDbl(txt_Valor_Desconto.Text)
                    .Fields("VL_TOTAL").Value = CDbl(txt_Valor_Total.Text)

                    ' The release date has already passed IsDate above, so CDate on the same text
                    ' does not fail on format.
                    .Fields("DT_LANCAMENTO").Value = CDate(txt_Data_Lancamento.Text)
                    .Fields("DS_PISTA_USO").Value = txt_Pista_Uso.Text
                    .Fields("DS_VEICULANTE").Value = txt_Veiculante.Text
                    .Fields("DS_OBS").Value = txt_Obs.Text
                    ' DT_ATUALIZACAO is refreshed on every save. It uses a different argument to
                    ' Busca_DataHora_Servidor than DT_CADASTRO does.
                    .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)

                    ' Update commits the new or edited row. If this call or any assignment above
                    ' throws, the Catch runs CancelUpdate. That keeps the failed edit from staying
                    ' pending on the reused recordset until the next save.
                    .Update()
                End With

                frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

                ' Only Comando 0 calls Controla_Botoes(4); any other value would save without that
                ' call.
                If Comando = 0 Then
                    Call Controla_Botoes(4)
                End If

                ' After an insert lbl_Cod is still not numeric, so the generated code is read back
                ' with Busca_Identity for the table; this has to come after Update. The Enter
                ' handler on txt_Valor_Desconto checks lbl_Cod again after Gravar, and it relies
                ' on this step before offering the flight hours.
                If IsNumeric(lbl_Cod.Text) = False Then
                    lbl_Cod.Text = Busca_Identity("TBL_AVIACAO_RELATORIO_APLICACAO")
                End If

                ' Codigo_Pesquisado takes the saved code just before Localizar reloads the form.
                ' The Shown handler likewise calls Localizar only after checking
                ' Codigo_Pesquisado.
                Codigo_Pesquisado = lbl_Cod.Text

                Call Localizar()
                frm_Principal.st_Status.Text = "Pronto."
            End If
        Catch Ex As Exception
            ' CancelUpdate discards a pending AddNew or field edits on TbRelatorioAplicacao before
            ' the error is reported.
            TbRelatorioAplicacao.CancelUpdate()
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Eventos do Formulário"

    ''' <summary>
    ''' Runs the form setup calls first. It then gives TbRelatorioAplicacao its connection and
    ''' client cursor location, and last calls Novo(0) so the form starts empty.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)

            Call Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            ' Gravar opens this recordset without passing a connection, so it depends on the
            ' connection set here. The cursor location must also be set before that first Open.
            With TbRelatorioAplicacao
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Call Novo(0)
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the report as soon as the form is first shown, but only when frm_Nome is
    ''' "CHAMOU_CADASTRO" and Codigo_Pesquisado is positive. Any other frm_Nome leaves the form as
    ''' Load prepared it.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            Select Case frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Codigo_Pesquisado > 0 Then
                        Call Localizar()
                    End If
            End Select
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only users whose TbPermissoes row has X_ALTERAR set to True are asked anything, and only
    ''' while btn_Editar is disabled. The three-button prompt defaults to Cancel, so pressing Enter
    ''' keeps the form open.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                If btn_Editar.Enabled = False Then
                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.DefaultButton3 + MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            ' Cancel keeps the form open and skips the error check below.
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            ' Gravar can fail validation and mark controls on the provider. In
                            ' that case the check after End Select keeps the form open.
                            Call Gravar(0)
                        Case MsgBoxResult.No
                            ' No discards the errors on the shared provider so they do not block
                            ' the close.
                            frm_Principal.ErrorProvider.Clear()
                            ' When the MDI parent is closing, the form is disposed directly after
                            ' No.
                            If e.CloseReason = CloseReason.MdiFormClosing Then MyBase.Dispose()
                    End Select
                End If
                ' Runs after Yes or No. After a failed Gravar, the remaining errors cancel the
                ' close; after No, the provider was just cleared. Users without X_ALTERAR skip
                ' both the prompt and this check, so their close is not cancelled here.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Routes every form command by its key code. The toolbar buttons below send the same keys
    ''' through SendKeys, so mouse and keyboard reach the same branches. Each branch needs Shift
    ''' released and ends with Exit Sub, so one key press runs at most one command.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' e.Shift is a Boolean compared with 0, which is true when Shift is not held, so Shift
            ' plus the same key falls through. e.Handled = False leaves the key free for the
            ' focused control as well.
            If e.KeyCode = Cd_Novo And e.Shift = 0 Then
                e.Handled = False
                Call Novo(0)
                If txt_Numero_Relatorio.Enabled = True Then txt_Numero_Relatorio.Focus()
                Exit Sub
            End If

            If e.KeyCode = Cd_Salvar And e.Shift = 0 Then
                e.Handled = False
                Call Gravar(0)
                Exit Sub
            End If

            ' Before the search opens, a user with X_ALTERAR whose form is in edit mode
            ' (btn_Editar disabled) may be offered a save. The offer appears only when
            ' Verifica_Localizar returns True for the current code; answering No clears the shared
            ' provider instead.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If Verifica_Localizar(lbl_Cod.Text, "TBL_AVIACAO_RELATORIO_APLICACAO", "CD_RELATORIO", 0) = True Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Call Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If

                ' Errors left by a failed save or by field validation keep the search from
                ' opening.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then Exit Sub
                ' frm_Nome is set to this form's name before the search screen is opened, and
                ' Localizar is called right after Centra_Pesquisa.
                frm_Nome = Me.Name
                Call Centra_Pesquisa(frm_PesqAviacao_Relatorio_Aplicacao, Me.Name)
                Call Localizar()

                Exit Sub
            End If

            If e.KeyCode = Cd_Imprimir And e.Shift = 0 Then
                e.Handled = False
                Call Relatorio()
                Exit Sub
            End If

            If e.KeyCode = Cd_Editar And e.Shift = 0 Then
                e.Handled = False
                Call Alterar()
                Exit Sub
            End If

            If e.KeyCode = Cd_Excluir And e.Shift = 0 Then
                e.Handled = False
                Call Excluir()
                Exit Sub
            End If

            ' Focus goes to the report number before Cancelar runs.
            If e.KeyCode = Cd_Cancelar And e.Shift = 0 Then
                e.Handled = False
                If txt_Numero_Relatorio.Enabled = True Then txt_Numero_Relatorio.Focus()
                Call Cancelar()
                Exit Sub
            End If

            If e.KeyCode = Cd_InfoTab And e.Shift = 0 Then
                e.Handled = False
                ' The table name and the view name are passed together to the information screen.
                Informacao_Tabelas(Me, "TBL_AVIACAO_RELATORIO_APLICACAO", "SEL_AVIACAO_RELATORIO_APLICACAO")
                Exit Sub
            End If

            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                ' Close raises FormClosing, so the Sair key gets the same save prompt as closing
                ' the window.
                Me.Close()
                Exit Sub
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Aviacao_Relatorio_Aplicacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter_Tab sees every key press the form receives. Enter in txt_Valor_Desconto does
            ' not reach it, because that field's KeyDown sets SuppressKeyPress.
            Call Enter_Tab(Me, e)
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Barra de Menu"

    ''' <summary>
    ''' Each toolbar button only sends the key bound to its command, wrapped in the braces SendKeys
    ''' expects, so the work happens in the form's KeyDown. For example, a key description of F2 is
    ''' sent as "{F2}".
    ''' </summary>
    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' frm_Chamou is set only on this button path; the Cd_Pesquisar branch of KeyDown sets
            ' frm_Nome instead.
            frm_Chamou = Me.Name
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The change-history search opens only for a report with a numeric code. As before every
        ' search from this form, frm_Nome is set to the form's name first.
        If IsNumeric(lbl_Cod.Text) = True Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Detalhamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Detalhamento.Click
        Try
            ' The flight hours belong to a saved report, so the items screen opens only once the
            ' report has its code. It is a dialog: disposed once closed, so the next opening starts anew.
            If IsNumeric(lbl_Cod.Text) = False Then Exit Sub
            ' frm_Nome is set first, as for every lookup opened from this form.
            frm_Nome = Me.Name
            Call Centra_Detalhamento(frm_Aviacao_Relatorio_Aplicacao_Hora_Voo)
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Campos"

    ''' <summary>
    ''' ComFocus gets 0 for the report number and the status, and 1 for the code fields that have a
    ''' lookup key.
    ''' </summary>
    Private Sub txt_Numero_Relatorio_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Numero_Relatorio.GotFocus
        Call ComFocus(txt_Numero_Relatorio, "Número do Relatório de Aplicação.", 0)
    End Sub

    Private Sub txt_Numero_Relatorio_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Numero_Relatorio.KeyPress
        ' Code fields filter keys through Numeros, while the hour and value fields use NumerosD.
        ' In both cases each keystroke is replaced by the character whose code the filter returns.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Numero_Relatorio_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Numero_Relatorio.LostFocus
        Call SemFocus(txt_Numero_Relatorio, 1)
    End Sub

    ''' <summary>
    ''' A blank number marks the error and returns, and the txt_DescCampo text returns without
    ''' touching the provider. e.Cancel is never set, so focus can still move on; Gravar checks the
    ''' number again before saving.
    ''' </summary>
    Private Sub txt_Numero_Relatorio_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Numero_Relatorio.Validating
        Try
            If Trim(txt_Numero_Relatorio.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Numero_Relatorio, "O Número do Relatório é Obrigatório.")
                Exit Sub
            End If

            If txt_Numero_Relatorio.Text = txt_DescCampo Then Exit Sub

            ' An empty message clears the error for this control.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Numero_Relatorio, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub ed_Status_GotFocus(sender As Object, e As System.EventArgs) Handles ed_Status.GotFocus
        Call ComFocus(ed_Status, "Status: 1 - Pendente, 2 - Concluído.", 0)
    End Sub

    Private Sub ed_Status_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ed_Status.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub ed_Status_LostFocus(sender As Object, e As System.EventArgs) Handles ed_Status.LostFocus
        Call SemFocus(ed_Status, 1)
    End Sub

    ''' <summary>
    ''' Unlike the other fields, an invalid status cancels the focus change. The user stays in the
    ''' field until it holds 1 or 2.
    ''' </summary>
    Private Sub ed_Status_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ed_Status.Validating
        Try
            If ed_Status.Text = txt_DescCampo Then Exit Sub

            ' 1 and 2 are the only status codes; Verifica_Status shows their description.
            If ed_Status.Text = "1" Or ed_Status.Text = "2" Then
                Call Verifica_Status()
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Status, "")
            Else
                ' Any other text, including an empty field or "3", clears the status description,
                ' flags the error and keeps focus here.
                lbl_Status.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Status, "Status só pode ser igual a 1 ou 2.")
                e.Cancel = True
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub ed_Filial_GotFocus(sender As Object, e As System.EventArgs) Handles ed_Filial.GotFocus
        ' ComFocus gets 1 here, as for the other code fields with a lookup key.
        Call ComFocus(ed_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub ed_Filial_LostFocus(sender As Object, e As System.EventArgs) Handles ed_Filial.LostFocus
        Call SemFocus(ed_Filial, 1)
    End Sub

    Private Sub ed_Filial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles ed_Filial.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' The Cd_Campo_Pesq key opens the branch lookup by calling the button handler directly, with
    ''' the key event passed as its EventArgs.
    ''' </summary>
    Private Sub ed_Filial_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ed_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Filial_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Has four outcomes. Blank text flags the required error and clears the description, and
    ''' non-numeric text does the same. A numeric code with no row in TBL_EMPRESAS_FILIAIS flags
    ''' "Nenhum Registro" and cancels the focus change. A found code shows DS_FILIAL and clears the
    ''' error. Only the not-found case holds focus: for example, a code with no branch row keeps the
    ''' cursor in ed_Filial.
    ''' </summary>
    Private Sub ed_Filial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ed_Filial.Validating
        Try
            If Trim(ed_Filial.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Filial, "O Código da Filial é Obrigatório.")
                lbl_Filial.Text = "" : Exit Sub
            End If

            If ed_Filial.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(ed_Filial.Text) = True Then
                ' A new recordset for each validation keeps the lookup apart from
                ' TbRelatorioAplicacao.
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    ' With a client cursor, ADO fetches the result to the client, so RecordCount
                    ' gives the real number of rows and the zero test below works.
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " & ed_Filial.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, ed_Filial, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        lbl_Filial.Text = Rst_Consulta.Fields("DS_FILIAL").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, ed_Filial, "")
                    End If

                    ' The recordset is closed and released on each validation, so none stays open
                    ' between lookups.
                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Filial.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Filial, "Código da Filial é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As System.Object, e As System.EventArgs) Handles btn_Filial.Click
        Try
            frm_Nome = Me.Name
            ' The second argument is empty here, as for the culture and service lookups.
            Call Centra_Pesquisa(frm_PesqFilial, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Servico_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Servico.GotFocus
        Call ComFocus(txt_Servico, "Código do Serviço.", 1)
    End Sub

    Private Sub txt_Servico_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Servico.LostFocus
        Call SemFocus(txt_Servico, 1)
    End Sub

    Private Sub txt_Servico_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Servico.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Servico_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Servico.KeyDown
        Try
            ' Same lookup key and direct handler call as the branch field.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Servico_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Servico_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Servico.Validating
        Try
            ' Same four outcomes as the branch field, with the description taken from DS_MATERIAL.
            If Trim(txt_Servico.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Servico, "O Código do Serviço é Obrigatório.")
                lbl_Servico.Text = "" : Exit Sub
            End If

            If txt_Servico.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Servico.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    ' The service is a material, the same one frm_PesqServico lists.
                    Sql_Narrativa = "SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = " & txt_Servico.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Servico, "Nenhum Registro este Código.")
                        ' An unknown service code keeps focus here, and its error also blocks
                        ' Gravar through Verifica_ErrorProvider.
                        e.Cancel = True

                    Else
                        lbl_Servico.Text = Rst_Consulta.Fields("DS_MATERIAL").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Servico, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Servico.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Servico, "Código do Serviço é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Servico_Click(sender As System.Object, e As System.EventArgs) Handles btn_Servico.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqServico, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cliente_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Cliente.GotFocus
        Call ComFocus(txt_Cliente, "Código do Cliente.", 1)
    End Sub

    Private Sub txt_Cliente_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Cliente.LostFocus
        Call SemFocus(txt_Cliente, 1)
    End Sub

    Private Sub txt_Cliente_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Cliente.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Cliente_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Cliente.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Cliente_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cliente_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cliente.Validating
        Try
            ' The client lookup reads SEL_ENTIDADES like Valida_Entidade, but here the code is
            ' required. Blank or non-numeric text flags an error, unlike the executor, pilot and
            ' responsible fields.
            If Trim(txt_Cliente.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cliente, "O Código do Cliente é Obrigatório.")
                lbl_Cliente.Text = "" : Exit Sub
            End If

            If txt_Cliente.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Cliente.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & txt_Cliente.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cliente, "Nenhum Registro este Código.")
                        ' An unknown client code keeps focus here, and its error also blocks
                        ' Gravar through Verifica_ErrorProvider.
                        e.Cancel = True

                    Else
                        lbl_Cliente.Text = Rst_Consulta.Fields("DS_ENTIDADE").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cliente, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Cliente.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cliente, "Código do Cliente é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Cliente_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cliente.Click
        Try
            frm_Nome = Me.Name
            ' The client search passes "frm_Clientes" as the second argument and the bare form
            ' name in frm_Nome.
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cultura_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Cultura.GotFocus
        Call ComFocus(txt_Cultura, "Código da Cultura.", 1)
    End Sub

    Private Sub txt_Cultura_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Cultura.LostFocus
        Call SemFocus(txt_Cultura, 1)
    End Sub

    Private Sub txt_Cultura_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Cultura.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Cultura_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Cultura.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Cultura_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Cultura_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Cultura.Validating
        Try
            ' Culture follows the same pattern as the branch field, looking up DS_CULTURA in
            ' TBL_AVIACAO_CULTURAS.
            If Trim(txt_Cultura.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cultura, "O Código da Cultura é Obrigatório.")
                lbl_Cultura.Text = "" : Exit Sub
            End If

            If txt_Cultura.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Cultura.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT DS_CULTURA FROM DBO.TBL_AVIACAO_CULTURAS WHERE CD_CULTURA = " & txt_Cultura.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cultura, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        lbl_Cultura.Text = Rst_Consulta.Fields("DS_CULTURA").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cultura, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                lbl_Cultura.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Cultura, "Código da Cultura é Obrigatório.")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Cultura_Click(sender As System.Object, e As System.EventArgs) Handles btn_Cultura.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqAviacao_Culturas, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Aeronave_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Aeronave.GotFocus
        Call ComFocus(txt_Aeronave, "Código da Aeronave.", 1)
    End Sub

    Private Sub txt_Aeronave_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Aeronave.LostFocus
        Call SemFocus(txt_Aeronave, 1)
    End Sub

    Private Sub txt_Aeronave_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Aeronave.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Aeronave_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Aeronave.KeyDown
        Try
            ' The lookup key for the aircraft field calls its button handler directly, like the
            ' other code fields.
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Aeronave_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Executor_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Executor.GotFocus
        Call ComFocus(txt_Executor, "Código do Executor.", 1)
    End Sub

    Private Sub txt_Executor_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Executor.LostFocus
        Call SemFocus(txt_Executor, 1)
    End Sub

    Private Sub txt_Executor_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Executor.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Executor_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Executor.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Executor_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Executor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Executor.Validating
        ' The executor, pilot and responsible fields share Valida_Entidade, which catches its own
        ' errors.
        Call Valida_Entidade(txt_Executor, lbl_Executor, e)
    End Sub

    Private Sub btn_Executor_Click(sender As System.Object, e As System.EventArgs) Handles btn_Executor.Click
        Try
            ' The executor and pilot searches both pass an empty second argument, so this suffix
            ' on frm_Nome is the only thing that sets them apart.
            frm_Nome = Me.Name & "_Executor"
            Call Centra_Pesquisa(frm_PesqEntidades, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Piloto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Piloto.GotFocus
        Call ComFocus(txt_Piloto, "Código do Piloto.", 1)
    End Sub

    Private Sub txt_Piloto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Piloto.LostFocus
        Call SemFocus(txt_Piloto, 1)
    End Sub

    Private Sub txt_Piloto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Piloto.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Piloto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Piloto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Piloto_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Piloto_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Piloto.Validating
        Call Valida_Entidade(txt_Piloto, lbl_Piloto, e)
    End Sub

    Private Sub btn_Piloto_Click(sender As System.Object, e As System.EventArgs) Handles btn_Piloto.Click
        Try
            ' The "_Piloto" suffix separates this call from the executor search, which uses the
            ' same screen and the same empty argument.
            frm_Nome = Me.Name & "_Piloto"
            Call Centra_Pesquisa(frm_PesqEntidades, "")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Responsavel_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Responsavel.GotFocus
        Call ComFocus(txt_Responsavel, "Código do Responsável.", 1)
    End Sub

    Private Sub txt_Responsavel_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Responsavel.LostFocus
        Call SemFocus(txt_Responsavel, 1)
    End Sub

    Private Sub txt_Responsavel_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Responsavel.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Responsavel_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Responsavel.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Responsavel_Click(sender, e)
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Responsavel_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Responsavel.Validating
        Call Valida_Entidade(txt_Responsavel, lbl_Responsavel, e)
    End Sub

    Private Sub btn_Responsavel_Click(sender As System.Object, e As System.EventArgs) Handles btn_Responsavel.Click
        Try
            ' The responsible search passes both a suffix in frm_Nome and "frm_Responsavel" as the
            ' second argument.
            frm_Nome = Me.Name & "_Responsavel"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Responsavel")

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Executor, pilot and responsible are optional entity codes: blank or non-numeric text clears
    ''' the description, a numeric code must exist in SEL_ENTIDADES.
    ''' </summary>
    Private Sub Valida_Entidade(ByVal Campo As TextBox, ByVal Descricao As Label, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' The txt_DescCampo text skips the lookup, leaving both the description and the
            ' provider as they were.
            If Campo.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(Campo.Text) = True Then
                Dim Rst_Consulta As New ADODB.Recordset
                With Rst_Consulta
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Dim Sql_Narrativa As String
                    Sql_Narrativa = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & Campo.Text
                    Rst_Consulta.Open(Sql_Narrativa, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Sql_Narrativa = String.Empty

                    ' A numeric code missing from SEL_ENTIDADES flags the error and cancels the
                    ' focus change. For example, "12" with no entity row keeps the cursor in the
                    ' field.
                    If Rst_Consulta.RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "Nenhum Registro este Código.")
                        e.Cancel = True

                    Else
                        Descricao.Text = Rst_Consulta.Fields("DS_ENTIDADE").Value

                        Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                    End If

                    Rst_Consulta.Close()
                End With
                Rst_Consulta = Nothing

            Else
                ' Blank or non-numeric text clears the description and any earlier error without
                ' cancelling, which is what makes these codes optional. Gravar then stores DBNull
                ' for them.
                Descricao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            End If

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
