' Loads one grain operation record into the form's controls, starts a new record, and routes the
' form's function keys to the matching actions. The KeyDown handler is the hub: toolbar buttons
' send the configured key through SendKeys, so clicking them runs the same branch as pressing the
' key. Localizar reads the code left in Codigo_Pesquisado, and in the search branch it runs right
' after the search form is shown. TbOperacoes stays open with a pessimistic lock after loading,
' and it is closed with TbPermissoes when the form closes. The two name fields report validation
' problems on the main form's shared ErrorProvider, which the search branch checks before it moves
' on.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Mivorio.Empresarial.Negocios

Partial Public Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every control from the row for Codigo_Pesquisado, then resolves code descriptions and
    ''' switches the buttons to the loaded-record mode.
    ''' </summary>
    Private Sub Localizar()
        Try

            ' A zero code means nothing was chosen, so the form is left untouched.
            If Codigo_Pesquisado = 0 Then Exit Sub

            Type_Cast(Me)

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."
            ' Lets the status text repaint before the query blocks the UI thread.
            Application.DoEvents()

            With TbOperacoes

                ' The recordset is reused across searches, and ADO refuses to open a recordset
                ' that is already open, so it is closed first.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                Dim Sql As String
                ' Reads from the view rather than the table, so description columns such as DS_CME
                ' and DS_LOGIN come with the row; for example, code 15 gives "... WHERE
                ' (CD_OPERACAO = 15)".
                Sql = "SELECT * FROM DBO.SEL_CEREAIS_OPERACOES WHERE (CD_OPERACAO = " & CStr(Codigo_Pesquisado) & ")"
                .Open(Sql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

                ' The code is consumed here, so a later call with no new search stops at the zero
                ' guard.
                Codigo_Pesquisado = 0
                Sql = String.Empty

                ' The numeric checks skip NULL columns, leaving the control's current text in
                ' place instead of failing on a DBNull assignment.
                If IsNumeric(.Fields("CD_OPERACAO").Value) Then Me.lbl_Cod.Text = .Fields("CD_OPERACAO").Value
                If IsNumeric(.Fields("CD_CME").Value) Then txt_CME.Text = .Fields("CD_CME").Value

                If IsNumeric(.Fields("CD_TIPO_DOCUMENTO").Value) Then Me.txt_TipoDoc.Text = .Fields("CD_TIPO_DOCUMENTO").Value
                If IsNumeric(.Fields("CD_TIPO_DOCUMENTO_ENTRADA").Value) Then Me.txtTipoDocumentoEntrada.Text = .Fields("CD_TIPO_DOCUMENTO_ENTRADA").Value
                If IsNumeric(.Fields("CD_TIPO_DOCUMENTO_SAIDA").Value) Then Me.txtTipoDocumentoSaida.Text = .Fields("CD_TIPO_DOCUMENTO_SAIDA").Value

                If IsNumeric(.Fields("CD_SERIE_PADRAO_NF").Value) Then Me.txt_Serie_Padrao_NF.Text = .Fields("CD_SERIE_PADRAO_NF").Value

                If Not IsDBNull(.Fields("DS_OPERACAO").Value) Then Me.txt_Operacao.Text = .Fields("DS_OPERACAO").Value
                If Not IsDBNull(.Fields("DS_OPERACAO_RELATORIOS").Value) Then Me.txt_Operacao_Relatorios.Text = .Fields("DS_OPERACAO_RELATORIOS").Value

                ' Flag columns hold the combo index directly (0 or 1 selects the first or second
                ' item); Convert.ToInt32 throws on a NULL value, which jumps to the Catch and
                ' leaves the remaining controls unfilled.
                Me.cmb_Royaltie.SelectedIndex = Convert.ToInt32(.Fields("X_GERA_ROYALTIE").Value)
                Me.cmb_Funrural.SelectedIndex = Convert.ToInt32(.Fields("X_GERA_FUNRURAL").Value)
                Me.cmb_Tabela_Impureza.SelectedIndex = Convert.ToInt32(.Fields("X_USA_TABELA_IMPUREZA").Value)
                Me.cmb_Tabela_Umidade.SelectedIndex = Convert.ToInt32(.Fields("X_USA_TABELA_UMIDADE").Value)
                Me.cmb_Permitir_Qtde_Entrada_Zero.SelectedIndex = Convert.ToInt32(.Fields("X_PERMITIR_QTDE_ENTRADA_ZERO").Value)
                Me.cmb_NFP.SelectedIndex = Convert.ToInt32(.Fields("X_OBRIGATORIO_DADOS_NFP").Value)
                Me.cmb_Calcula_Vl_Indice.SelectedIndex = Convert.ToInt32(.Fields("X_CALCULA_VALOR_UNITARIO_INDICE").Value)
                Me.cmb_Permite_Qtde_Superior_do_Estoque.SelectedIndex = Convert.ToInt32(.Fields("X_PERMITE_LEVAR_QTDE_MAIOR_QUE_ESTOQUE").Value)
                Me.cmb_Controla_Contrato.SelectedIndex = Convert.ToInt32(.Fields("X_CONTROLAR_CONTRATO").Value)
                Me.cmb_Metodo_Calcular_Descontos.SelectedIndex = Convert.ToInt32(.Fields("NR_METODO_CALCULA_DESCONTO_TICKET").Value)
                Me.cmb_Obriga_Safra.SelectedIndex = Convert.ToInt32(.Fields("X_OBRIGA_SAFRA").Value)

                ' These two codes are stored 1-based, so 1 selects the first item; the two below
                ' are stored 0-based and are used as they are.
                Me.cmb_Estoque.SelectedIndex = CInt(.Fields("CD_ESTOQUE").Value - 1)
                Me.cmb_Geracao_NF.SelectedIndex = CInt(.Fields("CD_GERACAO_NF").Value - 1)
                Me.cmbTipoOperacao.SelectedIndex = CInt(.Fields("NR_TIPO_OPERACAO").Value)
                Me.cmbSugestaoValor.SelectedIndex = CInt(.Fields("NR_SUGESTAO_VALOR").Value)

                ' Zero means no accounting table, so the code box is emptied; any other value is
                ' shown and its description is looked up from the same code.
                If TbOperacoes.Fields("CD_TABELA_CONTABIL").Value = 0 Then
                    Me.txtTabelaContabil.Text = ""
                Else
                    Me.txtTabelaContabil.Text = TbOperacoes.Fields("CD_TABELA_CONTABIL").Value
                    Me.lblTabelaContabil.Text = ObterDescricaoTabelaContabil(CInt(Me.txtTabelaContabil.Text))
                End If

                ' This flag maps inverted: any nonzero value selects index 0 and zero selects
                ' index 1, unlike the flag combos above.
                If Convert.ToInt32(.Fields("X_PERMITE_ALTERAR_VALOR_UNITARIO").Value) <> 0 Then
                    Me.cmb_Permite_Alterar_Valor_Unitario.SelectedIndex = 0
                Else
                    Me.cmb_Permite_Alterar_Valor_Unitario.SelectedIndex = 1
                End If

                If IsDate(.Fields("DT_CADASTRO").Value) Then Me.lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then Me.lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                Application.DoEvents()

                ' The login columns come from the view; NULL leaves the labels as they were.
                If Not IsDBNull(.Fields("DS_LOGIN").Value) Then Me.lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If Not IsDBNull(.Fields("DS_LOGINAT").Value) Then Me.lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value

                If Not IsDBNull(.Fields("DS_CME").Value) Then Me.lbl_CME.Text = .Fields("DS_CME").Value
                If Not IsDBNull(.Fields("DS_TIPODOCUMENTO").Value) Then Me.lbl_TipoDoc.Text = .Fields("DS_TIPODOCUMENTO").Value
                If Not IsDBNull(.Fields("DS_SERIE_PADRAO_NF").Value) Then lbl_Serie_Padrao_NF.Text = .Fields("DS_SERIE_PADRAO_NF").Value

                Me.cmb_Ticket_Devolucao.SelectedIndex = Convert.ToInt32(.Fields("X_TICKET_DEVOLUCAO").Value)
                Me.cmb_Obriga_Info_Reporte.SelectedIndex = Convert.ToInt32(.Fields("X_OBRIGA_INFO_REPORTE").Value)

                ' A numeric wallet code fills both the box and its description; otherwise only the
                ' description label is cleared.
                If IsNumeric(.Fields("CD_CARTEIRA").Value) Then
                    txtCarteira.Text = .Fields("CD_CARTEIRA").Value
                    Me.lblCarteira.Text = ObterDescricaoCarteira(CInt(.Fields("CD_CARTEIRA").Value))
                Else
                    Me.lblCarteira.Text = ""
                End If

                If IsNumeric(.Fields("CD_FORMA_PAGAMENTO").Value) Then
                    txtFormaPagamento.Text = .Fields("CD_FORMA_PAGAMENTO").Value
                    ' The payment method description comes from the financial repository by the
                    ' code just placed in the text box.
                    lblFormaPagamento.Text = _repositorioFinanceiro.ObterFormaPagamento(CInt(txtFormaPagamento.Text)).Descricao
                Else
                    Me.lblFormaPagamento.Text = ""
                End If

                ' Resolves the entry and exit document type descriptions from TBL_TIPO_DOCUMENTOS,
                ' using the codes written into the text boxes above.
                BuscaNomePesquisaSecundaria(Me.txtTipoDocumentoEntrada.Text, "TBL_TIPO_DOCUMENTOS", Me.lblTipoDocumentoEntrada, Me.txtTipoDocumentoEntrada, "DS_TIPODOCUMENTO", "CD_TIPODOCUMENTO", "", True)


                BuscaNomePesquisaSecundaria(Me.txtTipoDocumentoSaida.Text, "TBL_TIPO_DOCUMENTOS", Me.lblTipoDocumentoSaida, Me.txtTipoDocumentoSaida, "DS_TIPODOCUMENTO", "CD_TIPODOCUMENTO", "", True)
            End With


            ' Runs only after every field is filled, so it sees the loaded values.
            VerificarCamposDoc()

            ' The Validating handlers compare against this snapshot and skip validation while the
            ' text is unchanged.
            txt_DescCampo = Me.ActiveControl.Text

            Controla_Botoes(4)

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch Ex As Exception

            ' Adds the method name to the message so the handler can show where the error came
            ' from.
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub


    ''' <summary>
    ''' Comando 0 (from the key handler) may ask to save the current record first, and Comando 2
    ''' closes the recordset; every value then clears the form and switches the buttons to
    ''' new-record mode.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            ' Verifica Se é Pra Salvar o Registro Corrente
            If Comando = 0 Then
                ' A disabled Novo button means a new record cannot start now, so nothing happens.
                If Not btn_Novo.Enabled Then Exit Sub

                ' With Editar disabled, the form holds input that may be unsaved, so the user is
                ' asked before it is cleared.
                If Not btn_Editar.Enabled Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Gravar(0)
                    End If
                End If
            End If

            ' Fecha o Recordset para Adicionar um Novo
            If Comando = 2 Then If TbOperacoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbOperacoes.Close()

            ' Clearing and button switching run for every Comando that gets past the guards.
            Type_Cast(Me)
            Controla_Botoes(1)
            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Only updates the status text; DoEvents lets the first message paint before "Pronto."
    ''' replaces it.
    ''' </summary>
    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Each recordset is closed before its reference is dropped, and the State check keeps Close
    ''' from running on one that is already closed.
    ''' </summary>
    Private Sub frm_Cereais_Operacoes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If TbOperacoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbOperacoes.Close()
            TbOperacoes = Nothing

            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            TbPermissoes = Nothing


            Libera_Form(Me)

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Each branch needs the configured key code with Shift up; the toolbar buttons reach these
    ''' branches through SendKeys.
    ''' </summary>
    Private Sub frm_Cereais_Operacoes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = 0 Then
                e.Handled = False
                Novo(0)

                ' After the form is cleared, the cursor starts on the first field when that field
                ' is editable.
                If txt_CME.Enabled Then txt_CME.Focus()

            ElseIf e.KeyCode = Cd_Salvar And e.Shift = 0 Then
                e.Handled = False
                Gravar(0)

            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False

                ' Only users with change permission are offered a save of the current record
                ' before searching.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                    If Not Me.btn_Editar.Enabled Then

                        ' Se Existir Registros Pesquisa, Senão Novo

                        If Verifica_Localizar(Me.lbl_Cod.Text, "TBL_CEREAIS_OPERACOES", "CD_OPERACAO", 0) Then

                            ' The default button is No, so pressing Enter discards; on No the
                            ' pending errors are cleared so the check below does not block the
                            ' search.
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If

                        End If

                    End If

                End If

                ' Any error still shown on the shared ErrorProvider stops the search, keeping the
                ' user on the current record.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then Exit Sub

                ' Código do Form Que Chamou a Pesquisa
                frm_Nome = Me.Name

                ' Centraliza o Form
                Centra_Pesquisa(frm_PesqCereais_Operacoes, Me.Name)

                ' Loads the record chosen in the search form, using the code left in
                ' Codigo_Pesquisado.
                Localizar()

            ElseIf e.KeyCode = Cd_Imprimir And e.Shift = 0 Then
                e.Handled = False
                Relatorio()

            ElseIf e.KeyCode = Cd_Editar And e.Shift = 0 Then
                e.Handled = False
                Alterar()

            ElseIf e.KeyCode = Cd_Excluir And e.Shift = 0 Then
                e.Handled = False
                Excluir()

            ElseIf e.KeyCode = Cd_Cancelar And e.Shift = 0 Then
                e.Handled = False

                ' Focus moves before Cancelar runs.
                If txt_CME.Enabled Then txt_CME.Focus()

                Cancelar()

            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = 0 Then
                e.Handled = False

                ' Passes both the base table and the view the form reads from.
                Informacao_Tabelas(Me, "TBL_CEREAIS_OPERACOES", "SEL_CEREAIS_OPERACOES")

            ElseIf e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Runs for every key the form receives, so Enter handling applies to all fields.
    ''' </summary>
    Private Sub frm_Cereais_Operacoes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Enter_Tab(Me, e)

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub

    Private Sub txt_Operacao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Operacao.GotFocus
        ' Shows the field's help text while it has focus.
        ComFocus(txt_Operacao, "Nome da Operação.", 0)
    End Sub

    Private Sub txt_Operacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Operacao.KeyPress
        ' Each typed character is passed through Letras before it reaches the box.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Operacao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Operacao.LostFocus
        SemFocus(txt_Operacao, 1)
    End Sub

    Private Sub txt_Operacao_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Operacao.Validating
        Try
            ' Unchanged text since load or focus skips validation, so untouched fields raise no
            ' error.
            If txt_Operacao.Text = txt_DescCampo Then Exit Sub

            If Trim(txt_Operacao.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Nome da Operação é Obrigatório.")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao_Relatorios, "")
                ' A valid operation name also overwrites the report name and clears its error, so
                ' editing this field resets the report name.
                txt_Operacao_Relatorios.Text = txt_Operacao.Text
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Operacao_Relatorios_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Operacao_Relatorios.GotFocus
        ComFocus(txt_Operacao_Relatorios, "Nome da Operação nos Relatórios.", 0)
    End Sub

    Private Sub txt_Operacao_Relatorios_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Operacao_Relatorios.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Operacao_Relatorios_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Operacao_Relatorios.LostFocus
        SemFocus(txt_Operacao_Relatorios, 1)
    End Sub

    Private Sub txt_Operacao_Relatorios_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Operacao_Relatorios.Validating
        Try
            ' Same unchanged-text shortcut as the operation name field.
            If txt_Operacao_Relatorios.Text = txt_DescCampo Then Exit Sub

            If Trim(txt_Operacao_Relatorios.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao_Relatorios, "Nome da Operação Relatórios é Obrigatório.")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao_Relatorios, "")
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The history opens only for a record with a numeric code, that is, one that was loaded.
        If IsNumeric(lbl_Cod.Text) = True Then
            frm_Nome = Me.Name
            Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            ' Sends the configured New key so the KeyDown handler does the work.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")

            ' SendKeys.Send queues the key without waiting for it to be handled, and the field
            ' check is then run from the click as well.
            VerificarCamposDoc()


        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
