' Event handlers for the client registration form, which run most record actions through one
' keyboard dispatcher. Each toolbar button sends a configured key with SendKeys, and the form's
' KeyDown handler maps that key to Novo, Gravar, Localizar, Relatorio, Alterar, Excluir, Cancelar,
' the table-info window or closing. Field handlers show a hint on focus (ComFocus/SemFocus),
' filter typed characters, and on Validating write messages into the ErrorProvider shared through
' frm_Principal. Verifica_ErrorProvider reads that same provider to block closing or searching
' while errors remain. A disabled edit button is taken to mean a record is being edited and may be
' unsaved. The globals frm_Nome and Codigo_Pesquisado let another form open this one and have a
' record loaded when it is shown.
Imports System.Int32
Imports Mivorio.FormBase
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.ViaCep

Partial Public Class frm_Clientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only users whose TbPermissoes row has X_Alterar true get the prompt and the error check;
    ''' others close freely. The Yes/No/Cancel prompt has Cancel as the default button. Yes saves
    ''' with Gravar(0) and then falls through to the error check below. Cancel keeps the form open.
    ''' No clears the shared error provider, and disposes the form only when the close comes from
    ''' the parent MDI form closing.
    ''' </summary>
    Private Sub frm_Clientes_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                If Me.btn_Editar.Enabled = False Then
                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", vbYesNoCancel + vbQuestion + vbDefaultButton3, My.Application.Info.Title)
                        Case MsgBoxResult.Yes
                            Call Gravar(0)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Me.Dispose()
                            End If
                    End Select
                End If

                ' Closing is cancelled whenever Verifica_ErrorProvider returns True for this form.
                ' After Yes, a save that leaves validation errors therefore keeps the form open.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch ex As Exception
            ' Exceptions are not rethrown. The message plus the handler's name goes to
            ' Trata_Erros, and every handler in this form follows the same pattern.
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each branch fires only for its configured key code with Shift not held, and exits after its
    ''' action, so one key press triggers at most one action. The toolbar buttons send these same
    ''' keys, so mouse and keyboard paths share this dispatcher. e.Handled is set to False so the
    ''' key is not marked as consumed.
    ''' </summary>
    Private Sub frm_Clientes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = False Then
                e.Handled = False
                ' Novo(0) prepares a blank record, and focus goes to the name field only if Novo
                ' left it enabled.
                Novo(0)
                If txt_Entidade.Enabled = True Then txt_Entidade.Focus()
                Exit Sub
            End If

            If e.KeyCode = Cd_Salvar And e.Shift = False Then
                e.Handled = False
                Gravar(0)
                Exit Sub
            End If

            ' Before searching, an editor with a record in progress is offered a save, but only if
            ' Verifica_Localizar finds lbl_Cod in TBL_ENTIDADES.CD_ENTIDADE. The default answer is
            ' No, and No clears the error provider so the check below does not block the search.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If Me.btn_Editar.Enabled = False Then
                        If Verifica_Localizar(Me.lbl_Cod.Text, "TBL_ENTIDADES", "CD_ENTIDADE", 0) Then
                            If MsgBox("Salvar Registro?", vbYesNo + vbQuestion + vbDefaultButton2, My.Application.Info.Title) = vbYes Then
                                Call Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If

                ' If errors are still flagged, for example after a save that failed validation,
                ' the search is abandoned.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                    Exit Sub
                End If

                ' frm_Nome records this form as the caller before the search form is opened and
                ' centred, and Localizar is then called.
                frm_Nome = Me.Name
                frm_PesqEntidades.Text = "Pesquisa Clientes"
                Call Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
                Localizar()
                Exit Sub
            End If

            If e.KeyCode = Cd_Imprimir And e.Shift = False Then
                e.Handled = False
                Relatorio()
                Exit Sub
            End If

            If e.KeyCode = Cd_Editar And e.Shift = False Then
                e.Handled = False
                Alterar()
                Exit Sub
            End If

            If e.KeyCode = Cd_Excluir And e.Shift = False Then
                e.Handled = False
                Excluir()
                Exit Sub
            End If

            If e.KeyCode = Cd_Cancelar And e.Shift = False Then
                e.Handled = False
                ' Focus is moved to the name field before Cancelar runs, and only when that field
                ' is enabled.
                If txt_Entidade.Enabled = True Then txt_Entidade.Focus()
                Cancelar()
                Exit Sub
            End If

            If e.KeyCode = Cd_InfoTab And e.Shift = False Then
                e.Handled = False
                ' The table name and the SEL_CLIENTES name passed here are what the info window is
                ' given for this form.
                Call Informacao_Tabelas(Me, "TBL_ENTIDADES", "SEL_CLIENTES")
                Exit Sub
            End If

            If e.KeyCode = Cd_Sair And e.Shift = False Then
                e.Handled = False
                Me.Close()
                Exit Sub
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_Clientes_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Every key press on the form goes to Enter_Tab.
            Call Enter_Tab(Me, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Load order matters here. Permissions come first because the closing and key handlers read
    ''' TbPermissoes. The recordset is bound to CnBanco before Novo(0) prepares the blank record.
    ''' The CEP search button starts disabled, and only ValidarBotaoBuscarCep, run after a CEP
    ''' lookup, is called to change it.
    ''' </summary>
    Private Sub frm_Clientes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Call Get_Permissao_User()

            'Configura Dicas do BarMenu
            Call Dicas_BarraMenu(Me, Me.bar_Menu)
            Call Carrega_Imagens()
            'Configura Formulario
            Call Carrega_Configuracoes_Formulario(Me)
            'Focus em Qualquer TextBox
            Call Cria_TxtFoco(Me)

            'Atribui Conexao ao Recordset
            TbClientes.ActiveConnection = CnBanco
            ' A client-side cursor makes ADO hold the fetched rows locally instead of keeping a
            ' server cursor open.
            TbClientes.CursorLocation = CursorLocationEnum.adUseClient

            'Disponibiliza Recursos para Tela
            Novo(0)

            'Ajusta Outros Buttons
            btnBuscarCep.Enabled = False

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_IE_GotFocus(sender As Object, e As System.EventArgs) Handles txt_IE.GotFocus
        Call ComFocus(Me.txt_IE, "Inscrição Estadual.", False)
    End Sub
    Private Sub txt_IE_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_IE.KeyPress
        ' Letras decides what each typed character becomes. The same filter is applied to the name
        ' and trade-name fields.
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_IE_LostFocus(sender As Object, e As System.EventArgs) Handles txt_IE.LostFocus
        Call SemFocus(Me.txt_IE, 1)
    End Sub
    ''' <summary>
    ''' lbl_Cidade must hold text in the form "city/UF". For example, "CIDADE/SP" splits so that
    ''' str(1) is "SP", and that UF drives both CheckIE and Mascara_IE. Text without "/" makes
    ''' str(1) throw, which is caught and sent to Trata_Erros.
    ''' </summary>
    Private Sub txt_IE_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_IE.Validating
        Try
            'Se Cidade Estiver Vazio Deve Gerar Erro...
            If Me.lbl_Cidade.Text = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_IE, "Cidade não informada impossível válidar Inscrição Estadual.")
                Exit Sub
            End If

            'Valida Inscricao Estadual com UF
            Dim str() As String
            str = Split(Me.lbl_Cidade.Text, "/")

            ' A blank field becomes "ISENTO" before checking, so leaving it empty is validated as
            ' an exempt registration rather than as missing.
            If Trim(Me.txt_IE.Text) = "" Then
                Me.txt_IE.Text = "ISENTO"
            End If

            ' CheckIE returns a message, and Provider_Erro stores it on the field. A non-empty
            ' stored error therefore means the number is invalid for the UF.
            Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_IE, CheckIE(Me.txt_IE.Text, Trim(str(1))))

            If frm_Principal.ErrorProvider.GetError(txt_IE) <> "" Then 'Se Retornar Algo no ErrorProvider é Que Deu Erro
                ' On failure CheckIE is called again so the entered value can be appended to its
                ' message. On success the error is cleared and the text is rewritten with the UF's
                ' mask.
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_IE, CheckIE(Me.txt_IE.Text, Trim(str(1))) & " - " & Me.txt_IE.Text)
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_IE, "")
                Me.txt_IE.Text = Mascara_IE(Trim(str(1)), Me.txt_IE.Text)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' History opens only when lbl_Cod is numeric, that is, when a saved record is loaded. An
        ' empty or text code does nothing.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub
    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click
        Try
            ' The key name from Busca_Descricao_Tecla is wrapped in braces for SendKeys. If it
            ' returned "F2", "{F2}" would be sent and handled by the form's KeyDown like a real
            ' key press.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' frm_Chamou is set to this form before the search key is sent.
            frm_Chamou = Me.Name
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_Clientes_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' Only frm_Nome equal to "CHAMOU_CADASTRO" with a positive Codigo_Pesquisado triggers
            ' Localizar when the form first appears. Any other frm_Nome value leaves the blank
            ' record from Load.
            Select Case frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Codigo_Pesquisado > 0 Then Call Localizar()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_NrCNPJ_GotFocus(sender As Object, e As System.EventArgs) Handles txt_NrCNPJ.GotFocus
        Call ComFocus(Me.txt_NrCNPJ, "Número do CNPJ/CPF.", False)
    End Sub
    Private Sub txt_NrCNPJ_LostFocus(sender As Object, e As System.EventArgs) Handles txt_NrCNPJ.LostFocus
        Call SemFocus(Me.txt_NrCNPJ, 1)
    End Sub
    Private Sub txt_NrCNPJ_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txt_NrCNPJ.Validating
        Try
            ' The check is skipped when the text equals txt_DescCampo. Otherwise dots, slashes and
            ' hyphens are stripped and the digit count picks the rule: 11 means CPF, 14 means
            ' CNPJ, and any other count is an error.
            If Trim(txt_NrCNPJ.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Número do CNPJ / CPF é Obrigatório.")
            ElseIf txt_NrCNPJ.Text <> txt_DescCampo Then
                txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, ".", "")
                txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, "/", "")
                txt_NrCNPJ.Text = Replace(txt_NrCNPJ.Text, "-", "")
                If Len(txt_NrCNPJ.Text) <> 14 And Len(txt_NrCNPJ.Text) <> 11 Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "Informe um CNPJ ou CPF Válido..")
                ElseIf Len(txt_NrCNPJ.Text) = 11 Then
                    If CPFVALIDO(txt_NrCNPJ.Text) = True Then
                        ' A valid CPF is re-masked, for example "12345678909" becomes
                        ' "123.456.789-09". An invalid one keeps the stripped digits, and those
                        ' digits appear in the error message.
                        txt_NrCNPJ.Text = Mid(txt_NrCNPJ.Text, 1, 3) & "." & Mid(txt_NrCNPJ.Text, 4, 3) & "." & Mid(txt_NrCNPJ.Text, 7, 3) & "-" & Mid(txt_NrCNPJ.Text, 10, 2)
                        ' The duplicate lookup runs only after the number has passed validation
                        ' and been re-masked.
                        Call Verifica_CNPJ_CPF_Duplicado()
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_NrCNPJ, "")
                    Else
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "O Número " & txt_NrCNPJ.Text & " é um CPF Informado é Inválido.")
                    End If
                ElseIf Len(txt_NrCNPJ.Text) = 14 Then
                    If UtilitarioTexto.CnpjValido(txt_NrCNPJ.Text) = True Then
                        ' A valid CNPJ is re-masked in the 2.3.3/4-2 pattern, for example
                        ' "12345678901234" becomes "12.345.678/9012-34".
                        txt_NrCNPJ.Text = Mid(txt_NrCNPJ.Text, 1, 2) & "." & Mid(txt_NrCNPJ.Text, 3, 3) & "." & Mid(txt_NrCNPJ.Text, 6, 3) & "/" & Mid(txt_NrCNPJ.Text, 9, 4) & "-" & Mid(txt_NrCNPJ.Text, 13, 2)
                        Call Verifica_CNPJ_CPF_Duplicado()
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_NrCNPJ, "")
                    Else
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrCNPJ, "O Número " & txt_NrCNPJ.Text & " é um CNPJ Informado é Inválido.")
                    End If
                End If
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Entidade_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Entidade.GotFocus
        Try
            Call ComFocus(Me.txt_Entidade, "Razão Social do Cliente.", False)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Entidade_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Entidade.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Entidade_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Entidade.LostFocus
        Try
            Call SemFocus(Me.txt_Entidade, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Entidade_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txt_Entidade.Validating
        Try
            ' A blank or all-space name is flagged as required. A non-blank name clears the error
            ' and, when the trade name is still exactly empty, copies itself into it.
            If Trim(txt_Entidade.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Entidade, "Nome do Cliente é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Entidade, "")
                'Se Nome Fantasia Estiver Vazio assume o Nome Completo Informado
                If Me.txt_Fantasia.Text = "" Then
                    Me.txt_Fantasia.Text = Me.txt_Entidade.Text
                End If
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Fantasia_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Fantasia.GotFocus
        Try
            Call ComFocus(Me.txt_Fantasia, "Nome Fantasia do Cliente.", False)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Fantasia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Fantasia.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub
    Private Sub txt_Fantasia_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Fantasia.LostFocus
        Try
            Call SemFocus(Me.txt_Fantasia, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_CEP_GotFocus(sender As Object, e As System.EventArgs) Handles txt_CEP.GotFocus
        Try
            Call ComFocus(Me.txt_CEP, "Número do CEP.", False)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_CEP_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_CEP.KeyPress
        ' The key is converted to its character code, passed through Numeros, and converted back,
        ' so Numeros decides which characters the CEP field accepts.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_CEP_LostFocus(sender As Object, e As System.EventArgs) Handles txt_CEP.LostFocus
        Try
            Call SemFocus(Me.txt_CEP, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_CEP_Validating(sender As Object, e As ComponentModel.CancelEventArgs) Handles txt_CEP.Validating
        Try
            ' Hyphens are removed before the blank test, so "-" alone still counts as missing.
            ' Like the CNPJ field, the check is skipped when the text equals txt_DescCampo.
            If Trim(Replace(txt_CEP.Text, "-", "")) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_CEP, "Número do CEP é Obrigatório.")
            ElseIf txt_CEP.Text <> txt_DescCampo Then
                ' Exactly 8 characters after removing the hyphen is required, for example
                ' "01310-100" becomes "01310100". The raw text is stored in the CEP global, and
                ' Get_CEP then fills the city, city label, district and address fields along with
                ' Ds_UF and X_ESTRANGEIRA. After that ValidarBotaoBuscarCep is called, which is
                ' the only call here that can change the search button disabled at Load.
                If Len(Replace(txt_CEP.Text, "-", "")) = 8 Then
                    'Preenche De Acordo Com Base do CEP
                    CEP = txt_CEP.Text
                    Call FuncoesClientesInscricoesProdutor.Get_CEP(Me.txt_CEP, Me.txt_Cidade, Me.lbl_Cidade, Me.txt_Bairro, Me.txt_Endereco, Ds_UF, X_ESTRANGEIRA, True)
                    Call ValidarBotaoBuscarCep()
                Else
                    If Trim(Me.txt_CEP.Text) = "" Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_CEP, "Número do CEP é Obrigatório.")
                    Else
                        ' Any length other than 8 that is not blank is reported as an invalid CEP,
                        ' and no lookup is made.
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_CEP, "Número do CEP Informado é Inválido.")
                    End If
                End If
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Cidade_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Cidade.GotFocus
        ' This hint call passes 1 as its last argument, where the other fields pass False.
        Call ComFocus(Me.txt_Cidade, "Código da Cidade do Cliente.", 1)
    End Sub
End Class
