' Loads, clears, number-formats and closes the lot form, and works out the validity term in
' months. The methods share the TbLotes recordset and the Codigo_Pesquisado search code. Localizar
' opens TbLotes on the row whose CD_LOTE equals Codigo_Pesquisado, copies its columns into the
' form's boxes and labels, and leaves the recordset open. Novo with command 2 and the FormClosed
' handler close it again. Novo and FormClosing call Gravar and then read btn_Salvar.Enabled to
' tell whether the save completed. Each method shows progress on frm_Principal's status bar and
' passes any exception, tagged with its own method name, to Trata_Erros.
Imports ADODB

Partial Public Class frm_Lotes
    Inherits Form

    ''' <summary>
    ''' Fills the form from the lot whose code is in Codigo_Pesquisado. A code of 0 means nothing to
    ''' load. The code is reset to 0 once the query is opened, so a repeated call without a new
    ''' search does nothing.
    ''' </summary>
    Private Sub Localizar()
        Try
            If Codigo_Pesquisado = 0 Then Exit Sub
            ' Type_Cast(Me) runs before any field is copied. Columns skipped below because of Null
            ' or a bad type keep whatever value the form holds after this call.
            Type_Cast(Me)
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."
            With TbLotes
                ' Closes the recordset first because it may still be open from an earlier search.
                ' Open would fail on an already open recordset.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                Dim SQL As String = "SELECT * FROM DBO.SEL_LOTES WHERE (CD_LOTE = " & Codigo_Pesquisado & ")"
                ' The recordset opens with a dynamic cursor and pessimistic locking and stays open
                ' after this method. Novo(2) or the FormClosed handler closes it.
                .Open(SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                Codigo_Pesquisado = 0
                SQL = String.Empty

                ' Numeric columns are copied only when IsNumeric accepts the value, so a Null
                ' leaves the box as it was. If no row matches, reading a field at EOF raises an
                ' error that the Catch reports, and Controla_Botoes(4) and the "Pronto." status
                ' are then skipped.
                If IsNumeric(.Fields("CD_LOTE").Value) Then lbl_Cod.Text = .Fields("CD_LOTE").Value
                If IsNumeric(.Fields("NR_PRAZO_VALIDADE").Value) Then txt_NrPrazo.Text = .Fields("NR_PRAZO_VALIDADE").Value
                If IsNumeric(.Fields("NR_LOTE").Value) Then txt_NrLote.Text = .Fields("NR_LOTE").Value
                If IsNumeric(.Fields("NR_NUMERO_BOLETIM").Value) Then txt_NrBoletim.Text = .Fields("NR_NUMERO_BOLETIM").Value
                If IsNumeric(.Fields("NR_EMBALAGEM").Value) Then txt_NrEmbalagem.Text = .Fields("NR_EMBALAGEM").Value
                If IsNumeric(.Fields("CD_VARIEDADE").Value) Then txt_Variedade.Text = .Fields("CD_VARIEDADE").Value
                If IsNumeric(.Fields("CD_CLASSE").Value) Then txt_Classe.Text = .Fields("CD_CLASSE").Value
                If IsNumeric(.Fields("CD_MARCA").Value) Then txt_Marca.Text = .Fields("CD_MARCA").Value
                ' The package weight is copied whenever it is not Null, without the numeric test
                ' used for the fields around it.
                If Not IsDBNull(.Fields("NR_PESO_EMBALAGEM").Value) Then txt_NrPeso_Embalagem.Text = .Fields("NR_PESO_EMBALAGEM").Value
                If IsNumeric(.Fields("NR_OUTRAS_ESPECIE").Value) Then txt_NrOutras_Especies.Text = .Fields("NR_OUTRAS_ESPECIE").Value
                If IsNumeric(.Fields("NR_OUTRAS_CULTIVARES").Value) Then txt_NrOutras_Cultivares.Text = .Fields("NR_OUTRAS_CULTIVARES").Value
                If IsNumeric(.Fields("NR_EXAME_NOCIVA").Value) Then txt_NrExame_Nocivas.Text = .Fields("NR_EXAME_NOCIVA").Value
                If IsNumeric(.Fields("NR_PMS").Value) Then txt_NrPMS.Text = .Fields("NR_PMS").Value
                If IsNumeric(.Fields("NR_PLANTULAS").Value) Then txt_NrPlantulas.Text = .Fields("NR_PLANTULAS").Value
                If IsNumeric(.Fields("NR_SEMENTES_DORMENTES").Value) Then txt_NrSementes_Domentes.Text = .Fields("NR_SEMENTES_DORMENTES").Value
                If IsNumeric(.Fields("NR_SEMENTES_MORTAS").Value) Then txt_NrSementes_Mortas.Text = .Fields("NR_SEMENTES_MORTAS").Value
                If IsNumeric(.Fields("PR_VIGOR").Value) Then txt_PrVigor.Text = .Fields("PR_VIGOR").Value
                If IsNumeric(.Fields("PR_SEMENTES_PURA").Value) Then txt_PrSementes_Pura.Text = .Fields("PR_SEMENTES_PURA").Value
                If IsNumeric(.Fields("PR_GERMINACAO").Value) Then txt_PrGerminacao.Text = .Fields("PR_GERMINACAO").Value
                If IsNumeric(.Fields("PR_SEMENTES_DURA").Value) Then txt_PrSementes_Dura.Text = .Fields("PR_SEMENTES_DURA").Value
                If IsNumeric(.Fields("CD_SAFRA").Value) Then txt_Safra.Text = .Fields("CD_SAFRA").Value
                ' Date columns are copied only when IsDate accepts the value. Creation and update
                ' dates go to labels, not editable boxes.
                If IsDate(.Fields("DT_FABRICACAO").Value) Then txt_DtFabricacao.Text = .Fields("DT_FABRICACAO").Value
                If IsDate(.Fields("DT_VENCIMENTO").Value) Then txt_DtValidade.Text = .Fields("DT_VENCIMENTO").Value
                If IsDate(.Fields("DT_BOLETIM").Value) Then txt_DtBoletim.Text = .Fields("DT_BOLETIM").Value
                If IsDate(.Fields("DT_VALIDADE_GERMINACAO").Value) Then txt_DtValidade_Gereminacao.Text = .Fields("DT_VALIDADE_GERMINACAO").Value
                If IsDate(.Fields("DT_CADASTRO").Value) Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value
                ' Text columns are copied whenever they are not Null.
                If Not IsDBNull(.Fields("DS_LOTE").Value) Then txt_Lote.Text = .Fields("DS_LOTE").Value
                If Not IsDBNull(.Fields("DS_OBS").Value) Then txt_OBS.Text = .Fields("DS_OBS").Value
                If Not IsDBNull(.Fields("NR_NUMERO_BOLETIM").Value) Then txt_NrBoletim.Text = .Fields("NR_NUMERO_BOLETIM").Value
                If Not IsDBNull(.Fields("DS_CERTIFICADO").Value) Then txt_NrCertificado.Text = .Fields("DS_CERTIFICADO").Value
                If Not IsDBNull(.Fields("DS_PENEIRA").Value) Then txt_Peneira.Text = .Fields("DS_PENEIRA").Value
                If Not IsDBNull(.Fields("DS_ESPECIE").Value) Then txt_Especie.Text = .Fields("DS_ESPECIE").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                ' DoEvents lets the status bar repaint before the lookup labels are filled.
                Application.DoEvents()


                ' These columns are descriptive values that come back with the row, such as user
                ' logins and the names for variety, class, brand and harvest codes. They go to
                ' labels next to the code boxes.
                If Not IsDBNull(.Fields("DS_LOGIN").Value) Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If Not IsDBNull(.Fields("DS_LOGINAT").Value) Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value

                If Not IsDBNull(.Fields("DS_VARIEDADE").Value) Then lbl_Variedade.Text = .Fields("DS_VARIEDADE").Value
                If Not IsDBNull(.Fields("DS_CLASSE").Value) Then lbl_Classe.Text = .Fields("DS_CLASSE").Value
                If Not IsDBNull(.Fields("DS_MARCA").Value) Then lbl_Marca.Text = .Fields("DS_MARCA").Value
                If Not IsDBNull(.Fields("DS_SAFRA").Value) Then lbl_Safra.Text = .Fields("DS_SAFRA").Value
            End With
            ' Controla_Botoes is called with 4 only after a lot loads without error.
            Controla_Botoes(4)
            frm_Principal.sta_Menu.Items(0).Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Novo(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()
            ' Command 0 is the user-triggered path. It exits if New is disabled. If Edit is
            ' enabled the save prompt is skipped. Otherwise it asks to save first, and a save
            ' that did not complete (Salvar still enabled) keeps the lot on the form.
            If Comando = 0 Then
                If Not btn_Novo.Enabled Then Exit Sub
                If btn_Editar.Enabled Then GoTo Pula
                If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                    Call Gravar(0)
                    If btn_Salvar.Enabled Then Exit Sub
                End If
Pula:
            End If
            ' Command 2 closes the recordset left open by Localizar before the form is reset.
            ' Commands other than 0 and 2 skip both the save prompt and this close.
            If Comando = 2 Then
                If TbLotes.State = ADODB.ObjectStateEnum.adStateOpen Then TbLotes.Close()
            End If
            ' This reset and Controla_Botoes(1) run for every command that gets this far,
            ' including a command 0 whose save completed.
            Type_Cast(Me)
            Controla_Botoes(1)
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure each quality-test box holds a number before formatting it. The first pass sets
    ''' any empty or non-numeric box to 0. The second pass applies the "Standard" number format,
    ''' which uses thousands separators and two decimal places, so "0" becomes 0 with two decimals
    ''' in the current culture.
    ''' </summary>
    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()
            If Not IsNumeric(txt_NrPeso_Embalagem.Text) Then txt_NrPeso_Embalagem.Text = 0
            If Not IsNumeric(txt_PrSementes_Pura.Text) Then txt_PrSementes_Pura.Text = 0
            If Not IsNumeric(txt_PrSementes_Dura.Text) Then txt_PrSementes_Dura.Text = 0
            If Not IsNumeric(txt_PrGerminacao.Text) Then txt_PrGerminacao.Text = 0
            If Not IsNumeric(txt_NrOutras_Especies.Text) Then txt_NrOutras_Especies.Text = 0
            If Not IsNumeric(txt_NrOutras_Cultivares.Text) Then txt_NrOutras_Cultivares.Text = 0
            If Not IsNumeric(txt_NrExame_Nocivas.Text) Then txt_NrExame_Nocivas.Text = 0
            If Not IsNumeric(txt_NrPMS.Text) Then txt_NrPMS.Text = 0
            If Not IsNumeric(txt_NrPlantulas.Text) Then txt_NrPlantulas.Text = 0
            If Not IsNumeric(txt_NrSementes_Domentes.Text) Then txt_NrSementes_Domentes.Text = 0
            If Not IsNumeric(txt_NrSementes_Mortas.Text) Then txt_NrSementes_Mortas.Text = 0
            If Not IsNumeric(txt_PrVigor.Text) Then txt_PrVigor.Text = 0

            txt_NrPeso_Embalagem.Text = Format(txt_NrPeso_Embalagem.Text, "Standard")
            txt_PrSementes_Pura.Text = Format(txt_PrSementes_Pura.Text, "Standard")
            txt_PrSementes_Dura.Text = Format(txt_PrSementes_Dura.Text, "Standard")
            txt_PrGerminacao.Text = Format(txt_PrGerminacao.Text, "Standard")
            txt_NrOutras_Especies.Text = Format(txt_NrOutras_Especies.Text, "Standard")
            txt_NrOutras_Cultivares.Text = Format(txt_NrOutras_Cultivares.Text, "Standard")
            txt_NrExame_Nocivas.Text = Format(txt_NrExame_Nocivas.Text, "Standard")
            txt_NrPMS.Text = Format(txt_NrPMS.Text, "Standard")
            txt_NrPlantulas.Text = Format(txt_NrPlantulas.Text, "Standard")
            txt_NrSementes_Domentes.Text = Format(txt_NrSementes_Domentes.Text, "Standard")
            txt_NrSementes_Mortas.Text = Format(txt_NrSementes_Mortas.Text, "Standard")
            txt_PrVigor.Text = Format(txt_PrVigor.Text, "Standard")
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the validity term in months from the fabrication and validity dates. It does nothing
    ''' unless both boxes hold dates and fabrication is not after validity.
    ''' </summary>
    Private Sub Calcular_Mes()
        Try
            If Not IsDate(txt_DtFabricacao.Text) Then Exit Sub
            If Not IsDate(txt_DtValidade.Text) Then Exit Sub
            If CDate(txt_DtFabricacao.Text) > CDate(txt_DtValidade.Text) Then Exit Sub
            ' DateDiff by month counts calendar month boundaries and ignores the day of the month.
            ' Fabrication in January and validity in March give 2, so the term becomes 3. Both
            ' dates in the same month give 0, so the term becomes 1.
            Dim Mes As Object = DateDiff(DateInterval.Month, CDate(txt_DtFabricacao.Text), CDate(txt_DtValidade.Text))
            txt_NrPrazo.Text = Mes + 1
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after the form has closed. It closes and releases both recordsets, then calls
    ''' Libera_Form. Each Close is guarded by State because a recordset may never have been opened
    ''' or may already be closed.
    ''' </summary>
    Private Sub frm_Lotes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            With TbLotes
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
            End With
            TbLotes = Nothing
            With TbPermissoes
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
            End With
            TbPermissoes = Nothing
            Call Libera_Form(Me)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The save-on-close logic runs only when the permission row allows changes (X_Alterar True).
    ''' Otherwise the whole block is skipped and closing goes ahead with e.Cancel untouched.
    ''' </summary>
    Private Sub frm_Lotes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                ' A disabled Editar button is used as the sign that the form holds unsaved work,
                ' so the prompt appears only then.
                If Not btn_Editar.Enabled Then
                    Select Case MsgBox(Text & " não salvo." & vbCr & "Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton3, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            Call Gravar(0)
                            ' Salvar is still enabled when the save did not complete, so the form
                            ' stays open with the lot, as on Cancel.
                            If btn_Salvar.Enabled Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            ' When the close comes from the MDI parent closing, the form is
                            ' disposed right away after the user declines to save.
                            If e.CloseReason = CloseReason.MdiFormClosing Then Me.Dispose()
                    End Select
                End If
                ' This overwrites e.Cancel after the prompt, so the error check decides whether
                ' closing goes ahead (except on Cancel or a save that did not complete, which
                ' exit above). On No, the provider was just cleared before this check.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
