' Saves a transport company's record from this form into the entity table through the shared ADODB
' recordset TbClientes. Required fields are checked first and flagged on the main form's
' ErrorProvider, and saving stops while any flag remains. The recordset is then either reopened
' for an insert, when lbl_Cod holds no numeric code, or left on its current row for an edit. Every
' column is filled from the form before Update. A new record then gets its identity value, the
' form is reloaded through Localizar, and an open cereal movement form receives the transporter's
' code and name.
Imports ADODB

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

#Region "Botões de Processamento"

    Private Sub Gravar(ByVal Comando As Byte)

        Try

            ' Returns silently when the save button is disabled, so a call through a shortcut
            ' cannot save while the form has saving switched off.
            If Not btn_Salvar.Enabled Then Exit Sub

            ' Moves focus off the current control so its pending edit and leave handling are
            ' queued before the fields are read; the DoEvents below processes them and repaints
            ' the status bar.
            SendKeys.Send("{TAB}")

            frm_Principal.st_Status.Text = "Aguarde... Validando Campos Obrigatórios."
            Application.DoEvents()

            ' Início da Rotina de Validação dos Campos Obrigatórios
            '------------------------------------------------------------------------------------------------------

            If Trim(txt_Entidade.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Razão Social do Transportador é Obrigatório.")

            ' Each check only flags its control and carries on, so every missing field is marked
            ' in one pass rather than stopping at the first.
            If Trim(txt_Fantasia.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Fantasia, "Nome Fantasia é Obrigatório.")

            If Trim(txt_NrCNPJ.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Número do CNPJ/CPF é Obrigatório.")

            If Trim(txt_CEP.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "Número do CEP é Obrigatório.")

            ' The city holds a code, so the test is IsNumeric rather than blank; both "" and "abc"
            ' are flagged.
            If Not IsNumeric(txt_Cidade.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txt_Cidade, "Código da Cidade é Obrigatório.")

            If Trim(txt_Endereco.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Endereco, "Descrição do Endereço é Obrigatório.")

            If Trim(txt_Bairro.Text) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Bairro, "Descrição do Bairro é Obrigatório.")

            Dim Blank_E As New System.ComponentModel.CancelEventArgs

            ' Runs the IE box's Validating handler directly with a fresh CancelEventArgs, so the
            ' state registration is checked even if the user never entered that box; its outcome
            ' is read from the ErrorProvider, not from Cancel.
            Me.txt_IE_Validating(Me, Blank_E)

            ' Any flag left on the form aborts here, after focus moves to a flagged control and
            ' before Loading_Inicia, so no loading state is started for a rejected save.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            '------------------------------------------------------------------------------------------------------
            ' Final da Rotina de Validação dos Campos Obrigatórios

            frm_Principal.st_Status.Text = "Aguarde... Iniciando Gravação."
            Application.DoEvents()

            Call Loading_Inicia()

            With TbClientes

                Dim Sql As String = ""

                ' A closed recordset is opened with a dynamic cursor and pessimistic locking on a
                ' query filtered to CD_ENTIDADE = 0, used only as the target for AddNew.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    Sql = "SELECT TBL_ENTIDADES.* FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = 0)"
                    .Open(Sql, CursorType:=ADODB.CursorTypeEnum.adOpenDynamic, LockType:=ADODB.LockTypeEnum.adLockPessimistic)
                    Sql = String.Empty
                ElseIf Not IsNumeric(lbl_Cod.Text) Then
                    .Close()
                    Sql = "SELECT TBL_ENTIDADES.* FROM DBO.TBL_ENTIDADES WHERE (CD_ENTIDADE = 0)"
                    .Open(Sql, CursorType:=ADODB.CursorTypeEnum.adOpenDynamic, LockType:=ADODB.LockTypeEnum.adLockPessimistic)
                    Sql = String.Empty
                End If

                ' CD_USUARIO is written only on insert while CD_USUARIOAT is written on every
                ' save, so the creator stays fixed and the last editor changes.
                If IsNumeric(lbl_Cod.Text) = False Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                End If

                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("CD_FILIAL").Value = Codigo_Filial
                .Fields("DS_ENTIDADE").Value = txt_IE.Text
                .Fields("NR_CPFCNPJ").Value = txt_NrCNPJ.Text
                .Fields("DS_ENTIDADE").Value = txt_Entidade.Text
                .Fields("DS_FANTASIA").Value = txt_Fantasia.Text
                .Fields("NR_CEP").Value = txt_CEP.Text
                .Fields("CD_CIDADE").Value = txt_Cidade.Text
                .Fields("DS_ENDERECO").Value = txt_Endereco.Text
                .Fields("NR_CAIXAPOSTAL").Value = txt_CxPostal.Text
                .Fields("DS_BAIRRO").Value = txt_Bairro.Text
                .Fields("NR_INSCMUNICIPAL").Value = txt_InscMunicipal.Text
                .Fields("NR_RG").Value = txt_RG.Text
                .Fields("DS_HOME_PAGE").Value = txt_Site.Text
                .Fields("DS_EMAIL").Value = txt_Email.Text
                .Fields("DT_ANIVERSARIO").Value = txt_DtAniversario.Text
                .Fields("DS_PAI").Value = txt_Pai.Text
                .Fields("DS_MAE").Value = txt_Mae.Text
                .Fields("DS_CONJUGUE").Value = txt_Conjuge.Text
                .Fields("DS_EMPRESAANT").Value = txt_EmpresaTrabalho.Text
                .Fields("DS_ESCOLARIDADE").Value = txt_Escolaridade.Text
                .Fields("DS_NATURALIDADE").Value = txt_Naturalidade.Text
                .Fields("DS_PROFISSAO").Value = txt_Profissao.Text
                .Fields("DS_RNTRC").Value = txt_RNTRC.Text
                ' Always 1 here, marking the entity as a transporter whether inserted or edited.
                .Fields("X_TRANSPORTADOR").Value = 1
                ' Combo indexes are stored as they are, so the item order in each combo must match
                ' the codes in the table; the first item saves as 0.
                .Fields("X_ATIVO").Value = cmb_Ativo.SelectedIndex
                ' The update timestamp comes from the server rather than the local clock.
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                .Fields("X_BLOQUEAR_NF_VENDA").Value = cmbBloquearNFVenda.SelectedIndex
                .Fields("X_TIPO_PROPRIETARIO").Value = cmbTipoPropetario.SelectedIndex
                .Fields("NR_TAF").Value = txtTaf.Text
                .Fields("NR_REGISTRO_ESTADUAL").Value = txtNrRegistroEstadual.Text

                ' A blank state registration is stored as the word ISENTO instead of an empty
                ' value.
                If Trim(txt_IE.Text) = "" Then
                    .Fields("NR_IE").Value = "ISENTO"
                Else
                    .Fields("NR_IE").Value = txt_IE.Text
                End If

                ' Optional text fields store NULL when blank or whitespace only; non-blank text is
                ' stored untrimmed, so " x " keeps its spaces.
                If Not Trim(txt_Complemento.Text) = "" Then
                    .Fields("DS_COMPLEMENTO").Value = txt_Complemento.Text
                Else
                    .Fields("DS_COMPLEMENTO").Value = DBNull.Value
                End If

                If Not Trim(txt_Letra.Text) = "" Then
                    .Fields("DS_LETRA").Value = txt_Letra.Text
                Else
                    .Fields("DS_LETRA").Value = DBNull.Value
                End If

                If Not Trim(txt_OBS.Text) = "" Then
                    .Fields("DS_OBS").Value = txt_OBS.Text
                Else
                    .Fields("DS_OBS").Value = DBNull.Value
                End If

                If Not Trim(txt_DDD.Text) = "" Then
                    .Fields("NR_DDD").Value = txt_DDD.Text
                Else
                    .Fields("NR_DDD").Value = DBNull.Value
                End If

                If Not Trim(txt_Telefone.Text) = "" Then
                    .Fields("NR_TELEFONE").Value = txt_Telefone.Text
                Else
                    .Fields("NR_TELEFONE").Value = DBNull.Value
                End If

                If Not Trim(txt_Fax.Text) = "" Then
                    .Fields("NR_FAX").Value = txt_Fax.Text
                Else
                    .Fields("NR_FAX").Value = DBNull.Value
                End If

                If Not Trim(txt_Celular.Text) = "" Then
                    .Fields("NR_CELULAR").Value = txt_Celular.Text
                Else
                    .Fields("NR_CELULAR").Value = DBNull.Value
                End If

                If Not Trim(txt_Contato.Text) = "" Then
                    .Fields("DS_CONTATO").Value = txt_Contato.Text
                Else
                    .Fields("DS_CONTATO").Value = DBNull.Value
                End If

                If Not Trim(txt_NrPIS.Text) = "" Then
                    .Fields("NR_PIS").Value = txt_NrPIS.Text
                Else
                    .Fields("NR_PIS").Value = DBNull.Value
                End If

                If Not Trim(txt_NrlINSS.Text) = "" Then
                    .Fields("NR_INSS").Value = txt_NrlINSS.Text
                Else
                    .Fields("NR_INSS").Value = DBNull.Value
                End If

                If Not Trim(txt_Filiais.Text) = "" Then
                    .Fields("DS_FILIAL_ENTIDADE").Value = txt_Filiais.Text
                Else
                    .Fields("DS_FILIAL_ENTIDADE").Value = DBNull.Value
                End If

                ' Campos Integer

                If IsNumeric(txt_Numero.Text) Then
                    ' Numeric columns get NULL for anything IsNumeric rejects, including blank, so
                    ' "12a" clears the value instead of making Update fail.
                    .Fields("NR_NUMERO").Value = txt_Numero.Text
                Else
                    .Fields("NR_NUMERO").Value = DBNull.Value
                End If

                If IsNumeric(txt_Regiao.Text) Then
                    .Fields("CD_REGIAO").Value = txt_Regiao.Text
                Else
                    .Fields("CD_REGIAO").Value = DBNull.Value
                End If

                If IsNumeric(txt_Origem.Text) Then
                    .Fields("CD_ORIGEM").Value = txt_Origem.Text
                Else
                    .Fields("CD_ORIGEM").Value = DBNull.Value
                End If

                If IsNumeric(txt_Atividade.Text) Then
                    .Fields("CD_ATIVIDADE_FEDERAL").Value = txt_Atividade.Text
                Else
                    .Fields("CD_ATIVIDADE_FEDERAL").Value = DBNull.Value
                End If

                If IsNumeric(txt_Operadora_Celular.Text) Then
                    .Fields("CD_OPERADORA").Value = txt_Operadora_Celular.Text
                Else
                    .Fields("CD_OPERADORA").Value = DBNull.Value
                End If

                ' Writes the insert or the edit; any provider error jumps to the Catch block with
                ' the row still pending.
                .Update()

            End With

            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."

            If Not IsNumeric(lbl_Cod.Text) Then

                ' A new record's code exists only after Update, so it is read here and copied to
                ' both the label and the text box; this must happen before CLng below, which would
                ' throw on non-numeric text.
                lbl_Cod.Text = Busca_Identity("TBL_ENTIDADES")

                txt_Codigo.Text = lbl_Cod.Text

            End If

            ' The saved code is stored in Codigo_Pesquisado before Localizar is called, so the
            ' reload can use the record just written.
            Codigo_Pesquisado = CLng(lbl_Cod.Text)

            Call Localizar()

            ' When the cereal movement form is open, its default instance receives this
            ' transporter's code and name.
            If Application.OpenForms.OfType(Of frm_Cereais_Movimento_Entrada_Saida).Count > 0 Then
                frm_Cereais_Movimento_Entrada_Saida.txt_Transportador.Text = txt_Codigo.Text
                frm_Cereais_Movimento_Entrada_Saida.lbl_Transportador.Text = txt_Entidade.Text
            End If

            ' Final Das Operações do Comando de Gravação
            '------------------------------------------------------------------------------------------------------

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception

            ' Discards the pending AddNew or edit on an open recordset so the buffered values are
            ' not carried into the next save; the error report adds the current method's name to
            ' the message.
            If TbClientes.State <> ADODB.ObjectStateEnum.adStateClosed Then TbClientes.CancelUpdate()

            Trata_Erros((ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodInfo.GetCurrentMethod.Name), Me.Name)

        End Try

    End Sub

#End Region

End Class
