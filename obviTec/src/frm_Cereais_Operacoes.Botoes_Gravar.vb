Imports ADODB

Partial Public Class frm_Cereais_Operacoes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comando 1 is a new record, 3 is editing, and 4 is positioned on a saved record.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            ' DoEvents lets the status bar repaint before the work below runs.
            Application.DoEvents()

            ' With none of the three rights the form is locked whatever Comando asks for.
            ' btn_Cancelar is left as it was, and any Comando other than 1, 3 or 4 only updates
            ' the status text.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    Case 1 'Novo
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If
                        ' Shrinking both snapshots to one element marks the record as unsaved. The
                        ' first state 4 that follows therefore sees Length 1, skips
                        ' Grava_Vetor_Dados_Tela and only stores the new snapshot.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        ' Re-applies the cmb_Estoque rule to the document-type fields after
                        ' Habilita_Campo has enabled everything.
                        VerificarCamposDoc()
                        frm_Principal.ErrorProvider.Clear()

                    Case 3 'Alterar
                        ' Without alter rights state 3 changes nothing, so the form stays in
                        ' whatever state it was in.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            ' Delete is offered in edit mode only to users who also hold the
                            ' delete right.
                            btn_Excluir.Enabled = TbPermissoes.Fields("X_EXCLUIR").Value = True
                            btn_Cancelar.Enabled = True
                            VerificarCamposDoc()
                        End If

                    Case 4 'Posicionamento
                        Habilita_Campo(Campo_Desabilitado, Me)
                        btn_Novo.Enabled = TbPermissoes.Fields("X_INCLUIR").Value = True
                        btn_Salvar.Enabled = False
                        btn_Editar.Enabled = TbPermissoes.Fields("X_ALTERAR").Value = True
                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False
                        frm_Principal.ErrorProvider.Clear()

                        ' Snapshots the screen. When an earlier snapshot of more than one element
                        ' exists, both go to Grava_Vetor_Dados_Tela with the table, code and user,
                        ' and the current one becomes the baseline for the next call. Example: a
                        ' new record is saved, Anterior has length 1, and nothing is written.
                        ' After a later edit and save, Anterior holds the earlier snapshot and the
                        ' write happens.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_OPERACOES", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Relatorio()
        ' Printing needs a saved record. An unsaved one is saved first, and the report is dropped
        ' if Gravar did not produce a code: failed validation or a disabled save button leave
        ' lbl_Cod non-numeric.
        Try
            If Not IsNumeric(lbl_Cod.Text) Then
                Gravar(0)
                If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            ElseIf TbPermissoes.Fields("X_ALTERAR").Value = True AndAlso Not btn_Editar.Enabled Then
                If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    Gravar(0)
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            ' Ds_Formula_Relatorio is shared, so it is reset to empty before Centra_Relatorio
            ' runs.
            Ds_Formula_Relatorio = ""
            Centra_Relatorio("rel_Cereais_Operacoes.lay", "RELAÇÃO DE OPERAÇÕES CADASTRADAS.", "Relatório de Operações Cadastradas", False)

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Alterar()
        Try
            ' The guard repeats the button state, so whatever path calls Alterar cannot enter edit
            ' mode while the button is off.
            If Not btn_Editar.Enabled Then Exit Sub

            Controla_Botoes(3)
            ' Focus goes to the CME code only if Controla_Botoes actually enabled the fields.
            If txt_CME.Enabled Then txt_CME.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Cancelar()
        Try
            ' A saved record is reloaded by its code through Localizar, which drops the screen
            ' edits. An unsaved one goes back to state 1.
            If IsNumeric(lbl_Cod.Text) Then
                Codigo_Pesquisado = lbl_Cod.Text
                Localizar()
            Else
                Type_Cast(Me)
                Controla_Botoes(1)
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Excluir()
        Try
            ' Same guard as in Alterar: the button state set by Controla_Botoes decides whether
            ' deletion is allowed.
            If Not btn_Excluir.Enabled Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            ' Only a numeric code refers to a stored row. Otherwise the user only confirms
            ' dropping the form contents. DefaultButton2 makes No the default answer in both
            ' prompts.
            If IsNumeric(lbl_Cod.Text) Then
                If MsgBox("Confirma Exclusão da Operação : " & txt_Operacao.Text & "?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

                Dim Cmd As New ADODB.Command
                Cmd.ActiveConnection = CnBanco
                Cmd.CommandType = CommandTypeEnum.adCmdText
                Cmd.CommandText = "DELETE FROM DBO.TBL_CEREAIS_OPERACOES WHERE (CD_OPERACAO = ?)"
                ' The code is bound to the ? placeholder as an integer parameter. CInt throws on a
                ' value outside Integer range, which ends in the Catch.
                Cmd.Parameters.Append(Cmd.CreateParameter("CD_OPERACAO", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , CInt(lbl_Cod.Text)))
                Cmd.Execute()
            Else
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            End If

            ' Both branches end by starting a fresh entry with Novo(2).
            Novo(2)
            If txt_CME.Enabled Then txt_CME.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes every column that Localizar reads back. Flags are stored as the combo index, except
    ''' CD_ESTOQUE/CD_GERACAO_NF (index + 1) and X_PERMITE_ALTERAR_VALOR_UNITARIO (index 0 = 1).
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' The guard mirrors btn_Salvar, so Relatorio and FormClosing, which call Gravar
            ' directly, cannot save while Controla_Botoes has saving disabled.
            If Not btn_Salvar.Enabled Then Exit Sub

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' These three checks only mark fields. Verifica_ErrorProvider below also sees marks
            ' left by the Validating handlers, so any marked field on the form stops the save.
            If Not IsNumeric(txt_CME.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txt_CME, "Código do CME é Obrigatório.")
            If Trim(txt_Operacao.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Nome da Operação é Obrigatório.")
            If Trim(txt_Operacao_Relatorios.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao_Relatorios, "Nome da Operação Relatórios é Obrigatório.")

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."

            With TbOperacoes
                ' When closed, the recordset is opened on the code 0 filter with a dynamic,
                ' pessimistically locked cursor for AddNew. Its connection and client cursor
                ' location were already set in Load.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    .Open("SELECT * FROM DBO.TBL_CEREAIS_OPERACOES WHERE (CD_OPERACAO = 0)", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                End If

                ' An existing record gets no AddNew, so the writes below edit the current row of
                ' TbOperacoes, which must already be the record on screen. CD_USUARIO is set only
                ' on insert, while CD_USUARIOAT is set on every save.
                If Not IsNumeric(lbl_Cod.Text) Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                End If

                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("CD_CME").Value = txt_CME.Text
                .Fields("DS_OPERACAO").Value = txt_Operacao.Text
                .Fields("DS_OPERACAO_RELATORIOS").Value = txt_Operacao_Relatorios.Text
                ' Optional lookup codes become DBNull when blank or non-numeric. The exception is
                ' CD_TABELA_CONTABIL, which falls back to 0.
                .Fields("CD_TIPO_DOCUMENTO").Value = IIf(IsNumeric(txt_TipoDoc.Text), txt_TipoDoc.Text, DBNull.Value)
                .Fields("CD_TIPO_DOCUMENTO_ENTRADA").Value = IIf(IsNumeric(txtTipoDocumentoEntrada.Text), txtTipoDocumentoEntrada.Text, DBNull.Value)
                .Fields("CD_TIPO_DOCUMENTO_SAIDA").Value = IIf(IsNumeric(txtTipoDocumentoSaida.Text), txtTipoDocumentoSaida.Text, DBNull.Value)
                .Fields("CD_SERIE_PADRAO_NF").Value = IIf(IsNumeric(txt_Serie_Padrao_NF.Text), txt_Serie_Padrao_NF.Text, DBNull.Value)
                .Fields("CD_CARTEIRA").Value = IIf(IsNumeric(txtCarteira.Text), txtCarteira.Text, DBNull.Value)
                .Fields("CD_FORMA_PAGAMENTO").Value = IIf(IsNumeric(txtFormaPagamento.Text), txtFormaPagamento.Text, DBNull.Value)
                .Fields("CD_TABELA_CONTABIL").Value = IIf(IsNumeric(txtTabelaContabil.Text), txtTabelaContabil.Text, 0)
                ' Combo indexes are stored directly, so reordering a combo's items changes the
                ' stored meaning of existing rows.
                .Fields("X_GERA_ROYALTIE").Value = cmb_Royaltie.SelectedIndex
                .Fields("X_GERA_FUNRURAL").Value = cmb_Funrural.SelectedIndex
                .Fields("X_USA_TABELA_IMPUREZA").Value = cmb_Tabela_Impureza.SelectedIndex
                .Fields("X_USA_TABELA_UMIDADE").Value = cmb_Tabela_Umidade.SelectedIndex
                .Fields("X_PERMITIR_QTDE_ENTRADA_ZERO").Value = cmb_Permitir_Qtde_Entrada_Zero.SelectedIndex
                .Fields("X_OBRIGATORIO_DADOS_NFP").Value = cmb_NFP.SelectedIndex
                .Fields("X_CALCULA_VALOR_UNITARIO_INDICE").Value = cmb_Calcula_Vl_Indice.SelectedIndex
                .Fields("X_PERMITE_LEVAR_QTDE_MAIOR_QUE_ESTOQUE").Value = cmb_Permite_Qtde_Superior_do_Estoque.SelectedIndex
                .Fields("X_CONTROLAR_CONTRATO").Value = cmb_Controla_Contrato.SelectedIndex
                .Fields("NR_METODO_CALCULA_DESCONTO_TICKET").Value = cmb_Metodo_Calcular_Descontos.SelectedIndex
                .Fields("X_OBRIGA_SAFRA").Value = cmb_Obriga_Safra.SelectedIndex
                .Fields("X_TICKET_DEVOLUCAO").Value = cmb_Ticket_Devolucao.SelectedIndex
                .Fields("X_OBRIGA_INFO_REPORTE").Value = cmb_Obriga_Info_Reporte.SelectedIndex
                .Fields("CD_ESTOQUE").Value = cmb_Estoque.SelectedIndex + 1
                .Fields("CD_GERACAO_NF").Value = cmb_Geracao_NF.SelectedIndex + 1
                .Fields("NR_TIPO_OPERACAO").Value = cmbTipoOperacao.SelectedIndex
                .Fields("NR_SUGESTAO_VALOR").Value = cmbSugestaoValor.SelectedIndex
                .Fields("X_PERMITE_ALTERAR_VALOR_UNITARIO").Value = IIf(cmb_Permite_Alterar_Valor_Unitario.SelectedIndex = 0, 1, 0)
                ' The timestamp comes from Busca_DataHora_Servidor, not the local clock.
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                .Update()
            End With

            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

            ' Comando 0 moves the form to state 4, and other values leave the buttons alone. For a
            ' new record this runs before lbl_Cod is filled, and its snapshot array still has
            ' length 1, so no snapshot write is attempted.
            If Comando = 0 Then Controla_Botoes(4)

            ' A new record takes its code from Busca_Identity after Update. Localizar then reloads
            ' the record by that code through the shared Codigo_Pesquisado.
            If Not IsNumeric(lbl_Cod.Text) Then lbl_Cod.Text = Busca_Identity("TBL_CEREAIS_OPERACOES")

            Codigo_Pesquisado = lbl_Cod.Text
            Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            ' CancelUpdate drops the pending AddNew or edits, so TbOperacoes is not left in edit
            ' mode for the next Gravar.
            TbOperacoes.CancelUpdate()
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

End Class
