' Saves the vehicle record edited on this form into TBL_ENTIDADES_VEICULOS through the ADODB
' recordset TbVeiculos. Gravar first validates required fields on the shared ErrorProvider. It
' then adds a new row when lbl_Cod holds no number, or edits the recordset's current row, copying
' each control into its column and writing DBNull for blank optional values. After Update it reads
' back the new key when inserting, calls Localizar, pushes the vehicle into an open cereal
' movement form, and stays open or closes depending on frm_Detalhamento. Any exception cancels the
' pending edit and is reported through Trata_Erros.
Imports ADODB
Imports obviTec.Procedures
Imports obviTec.Funcoes
Imports obviTec.Variaveis
Partial Public Class frmTransportadorVeiculos
    Inherits System.Windows.Forms.Form

    Private Sub Gravar(Comando As Byte)

        Try
            ' Returns without saving while the save button is disabled, so callers other than the
            ' button follow the same enabled state.
            If Not btn_Salvar.Enabled Then Exit Sub

            ' Queues a Tab keystroke, which the DoEvents call below lets the form process, moving
            ' focus off the current control so its leave handling can run before the fields are
            ' read.
            SendKeys.Send("{TAB}")

            If Not Verifica_Veiculo_Duplicado(txt_Placa.Text.ToString) Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Validando Campos Obrigatórios."
            Application.DoEvents()

            ' A failed check here only flags the control on the ErrorProvider and nothing aborts
            ' yet, so the user sees every missing field at once; transporter and UF must be
            ' numeric codes, while name and plate only need non-blank text (Trim turns "   " into
            ' "").
            If Not IsNumeric(txt_Transportador.Text.ToString) Then Provider_Erro(frm_Principal.ErrorProvider, txt_Transportador, "Código do Transportador é Obrigatório.")
            If Not IsNumeric(txt_UFVeiculo.Text.ToString) Then Provider_Erro(frm_Principal.ErrorProvider, txt_UFVeiculo, "Código do Estado/UF é Obrigatório.")

            If Trim(txt_Veiculo.Text.ToString) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Veiculo, "Nome do Veículo é Obrigatório.")
            If Trim(txt_Placa.Text.ToString) = "" Then Provider_Erro(frm_Principal.ErrorProvider, txt_Placa, "Número da Placa é Obrigatório.")

            ' When any control is flagged, the user is warned, focus moves to a flagged control
            ' and the save stops before the recordset is touched.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbExclamation + vbOKOnly, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Iniciando Gravação."

            Application.DoEvents()
            Loading_Inicia()

            With TbVeiculos
                ' If TbVeiculos is not open yet, it is opened with pessimistic locking on a query
                ' filtered to CD_VEICULO = 0. If it is already open, its current row is the one
                ' that gets edited.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    Dim StrSQL As String
                    StrSQL = "SELECT * FROM TBL_ENTIDADES_VEICULOS WHERE (CD_VEICULO = 0)"
                    .Open(StrSQL, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                    StrSQL = String.Empty
                End If

                ' A non-numeric lbl_Cod marks a new vehicle: only then is a row appended and the
                ' creating user stored, while CD_USUARIOAT below is stamped on every save.
                If Not IsNumeric(lbl_Cod.Text.ToString) Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                End If

                .Fields("CD_USUARIOAT").Value = Codigo_Usuario

                .Fields("CD_TRANSPORTADOR").Value = txt_Transportador.Text.ToString
                .Fields("DS_VEICULO").Value = txt_Veiculo.Text.ToString

                ' These three values go through CDbl without an earlier check, so blank or
                ' non-numeric text, such as an empty mileage box, raises an exception that lands
                ' in the Catch and cancels the edit.
                .Fields("NR_QUILOMETRAGEM").Value = CDbl(txt_Quilometragem.Text.ToString)
                .Fields("NR_PESO_BRUTO").Value = CDbl(txt_NrPeso_Bruto.Text.ToString)
                ' Stores the combo's position, not its text, so the saved value follows item
                ' order, and it is -1 when nothing is selected.
                .Fields("X_SUGERIR_PESO_TARA_VEICULO").Value = cmb_SugerirTara.SelectedIndex
                .Fields("VL_AQUISICAO_VEICULO").Value = CDbl(txt_Vl_Aquisicao.Text.ToString)

                ' Tare is optional: numeric text is stored as a Double, anything else as NULL.
                If IsNumeric(txt_TaraVeiculo.Text.ToString) Then
                    .Fields("VL_TARA_VEICULO").Value = CDbl(txt_TaraVeiculo.Text.ToString)
                Else
                    .Fields("VL_TARA_VEICULO").Value = DBNull.Value
                End If

                ' Free-text columns follow this pattern: blank or whitespace-only input becomes
                ' NULL, while non-blank input is stored untrimmed.
                If Trim(txt_NrSerie.Text.ToString) <> "" Then .Fields("NR_SERIE").Value = txt_NrSerie.Text.ToString Else .Fields("NR_SERIE").Value = DBNull.Value
                If Trim(txt_Motorista.Text.ToString) <> "" Then .Fields("DS_MOTORISTA").Value = txt_Motorista.Text.ToString Else .Fields("DS_MOTORISTA").Value = DBNull.Value
                .Fields("NR_PLACA").Value = txt_Placa.Text.ToString
                If Trim(txt_ANTT.Text.ToString) <> "" Then .Fields("NR_ANTT").Value = txt_ANTT.Text.ToString Else .Fields("NR_ANTT").Value = DBNull.Value
                .Fields("CD_UF_PLACA").Value = txt_UFVeiculo.Text.ToString

                If Trim(txt_Marca.Text.ToString) <> "" Then .Fields("DS_MARCA_VEICULO").Value = txt_Marca.Text.ToString Else .Fields("DS_MARCA_VEICULO").Value = DBNull.Value
                If Trim(txt_OBS.Text.ToString) <> "" Then .Fields("DS_OBS").Value = txt_OBS.Text.ToString Else .Fields("DS_OBS").Value = DBNull.Value
                If Trim(txt_Numero_Chassi.Text.ToString) <> "" Then .Fields("NR_CHASSI").Value = txt_Numero_Chassi.Text.ToString Else .Fields("NR_CHASSI").Value = DBNull.Value

                ' Code columns test IsNumeric instead, so text such as "abc" is saved as NULL
                ' rather than raising an error.
                If IsNumeric(txt_UFReboque.Text.ToString) Then .Fields("CD_UF_PLACA_REBOQUE").Value = txt_UFReboque.Text.ToString Else .Fields("CD_UF_PLACA_REBOQUE").Value = DBNull.Value
                If Trim(txt_Placa_Reboque.Text.ToString) <> "" Then .Fields("NR_PLACA_REBOQUE").Value = txt_Placa_Reboque.Text.ToString Else .Fields("NR_PLACA_REBOQUE").Value = DBNull.Value
                If Trim(txt_AnttReboque.Text.ToString) <> "" Then .Fields("NR_ANTT_REBOQUE").Value = txt_AnttReboque.Text.ToString Else .Fields("NR_ANTT_REBOQUE").Value = DBNull.Value

                If IsNumeric(txt_UFReboque_Extra.Text.ToString) Then .Fields("CD_UF_PLACA_REBOQUE_EXTRA").Value = txt_UFReboque_Extra.Text.ToString Else .Fields("CD_UF_PLACA_REBOQUE_EXTRA").Value = DBNull.Value
                If Trim(txt_Placa_Reboque_Extra.Text.ToString) <> "" Then .Fields("NR_PLACA_REBOQUE_EXTRA").Value = txt_Placa_Reboque_Extra.Text.ToString Else .Fields("NR_PLACA_REBOQUE_EXTRA").Value = DBNull.Value
                If Trim(txt_AnttReboque_Extra.Text.ToString) <> "" Then .Fields("NR_ANTT_REBOQUE_EXTRA").Value = txt_AnttReboque_Extra.Text.ToString Else .Fields("NR_ANTT_REBOQUE_EXTRA").Value = DBNull.Value

                If Trim(txt_Ano_Fabricacao.Text.ToString) <> "" Then .Fields("NR_ANO_FABRICACAO").Value = txt_Ano_Fabricacao.Text.ToString Else .Fields("NR_ANO_FABRICACAO").Value = DBNull.Value
                If Trim(txt_Ano_Modelo.Text.ToString) <> "" Then .Fields("NR_ANO_MODELO").Value = txt_Ano_Modelo.Text.ToString Else .Fields("NR_ANO_MODELO").Value = DBNull.Value
                If Trim(txt_RENAVAM.Text.ToString) <> "" Then .Fields("NR_RENAVAM").Value = txt_RENAVAM.Text.ToString Else .Fields("NR_RENAVAM").Value = DBNull.Value

                If IsNumeric(txt_Proprietario.Text.ToString) Then .Fields("CD_PROPRIETARIO").Value = txt_Proprietario.Text.ToString Else .Fields("CD_PROPRIETARIO").Value = DBNull.Value
                If IsNumeric(txt_Modelo.Text.ToString) Then .Fields("CD_MODELO_VEICULO").Value = txt_Modelo.Text.ToString Else .Fields("CD_MODELO_VEICULO").Value = DBNull.Value

                If Trim(cmb_Combustivel.Text.ToString) <> "" Then .Fields("DS_COMBUSTIVEL").Value = cmb_Combustivel.Text.ToString Else .Fields("DS_COMBUSTIVEL").Value = DBNull.Value
                If Trim(txt_NrMotor.Text.ToString) <> "" Then .Fields("NR_MOTOR").Value = txt_NrMotor.Text.ToString Else .Fields("NR_MOTOR").Value = DBNull.Value
                If Trim(txt_Potencia.Text.ToString) <> "" Then .Fields("DS_POTENCIA").Value = txt_Potencia.Text.ToString Else .Fields("DS_POTENCIA").Value = DBNull.Value
                If Trim(txt_Cambio.Text.ToString) <> "" Then .Fields("DS_CAMBIO").Value = txt_Cambio.Text.ToString Else .Fields("DS_CAMBIO").Value = DBNull.Value

                If IsNumeric(txt_Cidade.Text.ToString) Then .Fields("CD_CIDADE").Value = txt_Cidade.Text.ToString Else .Fields("CD_CIDADE").Value = DBNull.Value
                If IsNumeric(txt_Cidade_Emplacamento.Text.ToString) Then .Fields("CD_CIDADE_EMPLACAMENTO").Value = txt_Cidade_Emplacamento.Text.ToString Else .Fields("CD_CIDADE_EMPLACAMENTO").Value = DBNull.Value


                ' CPF is stored with dots, hyphens and slashes removed, e.g. "123.456.789-09"
                ' becomes "12345678909"; RG is stored exactly as typed.
                .Fields("NR_CPF").Value = txtCPF.Text.Replace(".", "").Replace("-", "").Replace("/", "")
                .Fields("NR_RG").Value = txtRG.Text.ToString


                ' Like the tare suggestion above, both of these columns store combo positions.
                .Fields("NR_TIPO_HORIMETRO").Value = cmb_TipoHorimetro.SelectedIndex
                .Fields("X_ATIVO").Value = cmb_Ativo.SelectedIndex

                ' The update timestamp comes from Busca_DataHora_Servidor rather than the local
                ' clock.
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)

                If IsNumeric(txt_Centro_Custo.Text.ToString) Then .Fields("CD_CENTRO_CUSTO_SAIDA").Value = txt_Centro_Custo.Text.ToString Else .Fields("CD_CENTRO_CUSTO_SAIDA").Value = DBNull.Value
                If IsNumeric(txt_Conta_Gerencial.Text.ToString) Then .Fields("CD_CONTA_GERENCIAL_SAIDA").Value = txt_Conta_Gerencial.Text.ToString Else .Fields("CD_CONTA_GERENCIAL_SAIDA").Value = DBNull.Value

                ' Writes the new or edited row; the identity read below depends on this having run
                ' first.
                .Update()

            End With

            frm_Principal.st_Status.Text = "Gravação Concluída com Sucesso."
            ' For an insert, the key generated by the database is fetched with Busca_Identity and
            ' shown in lbl_Cod, which also makes the next save an update.
            If Not IsNumeric(lbl_Cod.Text.ToString) Then
                lbl_Cod.Text = Busca_Identity("TBL_ENTIDADES_VEICULOS")
            End If
            ' Codigo_Pesquisado receives the saved key before Localizar is called.
            Codigo_Pesquisado = lbl_Cod.Text.ToString
            Localizar()

            ' When a cereal movement entry/exit form is open, its vehicle code and label are
            ' filled from this form's txt_Codigo and vehicle name.
            If Application.OpenForms.OfType(Of frm_Cereais_Movimento_Entrada_Saida).Count > 0 Then
                frm_Cereais_Movimento_Entrada_Saida.txt_Veiculo.Text = txt_Codigo.Text
                frm_Cereais_Movimento_Entrada_Saida.lbl_Veiculo.Text = txt_Veiculo.Text
            End If

            ' An empty frm_Detalhamento keeps the form open with a ready status; any other value
            ' clears txt_DescCampo and closes the form.
            Select Case frm_Detalhamento
                Case ""
                    frm_Principal.st_Status.Text = "Pronto."
                    Exit Sub
                Case Else
                    txt_DescCampo = ""
                    Close()
                    Exit Sub
            End Select

        Catch ex As Exception
            ' Discards the pending field changes or appended row so TbVeiculos does not stay in
            ' edit mode, then reports the message together with this method's name.
            TbVeiculos.CancelUpdate()
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

End Class
