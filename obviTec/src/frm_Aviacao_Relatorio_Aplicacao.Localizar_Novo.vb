' Loads one aviation application report, selected by Codigo_Pesquisado, from the
' SEL_AVIACAO_RELATORIO_APLICACAO view into the form's text boxes and labels, and turns the stored
' status code into a label. It also normalizes the numeric text boxes, prepares the form for a new
' record, and releases the recordsets when the form closes. All of these methods share the
' TbRelatorioAplicacao recordset and write progress messages to the main form's status bar. Each
' method catches its own exceptions and passes them to Trata_Erros with the failing method's name.
Imports ADODB

Partial Public Class frm_Aviacao_Relatorio_Aplicacao
    Inherits System.Windows.Forms.Form

    Private Sub Localizar()
        Try

            ' A zero code means nothing was chosen, so the form is left as it is.
            If Codigo_Pesquisado = 0 Then Exit Sub
            Type_Cast(Me)

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."

            With TbRelatorioAplicacao

                ' ADO raises an error when Open is called on a recordset that is already open, so
                ' any earlier result is closed first.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                Dim str_SQL As String = "SELECT * FROM DBO.SEL_AVIACAO_RELATORIO_APLICACAO " &
                          "WHERE (CD_RELATORIO = " & Codigo_Pesquisado & ")"
                ' The code is concatenated into the WHERE clause as a number, so at most the one
                ' report whose CD_RELATORIO matches is returned.
                .Open(str_SQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                ' Codigo_Pesquisado is cleared right after the query, so a second call does
                ' nothing until a new code is assigned.
                Codigo_Pesquisado = 0
                str_SQL = String.Empty

                ' IsNumeric is False for DBNull and for non-numeric text, so a NULL column leaves
                ' the control's current text in place instead of writing "" or raising a cast
                ' error.
                If IsNumeric(.Fields("CD_RELATORIO").Value) Then lbl_Cod.Text = .Fields("CD_RELATORIO").Value
                If IsNumeric(.Fields("NR_RELATORIO_APLICACAO").Value) Then txt_Numero_Relatorio.Text = .Fields("NR_RELATORIO_APLICACAO").Value
                If IsNumeric(.Fields("CD_STATUS").Value) Then ed_Status.Text = .Fields("CD_STATUS").Value
                If IsNumeric(.Fields("CD_SERVICO").Value) Then txt_Servico.Text = .Fields("CD_SERVICO").Value
                If IsNumeric(.Fields("CD_FILIAL").Value) Then ed_Filial.Text = .Fields("CD_FILIAL").Value
                If IsNumeric(.Fields("CD_EXECUTOR").Value) Then txt_Executor.Text = .Fields("CD_EXECUTOR").Value
                If IsNumeric(.Fields("CD_PILOTO").Value) Then txt_Piloto.Text = .Fields("CD_PILOTO").Value
                If IsNumeric(.Fields("CD_CLIENTE").Value) Then txt_Cliente.Text = .Fields("CD_CLIENTE").Value
                If IsNumeric(.Fields("CD_RESPONSAVEL").Value) Then txt_Responsavel.Text = .Fields("CD_RESPONSAVEL").Value
                If IsNumeric(.Fields("CD_CULTURA").Value) Then txt_Cultura.Text = .Fields("CD_CULTURA").Value
                If IsNumeric(.Fields("CD_AERONAVE").Value) Then txt_Aeronave.Text = .Fields("CD_AERONAVE").Value
                If IsNumeric(.Fields("CD_EQUIPE").Value) Then txt_Equipe.Text = .Fields("CD_EQUIPE").Value
                If IsNumeric(.Fields("CD_TIPO").Value) Then txt_Tipo_Servico.Text = .Fields("CD_TIPO").Value
                If IsNumeric(.Fields("CD_PRODUTO").Value) Then txt_Produto.Text = .Fields("CD_PRODUTO").Value
                If IsNumeric(.Fields("CD_SAFRA").Value) Then txt_Safra.Text = .Fields("CD_SAFRA").Value
                If IsNumeric(.Fields("HR_INICIAL_HORIMETRO").Value) Then txt_Hora_Inicial_Horimetro.Text = .Fields("HR_INICIAL_HORIMETRO").Value
                If IsNumeric(.Fields("HR_FINAL_HORIMETRO").Value) Then txt_Hora_Final_Horimetro.Text = .Fields("HR_FINAL_HORIMETRO").Value
                If IsNumeric(.Fields("NR_QUANTIDADE_HEC_VEICULANTE").Value) Then txt_Numero_Quantidade_Hectares_Veiculante.Text = .Fields("NR_QUANTIDADE_HEC_VEICULANTE").Value
                If IsNumeric(.Fields("NR_TOTAL_HORAS").Value) Then txt_Numero_Total_Horas.Text = .Fields("NR_TOTAL_HORAS").Value
                If IsNumeric(.Fields("NR_HECTARES").Value) Then txt_Numero_Hectares.Text = .Fields("NR_HECTARES").Value
                If IsNumeric(.Fields("PR_DESCONTO").Value) Then txt_Desconto.Text = .Fields("PR_DESCONTO").Value
                If IsNumeric(.Fields("VL_TOTAL").Value) Then txt_Valor_Total.Text = .Fields("VL_TOTAL").Value
                If IsNumeric(.Fields("VL_UNITARIO").Value) Then txt_Valor_Unitario.Text = .Fields("VL_UNITARIO").Value
                If IsNumeric(.Fields("VL_DESCONTO").Value) Then txt_Valor_Desconto.Text = .Fields("VL_DESCONTO").Value
                ' IsDate plays the same role for the date columns; a NULL date leaves the label or
                ' box unchanged.
                If IsDate(.Fields("DT_LANCAMENTO").Value) Then txt_Data_Lancamento.Text = .Fields("DT_LANCAMENTO").Value
                If IsDate(.Fields("DT_CADASTRO").Value) Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value
                ' Free-text columns can hold any string, so only DBNull is filtered out.
                If Not IsDBNull(.Fields("DS_OBS").Value) Then txt_Obs.Text = .Fields("DS_OBS").Value
                If Not IsDBNull(.Fields("DS_PISTA_USO").Value) Then txt_Pista_Uso.Text = .Fields("DS_PISTA_USO").Value
                If Not IsDBNull(.Fields("DS_VEICULANTE").Value) Then txt_Veiculante.Text = .Fields("DS_VEICULANTE").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                ' DoEvents lets the status bar repaint before the description labels are filled,
                ' since the UI thread is busy until this method returns.
                System.Windows.Forms.Application.DoEvents()

                If Not IsDBNull(.Fields("DS_LOGIN").Value) Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If Not IsDBNull(.Fields("DS_LOGINAT").Value) Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value
                If Not IsDBNull(.Fields("DS_SERVICO").Value) Then lbl_Servico.Text = .Fields("DS_SERVICO").Value
                If Not IsDBNull(.Fields("DS_FILIAL").Value) Then lbl_Filial.Text = .Fields("DS_FILIAL").Value
                If Not IsDBNull(.Fields("DS_EXECUTOR").Value) Then lbl_Executor.Text = .Fields("DS_EXECUTOR").Value
                If Not IsDBNull(.Fields("DS_PILOTO").Value) Then lbl_Piloto.Text = .Fields("DS_PILOTO").Value
                If Not IsDBNull(.Fields("DS_CLIENTE").Value) Then lbl_Cliente.Text = .Fields("DS_CLIENTE").Value
                If Not IsDBNull(.Fields("DS_RESPONSAVEL").Value) Then lbl_Responsavel.Text = .Fields("DS_RESPONSAVEL").Value
                If Not IsDBNull(.Fields("DS_CULTURA").Value) Then lbl_Cultura.Text = .Fields("DS_CULTURA").Value
                ' The aircraft label joins model and prefix with a slash, so model "X" and prefix
                ' "Y" show as "X/Y"; only DS_MODELO is tested for DBNull.
                If Not IsDBNull(.Fields("DS_MODELO").Value) Then lbl_Aeronave.Text = .Fields("DS_MODELO").Value & "/" & .Fields("DS_PREFIXO").Value
                If Not IsDBNull(.Fields("DS_EQUIPE").Value) Then lbl_Equipe.Text = .Fields("DS_EQUIPE").Value
                If Not IsDBNull(.Fields("DS_TIPO").Value) Then lbl_Tipo_Servico.Text = .Fields("DS_TIPO").Value
                If Not IsDBNull(.Fields("DS_PRODUTO").Value) Then lbl_Produto.Text = .Fields("DS_PRODUTO").Value
                If Not IsDBNull(.Fields("DS_SAFRA").Value) Then lbl_Safra.Text = .Fields("DS_SAFRA").Value


                ' Verifica_Status must run after ed_Status has been filled from CD_STATUS, because
                ' it reads that text.
                Verifica_Status()
            End With
            ' txt_DescCampo takes the text of whichever control has focus at this point; if no
            ' control is active, ActiveControl is Nothing and the Catch block handles the
            ' exception.
            txt_DescCampo = Me.ActiveControl.Text
            Controla_Botoes(4)
            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch ex As Exception
            ' Reflection supplies the current method's name, so the error message shows which
            ' routine failed.
            Trata_Erros(ex.Message() & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Leaves each numeric box holding text that Format can read as a number.
    ''' </summary>
    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            System.Windows.Forms.Application.DoEvents()

            ' Blank or non-numeric text is replaced by 0 first, so the Format calls below always
            ' receive numeric text; for example, an empty hectares box becomes "0" and then
            ' "0.00".
            If Not IsNumeric(txt_Hora_Inicial_Horimetro.Text) Then txt_Hora_Inicial_Horimetro.Text = 0
            If Not IsNumeric(txt_Hora_Final_Horimetro.Text) Then txt_Hora_Final_Horimetro.Text = 0
            If Not IsNumeric(txt_Numero_Total_Horas.Text) Then txt_Numero_Total_Horas.Text = 0
            If Not IsNumeric(txt_Numero_Hectares.Text) Then txt_Numero_Hectares.Text = 0
            If Not IsNumeric(txt_Numero_Quantidade_Hectares_Veiculante.Text) Then txt_Numero_Quantidade_Hectares_Veiculante.Text = 0
            If Not IsNumeric(txt_Desconto.Text) Then txt_Desconto.Text = 0
            If Not IsNumeric(txt_Valor_Total.Text) Then txt_Valor_Total.Text = 0
            If Not IsNumeric(txt_Valor_Unitario.Text) Then txt_Valor_Unitario.Text = 0
            If Not IsNumeric(txt_Valor_Desconto.Text) Then txt_Valor_Desconto.Text = 0

            ' The "Standard" named format gives thousands separators and two decimals under the
            ' current culture; for example, "1234.5" becomes "1,234.50" with en-US settings.
            txt_Hora_Inicial_Horimetro.Text = Format(txt_Hora_Inicial_Horimetro.Text, "Standard")
            txt_Hora_Final_Horimetro.Text = Format(txt_Hora_Final_Horimetro.Text, "Standard")
            txt_Numero_Total_Horas.Text = Format(txt_Numero_Total_Horas.Text, "Standard")
            txt_Numero_Hectares.Text = Format(txt_Numero_Hectares.Text, "Standard")
            txt_Numero_Quantidade_Hectares_Veiculante.Text = Format(txt_Numero_Quantidade_Hectares_Veiculante.Text, "Standard")
            txt_Desconto.Text = Format(txt_Desconto.Text, "Standard")
            txt_Valor_Total.Text = Format(txt_Valor_Total.Text, "Standard")
            txt_Valor_Unitario.Text = Format(txt_Valor_Unitario.Text, "Standard")
            txt_Valor_Desconto.Text = Format(txt_Valor_Desconto.Text, "Standard")

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Trata_Erros(ex.Message() & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Comando selects the mode: 0 comes from the New button and may offer to save first, 2
    ''' discards the loaded recordset, and any other value runs only the common reset at the end.
    ''' </summary>
    Private Sub Novo(Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            System.Windows.Forms.Application.DoEvents()

            If Comando = 0 Then
                ' When the New button is disabled, the method returns before anything changes, and
                ' the status bar keeps the "Adicionando" message.
                If Not btn_Novo.Enabled Then Exit Sub

                ' The save prompt appears only while btn_Editar is disabled; choosing Yes calls
                ' Gravar(0) before the form is reset, and choosing No drops the pending changes.
                If Not btn_Editar.Enabled Then
                    If MsgBox("Salvar Registro?",
                              vbQuestion + vbYesNo,
                              My.Application.Info.Title) = vbYes Then Gravar(0)
                End If
            End If
            If Comando = 2 Then
                ' Closing the recordset here means a later Localizar opens a fresh query instead
                ' of reusing the previous record.
                If TbRelatorioAplicacao.State = ObjectStateEnum.adStateOpen Then TbRelatorioAplicacao.Close()
            End If
            ' Type_Cast and Controla_Botoes(1) run in every mode that gets past the early exit.
            Type_Cast(Me)
            Controla_Botoes(1)
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Trata_Erros(ex.Message() & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Maps status code 1 to "PENDENTE" and every other number, such as 2 or 0, to "CONCLUIDO".
    ''' </summary>
    Private Sub Verifica_Status()
        ' CDbl raises InvalidCastException on empty or non-numeric text; this method has no Try,
        ' so the exception reaches the caller's Catch block.
        If CDbl(ed_Status.Text) = 1 Then
            lbl_Status.Text = "PENDENTE"
        Else
            lbl_Status.Text = "CONCLUIDO"
        End If
    End Sub
    ''' <summary>
    ''' Closes each recordset before releasing it, because setting the variable to Nothing does not
    ''' close an open ADO recordset.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The State check keeps Close from being called on a recordset that was never opened
            ' or is already closed.
            If TbRelatorioAplicacao.State = ObjectStateEnum.adStateOpen Then TbRelatorioAplicacao.Close()
            TbRelatorioAplicacao = Nothing

            If TbPermissoes.State = ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            TbPermissoes = Nothing

            ' Libera_Form runs only after both recordsets are closed; if an earlier step throws,
            ' control jumps to the Catch block and this call is skipped.
            Libera_Form(Me)

        Catch ex As Exception
            Trata_Erros(ex.Message() & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub
End Class
