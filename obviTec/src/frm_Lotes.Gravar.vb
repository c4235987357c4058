' Saves the lot form into a row of DBO.TBL_LOTES through the TbLotes ADO recordset, adding a new
' row when lbl_Cod holds no number and otherwise writing to the row TbLotes is positioned on.
' Required fields are checked through the main form's ErrorProvider first, and progress is shown
' in the main status bar. After Update, a new row's code is fetched with Busca_Identity and the
' record is reloaded through Localizar. Any exception cancels the pending edit and goes to
' Procedures.Trata_Erros.
Imports System.Reflection

Partial Public Class frm_Lotes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comando only changes the button handling: 0 calls Controla_Botoes(4) after a successful
    ''' save, and any other value leaves the buttons alone.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' Returns silently while the save button is disabled, so a save can only run in the
            ' same state as the button.
            If Not btn_Salvar.Enabled Then
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."
            ' A blank or whitespace-only lot name sets an error on the provider, and the check
            ' below then stops the save.
            If Trim(txt_Lote.Text) = "" Then Procedures.Provider_Erro(frm_Principal.ErrorProvider, txt_Lote, "Nome do Lote é Obrigatório.")

            ' When this returns True, no field has been written yet, so the recordset is left
            ' untouched.
            If Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Procedures.Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
            With TbLotes
                ' The recordset is opened only when it is closed, so later saves reuse the open
                ' recordset and its current row; the dynamic cursor with pessimistic locking lets
                ' Update write the row back.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    Dim SQL As String = "SELECT * FROM DBO.TBL_LOTES WHERE (CD_LOTE = 0)"
                    .Open(SQL, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                    SQL = String.Empty
                End If
                ' A non-numeric code means a new record, so CD_USUARIO is set only on insert,
                ' while CD_USUARIOAT is rewritten on every save.
                If Not IsNumeric(lbl_Cod.Text) Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Variaveis.Codigo_Usuario
                End If
                .Fields("CD_USUARIOAT").Value = Variaveis.Codigo_Usuario
                .Fields("DS_LOTE").Value = txt_Lote.Text
                ' Dates are checked only with IsDate and stored as the text typed; an empty or
                ' invalid entry such as "31/02/2020" stores NULL.
                If IsDate(txt_DtFabricacao.Text) Then
                    .Fields("DT_FABRICACAO").Value = txt_DtFabricacao.Text
                Else
                    .Fields("DT_FABRICACAO").Value = DBNull.Value
                End If
                If IsDate(txt_DtValidade.Text) Then
                    .Fields("DT_VENCIMENTO").Value = txt_DtValidade.Text
                Else
                    .Fields("DT_VENCIMENTO").Value = DBNull.Value
                End If
                If IsDate(txt_DtBoletim.Text) Then
                    .Fields("DT_BOLETIM").Value = txt_DtBoletim.Text
                Else
                    .Fields("DT_BOLETIM").Value = DBNull.Value
                End If
                If IsDate(txt_DtValidade_Gereminacao.Text) Then
                    .Fields("DT_VALIDADE_GERMINACAO").Value = txt_DtValidade_Gereminacao.Text
                Else
                    .Fields("DT_VALIDADE_GERMINACAO").Value = DBNull.Value
                End If
                ' Numeric inputs follow the same rule: text such as "12a" fails IsNumeric and
                ' stores NULL.
                If IsNumeric(txt_NrPrazo.Text) Then
                    .Fields("NR_PRAZO_VALIDADE").Value = txt_NrPrazo.Text
                Else
                    .Fields("NR_PRAZO_VALIDADE").Value = DBNull.Value
                End If
                If IsNumeric(txt_NrLote.Text) Then
                    .Fields("NR_LOTE").Value = txt_NrLote.Text
                Else
                    .Fields("NR_LOTE").Value = DBNull.Value
                End If
                If IsNumeric(txt_NrEmbalagem.Text) Then
                    .Fields("NR_EMBALAGEM").Value = txt_NrEmbalagem.Text
                Else
                    .Fields("NR_EMBALAGEM").Value = DBNull.Value
                End If
                If IsNumeric(txt_Variedade.Text) Then
                    .Fields("CD_VARIEDADE").Value = txt_Variedade.Text
                Else
                    .Fields("CD_VARIEDADE").Value = DBNull.Value
                End If
                If IsNumeric(txt_Classe.Text) Then
                    .Fields("CD_CLASSE").Value = txt_Classe.Text
                Else
                    .Fields("CD_CLASSE").Value = DBNull.Value
                End If
                If IsNumeric(txt_Marca.Text) Then
                    .Fields("CD_MARCA").Value = txt_Marca.Text
                Else
                    .Fields("CD_MARCA").Value = DBNull.Value
                End If
                If IsNumeric(txt_Safra.Text) Then
                    .Fields("CD_SAFRA").Value = txt_Safra.Text
                Else
                    .Fields("CD_SAFRA").Value = DBNull.Value
                End If
                ' This text is stored as typed, even when empty, unlike the optional text fields
                ' below.
                .Fields("NR_NUMERO_BOLETIM").Value = txt_NrBoletim.Text
                ' These CDbl conversions have no fallback: an empty or non-numeric box raises an
                ' exception, and the Catch then discards the whole edit.
                .Fields("NR_PESO_EMBALAGEM").Value = CDbl(txt_NrPeso_Embalagem.Text)
                .Fields("NR_OUTRAS_ESPECIE").Value = CDbl(txt_NrOutras_Especies.Text)
                .Fields("NR_OUTRAS_CULTIVARES").Value = CDbl(txt_NrOutras_Cultivares.Text)
                .Fields("NR_EXAME_NOCIVA").Value = CDbl(txt_NrExame_Nocivas.Text)
                .Fields("NR_PMS").Value = CDbl(txt_NrPMS.Text)
                .Fields("NR_PLANTULAS").Value = CDbl(txt_NrPlantulas.Text)
                .Fields("NR_SEMENTES_DORMENTES").Value = CDbl(txt_NrSementes_Domentes.Text)
                .Fields("NR_SEMENTES_MORTAS").Value = CDbl(txt_NrSementes_Mortas.Text)
                .Fields("PR_VIGOR").Value = CDbl(txt_PrVigor.Text)
                .Fields("PR_SEMENTES_PURA").Value = CDbl(txt_PrSementes_Pura.Text)
                .Fields("PR_GERMINACAO").Value = CDbl(txt_PrGerminacao.Text)
                .Fields("PR_SEMENTES_DURA").Value = CDbl(txt_PrSementes_Dura.Text)
                .Fields("DS_OBS").Value = txt_OBS.Text
                ' The update time is taken from Busca_DataHora_Servidor and not from the local
                ' clock.
                .Fields("DT_ATUALIZACAO").Value = Funcoes.Busca_DataHora_Servidor(4)
                ' Blank or whitespace-only text stores NULL; any other text is stored untrimmed.
                If Trim(txt_NrCertificado.Text) <> "" Then
                    .Fields("DS_CERTIFICADO").Value = txt_NrCertificado.Text
                Else
                    .Fields("DS_CERTIFICADO").Value = DBNull.Value
                End If
                If Trim(txt_Peneira.Text) <> "" Then
                    .Fields("DS_PENEIRA").Value = txt_Peneira.Text
                Else
                    .Fields("DS_PENEIRA").Value = DBNull.Value
                End If
                If Trim(txt_Especie.Text) <> "" Then
                    .Fields("DS_ESPECIE").Value = txt_Especie.Text
                Else
                    .Fields("DS_ESPECIE").Value = DBNull.Value
                End If

                .Update()
            End With
            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."
            If Comando = 0 Then
                'Atualiza Botões
                Controla_Botoes(4)
            End If

            ' lbl_Cod is still non-numeric only after an insert, so the generated code is read
            ' back only for new rows.
            If Not IsNumeric(lbl_Cod.Text) Then
                'Busca o Ultimo Codigo Incluido
                lbl_Cod.Text = CStr(Funcoes.Busca_Identity("DBO.TBL_LOTES"))
            End If

            'Carrega Registro
            Variaveis.Codigo_Pesquisado = CLng(lbl_Cod.Text)
            ' Codigo_Pesquisado is set to the saved code before Localizar runs.
            Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' CancelUpdate discards the pending AddNew or field edits, so the next save does not
            ' start from a half-filled row.
            TbLotes.CancelUpdate()
            Procedures.Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
End Class
