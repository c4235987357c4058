' Loads one vehicle row from the SEL_ENTIDADES_VEICULOS view into the form's controls, and resets
' the form for a new entry. Localizar reads the shared Codigo_Pesquisado, opens the shared
' TbVeiculos recordset for that code, clears the code and copies the columns into text boxes,
' combos and labels, then calls Controla_Botoes(4). Novo may first offer to save through Gravar
' and may close TbVeiculos, then clears and reformats the fields and calls Controla_Botoes(1).
' Both show progress in the main form's status bar and pass any exception to Trata_Erros.
Imports ADODB
Imports nMivorio_NFe.Classes.NFe.RDMet
Imports Mivorio.Empresarial.Negocios.VeiculoNegocios
Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    Private Sub Localizar()
        Try
            ' A zero code means no vehicle was chosen, so nothing on the form changes.
            If Codigo_Pesquisado = 0 Then Exit Sub

            ' Runs before the row is read. The copies below skip null or non-numeric columns, so
            ' any control they skip keeps whatever state Type_Cast leaves it in.
            Type_Cast(Me)

            frm_Principal.st_Status.Text = "Aguarde... Buscando Registro."
            ' Lets the status bar repaint before the query blocks the UI thread.
            Application.DoEvents()

            Loading_Inicia()

            Dim sComando As String = ""
            With TbVeiculos
                ' TbVeiculos is reused across calls and stays open after a load, and ADO will not
                ' Open a recordset that is already open.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                ' The code is placed into the SQL text. For example, 57 gives "SELECT * FROM
                ' DBO.SEL_ENTIDADES_VEICULOS WHERE (CD_VEICULO = 57)".
                sComando = "SELECT * FROM DBO.SEL_ENTIDADES_VEICULOS WHERE (CD_VEICULO = " & Codigo_Pesquisado & ")"
                .Open(sComando, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)

                ' Cleared right after the open, so a later call with no new code stops at the zero
                ' check.
                Codigo_Pesquisado = 0
                sComando = String.Empty

                ' When no row matches, no control is filled, but the buttons still switch to mode
                ' 4 and the status bar still shows "Pronto.".
                If .RecordCount > 0 Then

                    ' Code columns are copied only when numeric and free-text columns only when
                    ' not null. A column that fails its test leaves the control unchanged.
                    If IsNumeric(.Fields("CD_VEICULO").Value) = True Then lbl_Cod.Text = .Fields("CD_VEICULO").Value
                    If IsNumeric(.Fields("CD_VEICULO").Value) = True Then txt_Codigo.Text = .Fields("CD_VEICULO").Value

                    If IsNumeric(.Fields("CD_TRANSPORTADOR").Value) = True Then txt_Transportador.Text = .Fields("CD_TRANSPORTADOR").Value
                    If IsNumeric(.Fields("CD_UF_PLACA").Value) = True Then txt_UFVeiculo.Text = .Fields("CD_UF_PLACA").Value

                    If IsNumeric(.Fields("NR_QUILOMETRAGEM").Value) = True Then txt_Quilometragem.Text = .Fields("NR_QUILOMETRAGEM").Value
                    If IsNumeric(.Fields("NR_PESO_BRUTO").Value) = True Then txt_NrPeso_Bruto.Text = .Fields("NR_PESO_BRUTO").Value
                    If IsNumeric(.Fields("VL_TARA_VEICULO").Value) = True Then txt_TaraVeiculo.Text = .Fields("VL_TARA_VEICULO").Value
                    ' The stored flag is used directly as the combo index, so the combo's item
                    ' order must match the stored values.
                    If IsDBNull(.Fields("X_SUGERIR_PESO_TARA_VEICULO").Value) = False Then cmb_SugerirTara.SelectedIndex = Convert.ToInt32(.Fields("X_SUGERIR_PESO_TARA_VEICULO").Value)
                    If IsNumeric(.Fields("VL_AQUISICAO_VEICULO").Value) = True Then txt_Vl_Aquisicao.Text = .Fields("VL_AQUISICAO_VEICULO").Value
                    If IsDBNull(.Fields("DS_OBS").Value) = False Then txt_OBS.Text = .Fields("DS_OBS").Value

                    If IsDBNull(.Fields("DS_VEICULO").Value) = False Then txt_Veiculo.Text = .Fields("DS_VEICULO").Value

                    If IsDBNull(.Fields("NR_PLACA").Value) = False Then txt_Placa.Text = .Fields("NR_PLACA").Value
                    If IsDBNull(.Fields("NR_ANTT").Value) = False Then txt_ANTT.Text = .Fields("NR_ANTT").Value

                    If IsDBNull(.Fields("DS_MARCA_VEICULO").Value) = False Then txt_Marca.Text = .Fields("DS_MARCA_VEICULO").Value
                    If IsDBNull(.Fields("DS_MOTORISTA").Value) = False Then txt_Motorista.Text = .Fields("DS_MOTORISTA").Value
                    If IsDBNull(.Fields("NR_SERIE").Value) = False Then txt_NrSerie.Text = .Fields("NR_SERIE").Value
                    If IsDBNull(.Fields("NR_CHASSI").Value) = False Then txt_Numero_Chassi.Text = .Fields("NR_CHASSI").Value
                    If IsNumeric(.Fields("CD_UF_PLACA_REBOQUE").Value) = True Then txt_UFReboque.Text = .Fields("CD_UF_PLACA_REBOQUE").Value
                    If IsDBNull(.Fields("NR_PLACA_REBOQUE").Value) = False Then txt_Placa_Reboque.Text = .Fields("NR_PLACA_REBOQUE").Value
                    If IsDBNull(.Fields("NR_ANTT_REBOQUE").Value) = False Then txt_AnttReboque.Text = .Fields("NR_ANTT_REBOQUE").Value
                    If IsNumeric(.Fields("CD_UF_PLACA_REBOQUE_EXTRA").Value) = True Then txt_UFReboque_Extra.Text = .Fields("CD_UF_PLACA_REBOQUE_EXTRA").Value
                    If IsDBNull(.Fields("NR_PLACA_REBOQUE_EXTRA").Value) = False Then txt_Placa_Reboque_Extra.Text = .Fields("NR_PLACA_REBOQUE_EXTRA").Value
                    If IsDBNull(.Fields("NR_ANTT_REBOQUE_EXTRA").Value) = False Then txt_AnttReboque_Extra.Text = .Fields("NR_ANTT_REBOQUE_EXTRA").Value

                    If IsDBNull(.Fields("NR_ANO_FABRICACAO").Value) = False Then txt_Ano_Fabricacao.Text = .Fields("NR_ANO_FABRICACAO").Value
                    If IsDBNull(.Fields("NR_ANO_MODELO").Value) = False Then txt_Ano_Modelo.Text = .Fields("NR_ANO_MODELO").Value
                    If IsDBNull(.Fields("NR_RENAVAM").Value) = False Then txt_RENAVAM.Text = .Fields("NR_RENAVAM").Value

                    If IsNumeric(.Fields("CD_PROPRIETARIO").Value) = True Then txt_Proprietario.Text = .Fields("CD_PROPRIETARIO").Value
                    If IsNumeric(.Fields("CD_MODELO_VEICULO").Value) = True Then txt_Modelo.Text = .Fields("CD_MODELO_VEICULO").Value

                    If IsDBNull(.Fields("DS_COMBUSTIVEL").Value) = False Then cmb_Combustivel.Text = .Fields("DS_COMBUSTIVEL").Value

                    If IsDBNull(.Fields("NR_MOTOR").Value) = False Then txt_NrMotor.Text = .Fields("NR_MOTOR").Value
                    If IsDBNull(.Fields("DS_POTENCIA").Value) = False Then txt_Potencia.Text = .Fields("DS_POTENCIA").Value
                    If IsDBNull(.Fields("DS_CAMBIO").Value) = False Then txt_Cambio.Text = .Fields("DS_CAMBIO").Value

                    If IsDate(.Fields("DT_CADASTRO").Value) = True Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                    If IsDate(.Fields("DT_ATUALIZACAO").Value) = True Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                    If IsNumeric(.Fields("CD_CENTRO_CUSTO_SAIDA").Value) = True Then txt_Centro_Custo.Text = .Fields("CD_CENTRO_CUSTO_SAIDA").Value
                    ' The description label depends on the code column, not on DS_CENTRO_CUSTO. A
                    ' vehicle with no numeric cost centre leaves both the box and the label
                    ' untouched.
                    If IsNumeric(.Fields("CD_CENTRO_CUSTO_SAIDA").Value) = True Then lbl_Centro_Custo.Text = .Fields("DS_CENTRO_CUSTO").Value
                    If IsNumeric(.Fields("CD_CONTA_GERENCIAL_SAIDA").Value) = True Then txt_Conta_Gerencial.Text = .Fields("CD_CONTA_GERENCIAL_SAIDA").Value
                    If IsNumeric(.Fields("CD_CONTA_GERENCIAL_SAIDA").Value) = True Then lbl_Conta_Gerencial.Text = .Fields("DS_CONTA_GERENCIAL").Value
                    If IsNumeric(.Fields("CD_CIDADE").Value) = True Then txt_Cidade.Text = .Fields("CD_CIDADE").Value

                    If IsNumeric(.Fields("CD_CIDADE_EMPLACAMENTO").Value) = True Then txt_Cidade_Emplacamento.Text = .Fields("CD_CIDADE_EMPLACAMENTO").Value

                    ' Mid is 1-based and splits the digits into groups of 3, 3, 3 and 2. For
                    ' example, "12345678901" becomes "123.456.789-01", while a 10-digit value such
                    ' as "1234567890" becomes "123.456.789-0".
                    If IsNumeric(.Fields("NR_CPF").Value) = True Then txtCPF.Text = String.Format("{0}.{1}.{2}-{3}", Mid(.Fields("NR_CPF").Value, 1, 3), Mid(.Fields("NR_CPF").Value, 4, 3), Mid(.Fields("NR_CPF").Value, 7, 3), Mid(.Fields("NR_CPF").Value, 10, 2))
                    If IsDBNull(.Fields("NR_RG").Value) = False Then txtRG.Text = .Fields("NR_RG").Value

                    ' This column and NR_TIPO_HORIMETRO are written to their combo index without a
                    ' null test.
                    cmb_Ativo.SelectedIndex = Convert.ToInt32(.Fields("X_ATIVO").Value)

                    cmb_TipoHorimetro.SelectedIndex = .Fields("NR_TIPO_HORIMETRO").Value

                    ' Second phase: the labels below show the descriptions that belong to the
                    ' codes loaded above.
                    frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                    Application.DoEvents()

                    If IsDBNull(.Fields("DS_LOGIN").Value) = False Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                    If IsDBNull(.Fields("DS_LOGINAT").Value) = False Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value
                    If IsDBNull(.Fields("DS_TRANSPORTADOR").Value) = False Then lbl_Transportador.Text = .Fields("DS_TRANSPORTADOR").Value
                    If IsDBNull(.Fields("DS_UF_PLACA").Value) = False Then lbl_UFVeiculo.Text = .Fields("DS_UF_PLACA").Value
                    If IsDBNull(.Fields("DS_UF_PLACA_REBOQUE").Value) = False Then lbl_UFReboque.Text = .Fields("DS_UF_PLACA_REBOQUE").Value
                    If IsDBNull(.Fields("DS_UF_PLACA_REBOQUE_EXTRA").Value) = False Then lbl_UFReboque_Extra.Text = .Fields("DS_UF_PLACA_REBOQUE_EXTRA").Value
                    If IsDBNull(.Fields("DS_MODELO_VEICULO").Value) = False Then lbl_Modelo.Text = .Fields("DS_MODELO_VEICULO").Value
                    If IsDBNull(.Fields("DS_PROPRIETARIO").Value) = False Then lbl_Proprietario.Text = .Fields("DS_PROPRIETARIO").Value
                    ' Joins the city name and its UF with " / ". The UF column is not tested for
                    ' null separately from the city column.
                    If IsDBNull(.Fields("DS_CIDADE").Value) = False Then lbl_Cidade.Text = .Fields("DS_CIDADE").Value & " / " & .Fields("DS_UF").Value
                    If IsDBNull(.Fields("DS_CIDADE_EMPLACAMENTO").Value) = False Then lbl_Cidade_Emplacamento.Text = .Fields("DS_CIDADE_EMPLACAMENTO").Value & " / " & .Fields("DS_UF_EMPLACAMENTO").Value

                End If
            End With

            ' Taken after all fields are filled, so txt_DescCampo holds the loaded text of
            ' whichever control has focus.
            If Me.ActiveControl IsNot Nothing Then
                txt_DescCampo = Me.ActiveControl.Text
            End If

            Controla_Botoes(4)

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            ' The message is the exception text, then a new line, then "Natureza do Evento: " and
            ' the method name, tagged with the form name.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Comando 0 checks button state and may offer to save first; 2 closes the recordset left open
    ''' by Localizar. Any other value goes straight to resetting the fields.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            If Comando = 0 Then
                ' Stops with the "Adicionando" status text still showing, because the reset and
                ' the "Pronto." message are skipped.
                If btn_Novo.Enabled = False Then Exit Sub

                ' A disabled Editar button is what triggers the save prompt. Whether the user
                ' answers Yes or No, the fields are then reset below.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            If Comando = 2 Then
                ' Releases the row that Localizar opened with a pessimistic lock.
                If TbVeiculos.State = ADODB.ObjectStateEnum.adStateOpen Then TbVeiculos.Close()
            End If

            Type_Cast(Me)
            ' Type_Cast empties the mileage, weight, value and tare boxes, which the save reads as numbers.
            Formata_Campos()

            ' Mode 1 here, where a loaded record uses mode 4, so the two paths leave the buttons
            ' in different states.
            Controla_Botoes(1)

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
