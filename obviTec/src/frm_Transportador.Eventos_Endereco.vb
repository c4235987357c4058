' Event handlers for the transporter registration form. Toolbar buttons do no work themselves:
' each one sends the key for its shortcut code through SendKeys, so every action ends up in the
' KeyDown dispatcher, which calls Novo, Gravar, Localizar, Alterar, Excluir, Cancelar, Relatorio
' or Close. Field handlers filter keystrokes with Letras or Numeros. Validating handlers check and
' reformat the tax ID, state registration, name and postal code, and report problems through the
' shared frm_Principal.ErrorProvider. Closing and searching read that provider through
' Verifica_ErrorProvider and stop while any error remains. Load must run first, because it fills
' TbPermissoes and binds TbClientes, and the other handlers rely on both.
Imports ADODB
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Utilitarios
Imports obviTec.FuncoesClientesInscricoesProdutor
Imports obviTec.Funcoes
Imports nMivorio.Utilitario

Partial Public Class frm_Transportador
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The close prompt appears only for users whose TbPermissoes row has X_Alterar set and only
    ''' while btn_Editar is disabled, which the message treats as an unsaved record. Yes saves with
    ''' Gravar(0). No clears all field errors. Cancel keeps the form open.
    ''' </summary>
    Private Sub frm_Transportador_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                If btn_Editar.Enabled = False Then
                    Select Case MsgBox(Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3, My.Application.Info.Title)
                        Case MsgBoxResult.Yes
                            Gravar(0)
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            ' Only a close started by the MDI parent disposes the form here; other
                            ' close reasons go through the normal close path.
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Dispose()
                            End If
                        Case MsgBoxResult.Cancel
                            ' Exit Sub is needed here: without it, the assignment below could
                            ' reset e.Cancel to False and the form would close after the user
                            ' chose Cancel.
                            e.Cancel = True
                            Exit Sub
                    End Select
                End If
                ' After Yes or No, the close is still cancelled whenever the ErrorProvider holds
                ' errors, so a Gravar that left invalid fields keeps the form open.
                e.Cancel = Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Shortcuts fire only when Shift is not held. e.Handled stays False, so the key keeps its
    ''' normal handling. Button clicks reach these branches through SendKeys, so a new action only
    ''' needs a branch here and a button that sends its key.
    ''' </summary>
    Private Sub frm_Transportador_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = False Then
                e.Handled = False
                Novo(0)

                ' The code field gets focus after Novo only when it is enabled, because Focus on a
                ' disabled control has no effect.
                If txt_Codigo.Enabled = True Then
                    txt_Codigo.Focus()
                End If

            ElseIf e.KeyCode = Cd_Salvar And e.Shift = False Then
                e.Handled = False
                Gravar(0)

            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False

                ' Before a new search, a user with change permission who is in edit mode is
                ' offered a save, but only when the current code in lbl_Cod already exists in
                ' TBL_ENTIDADES. Declining clears the errors so that the check below does not
                ' block the search.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If Verifica_Localizar(lbl_Cod.Text, "TBL_ENTIDADES", "CD_ENTIDADE", 0) Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If

                ' The search does not start while any field error remains, so an invalid edit is
                ' not silently dropped.
                If Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then Exit Sub

                ' frm_Nome, the search form's caption and its centering are all set before
                ' Localizar runs, so these lines must stay ahead of that call.
                frm_Nome = Me.Name
                frm_PesqEntidades.Text = "Pesquisa Transportadores"
                Centra_Pesquisa(frm_PesqEntidades, "frm_Transportador")
                Localizar()

            ElseIf e.KeyCode = Cd_Imprimir And e.Shift = False Then
                e.Handled = False
                Relatorio()

            ElseIf e.KeyCode = Cd_Editar And e.Shift = False Then
                e.Handled = False
                Alterar()

            ElseIf e.KeyCode = Cd_Excluir And e.Shift = False Then
                e.Handled = False
                Excluir()

            ElseIf e.KeyCode = Cd_Cancelar And e.Shift = False Then
                e.Handled = False
                ' Focus moves to the code field before Cancelar runs, which differs from the order
                ' used for Novo above.
                If txt_Codigo.Enabled = True Then
                    txt_Codigo.Focus()
                End If
                Cancelar()

            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = False Then
                e.Handled = False
                ' The table name and SEL_TRANSPORTADORES are passed so the table information shown
                ' matches the data behind this form.
                Informacao_Tabelas(Me, "TBL_ENTIDADES", "SEL_TRANSPORTADORES")


            ElseIf e.KeyCode = Cd_Sair And e.Shift = False Then
                e.Handled = False
                Close()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Each keypress on the form goes through Enter_Tab together with its event args.
    ''' </summary>
    Private Sub frm_Transportador_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        Try
           Enter_Tab(Me,e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. Permissions are loaded first because FormClosing and KeyDown read
    ''' X_Alterar from TbPermissoes. TbClientes is bound to the shared connection with a client-side
    ''' cursor before any record is looked up.
    ''' </summary>
    Private Sub frm_Transportador_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Get_Permissao_Usuario(TbPermissoes, Me)
            Dicas_BarraMenu(Me, bar_Menu)
            Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)
            Cria_TxtFoco(Me)

            TbClientes.ActiveConnection = ConexaoBd.CnBanco
            TbClientes.CursorLocation = CursorLocationEnum.adUseClient

            ' A numeric code from RetornarCodigoTransportador opens that record; for example "42"
            ' sets Codigo_Pesquisado to 42 and Localizar loads it. Anything else starts a blank
            ' record with Novo(0).
            If IsNumeric(RetornarCodigoTransportador()) Then
                Codigo_Pesquisado = Integer.Parse(RetornarCodigoTransportador())
                Localizar()
            Else
                Novo(0)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_IE_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_IE.KeyPress
        ' Letras replaces or passes through each typed character before it reaches the box.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    ''' <summary>
    ''' The state registration is checked against the state taken from lbl_Cidade, so a city must be
    ''' chosen first.
    ''' </summary>
    Private Sub txt_IE_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_IE.Validating
        Try
            If lbl_Cidade.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_IE, "Cidade não informada impossível válidar Inscrição Estadual.")
                Exit Sub
            End If

            ' The city label is split on "/" and element 1 is used as the state; for example
            ' "Campinas/SP" gives "SP" after Trim.
            Dim MatrizDescricao() As String = Split(lbl_Cidade.Text, "/")

            ' An empty entry becomes "ISENTO" before the check, so it is validated as an exemption
            ' instead of raising an empty-field error.
            If Trim(txt_IE.Text) = "" Then txt_IE.Text = "ISENTO"

            ' CheckIE returns a message, and an empty result means valid. Setting it here lets
            ' GetError on the next line tell the two cases apart.
            Provider_Erro(frm_Principal.ErrorProvider, txt_IE, CheckIE(txt_IE.Text, Trim(MatrizDescricao(1))))

            ' On failure, the message is rewritten with the typed value appended. On success, the
            ' error is cleared and the text is replaced by Mascara_IE's formatted form for that
            ' state.
            If Not frm_Principal.ErrorProvider.GetError(txt_IE) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_IE, CheckIE(txt_IE.Text, Trim(MatrizDescricao(1))) & " - " & txt_IE.Text)
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_IE, "")
                txt_IE.Text = Mascara_IE(Trim(MatrizDescricao(1)), txt_IE.Text)
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Like every toolbar button below, this one wraps the key description from
    ''' Busca_Descricao_Tecla in braces for SendKeys. The click then follows exactly the KeyDown
    ''' path, including its permission and save checks.
    ''' </summary>
    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try

            ' Only the search button sets frm_Chamou; a search started from the keyboard sets only
            ' frm_Nome in KeyDown.
            frm_Chamou = Me.Name

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Regiao_TextChanged(sender As Object, e As EventArgs) Handles txt_IE.TextChanged

    End Sub

    ''' <summary>
    ''' When the form was opened with frm_Nome equal to "CHAMOU_CADASTRO" and a positive
    ''' Codigo_Pesquisado, that record is loaded once the form is visible. Any other frm_Nome value
    ''' does nothing here.
    ''' </summary>
    Private Sub frm_Transportador_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Dim NomeFormulario As String = frm_Nome


            Select Case NomeFormulario
                Case "CHAMOU_CADASTRO"

                    If Codigo_Pesquisado > 0 Then
                        Localizar()
                    End If
            End Select


        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' An empty CNPJ/CPF is an error. Text equal to txt_DescCampo skips validation and leaves any
    ''' existing error as it is. Otherwise the dots, slash and hyphen are stripped and the digit
    ''' count picks the rule: 11 digits for a CPF, 14 for a CNPJ, and any other length is rejected.
    ''' </summary>
    Private Sub txt_NrCNPJ_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_NrCNPJ.Validating
        Try

            If Trim(txt_NrCNPJ.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Número do CNPJ / CPF é Obrigatório.")
                Exit Sub
            Else
                If txt_NrCNPJ.Text = txt_DescCampo Then
                    Exit Sub
                Else
                    txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, ".", "")
                    txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, "/", "")
                    txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, "-", "")

                    If Len(txt_NrCNPJ.Text) <> 14 And Len(txt_NrCNPJ.Text) <> 11 Then
                        Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Informe um CNPJ ou CPF Válido..")
                        Exit Sub
                    End If

                    If Len(txt_NrCNPJ.Text) = 11 Then
                        If nMivorioEmpresarial.Funcoes.CPF_Valido(txt_NrCNPJ.Text) Then
                            ' A valid CPF is masked by position; for example "11122233344" becomes
                            ' "111.222.333-44". The masking runs before
                            ' Verifica_CNPJ_CPF_Duplicado, so the duplicate check sees the masked
                            ' form.
                            txt_NrCNPJ.Text = Mid(txt_NrCNPJ.Text, 1, 3) & "." & Mid(txt_NrCNPJ.Text, 4, 3) & "." & Mid(txt_NrCNPJ.Text, 7, 3) & "-" & Mid(txt_NrCNPJ.Text, 10, 2)
                            Verifica_CNPJ_CPF_Duplicado()
                            Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "")
                        Else
                            Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "O Número " & txt_NrCNPJ.Text & " é um CPF Informado é Inválido.")
                        End If
                        ' The individual-person group is enabled for any 11-digit entry and
                        ' disabled for any 14-digit entry, whether or not the check digits passed.
                        gb_PessoaFisica.Enabled = True
                    ElseIf Len(txt_NrCNPJ.Text) = 14 Then
                        If UtilitarioTexto.CnpjValido(txt_NrCNPJ.Text) Then
                            ' A valid CNPJ is masked as characters 1–2, 3–5, 6–8, 9–12 and 13–14;
                            ' for example "11222333444455" becomes "11.222.333/4444-55".
                            txt_NrCNPJ.Text = Mid(txt_NrCNPJ.Text, 1, 2) & "." & Mid(txt_NrCNPJ.Text, 3, 3) & "." & Mid(txt_NrCNPJ.Text, 6, 3) & "/" & Mid(txt_NrCNPJ.Text, 9, 4) & "-" & Mid(txt_NrCNPJ.Text, 13, 2)
                            Verifica_CNPJ_CPF_Duplicado()
                            Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "")
                        Else
                            Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "O Número " & txt_NrCNPJ.Text & " é um CNPJ Informado é Inválido.")
                        End If
                        gb_PessoaFisica.Enabled = False
                    End If

                End If
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Entidade_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Entidade.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    ''' <summary>
    ''' A blank name sets the required-field error. Otherwise the error is cleared, and an empty
    ''' trade name is filled with the name so it never stays blank after a name is entered.
    ''' </summary>
    Private Sub txt_Entidade_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Entidade.Validating
        Try
            If Trim(txt_Entidade.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Nome do Transportador é Obrigatório.")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")

                If txt_Fantasia.Text = "" Then
                    txt_Fantasia.Text = txt_Entidade.Text
                End If

            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Fantasia_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Fantasia.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_CEP_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_CEP.KeyPress
        ' Numeros works on character codes: the key is converted to its Int32 code, filtered, and
        ' converted back to a Char.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    ''' <summary>
    ''' The hyphen is ignored when testing for an empty postal code. Text equal to txt_DescCampo
    ''' skips validation, as in the CNPJ handler.
    ''' </summary>
    Private Sub txt_CEP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_CEP.Validating
        Try
            If Trim(Replace(txt_CEP.Text, "-", "")) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "Número do CEP é Obrigatório.")
                Exit Sub
            Else
                If txt_CEP.Text = txt_DescCampo Then
                    Exit Sub
                Else
                    ' Exactly 8 digits without the hyphen is accepted. The value is stored in the
                    ' shared CEP variable before Get_CEP fills city, city label, district, address
                    ' and state; for example "13010-000" has 8 digits and is looked up. Any other
                    ' length is flagged as invalid.
                    If Len(Replace(txt_CEP.Text, "-", "")) = 8 Then
                        CEP = txt_CEP.Text
                        Get_CEP(txt_CEP, txt_Cidade, lbl_Cidade, txt_Bairro, txt_Endereco, Ds_UF, False, True)
                    Else
                        If Trim(txt_CEP.Text) = "" Then
                            Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "Número do CEP é Obrigatório.")
                        Else
                            Provider_Erro(frm_Principal.ErrorProvider, txt_CEP, "Número do CEP Informado é Inválido.")
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Cidade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Cidade.KeyDown
        Try
            ' The search key in the city field opens the city lookup by calling the button's click
            ' handler directly, passing the KeyEventArgs as its EventArgs.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Cidade_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Cidade_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Cidade.KeyPress
        ' The city field accepts only what Numeros lets through.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Endereco_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Endereco.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Numero_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Numero.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_CxPostal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_CxPostal.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Complemento_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Complemento.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Bairro_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Bairro.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_InscMunicipal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_InscMunicipal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txT_DDD_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_DDD.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Telefone_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Telefone.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Fax_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Fax.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Celular_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Celular.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Regiao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Regiao.KeyDown
        Try
            ' The search key in the region field opens the region lookup by calling
            ' btn_Regiao_Click directly, the same way the city field does.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Regiao_Click(sender, e)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub


End Class
