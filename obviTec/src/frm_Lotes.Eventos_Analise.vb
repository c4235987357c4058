' Handles the keyboard, button, focus and validation events of the lot form, with the edit
' commands all dispatched from frm_Lotes_KeyDown. Each toolbar button replays its command's
' shortcut key through SendKeys instead of calling the routine itself. Load ties the TbLotes
' recordset to CnBanco and starts a blank record with Novo(0), and Shown may then load a record
' when the shared fields frm_Nome and Codigo_Pesquisado ask for it. Each input box pairs ComFocus
' and SemFocus on focus changes and filters keystrokes through Letras, Numeros or NumerosD. On
' validation a box flags an error in frm_Principal.ErrorProvider, keeps focus on a bad date, or
' calls Formata_Campos.
Imports ADODB
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Entities
Imports System.ComponentModel

Partial Public Class frm_Lotes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps each command shortcut (Cd_Novo, Cd_Salvar and the rest) to its routine, and only one
    ''' branch runs per key. Every branch also requires e.Shift = 0, so a shortcut pressed with
    ''' Shift held runs nothing. Any exception from a called routine ends up in the shared Catch
    ''' below.
    ''' </summary>
    Private Sub frm_Lotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            ' VB's And evaluates both sides. e.Shift is a Boolean, so comparing it with 0 tests
            ' for False. Setting e.Handled to False leaves the key unhandled, so it can still
            ' reach the focused control.
            If e.KeyCode = Cd_Novo And e.Shift = 0 Then
                e.Handled = False
                Novo(0)
                ' Focus moves to txt_Lote only after Novo(0) has run and only when the box is
                ' enabled, because Focus does nothing on a disabled control.
                If txt_Lote.Enabled = True Then
                    txt_Lote.Focus()
                End If
            ElseIf e.KeyCode = Cd_Salvar And e.Shift = 0 Then
                e.Handled = False
                ' Gravar(0) is called directly here. The check of btn_Salvar after a save exists
                ' only in the search branch.
                Gravar(0)
            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                ' The save prompt appears only when three things hold: the permission row allows
                ' changes (X_ALTERAR is True), btn_Editar is disabled, and Verifica_Localizar
                ' returns True for the code in lbl_Cod against TBL_LOTES.CD_LOTE. If any test
                ' fails, the search opens with no prompt.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If Verifica_Localizar(lbl_Cod.Text, "TBL_LOTES", "CD_LOTE", 0) = True Then
                            ' vbDefaultButton2 makes No the default button, so pressing Enter at
                            ' the prompt skips the save.
                            If MsgBox("Salvar Registro?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbYes Then
                                Gravar(0)
                                ' A save that did not complete leaves Salvar enabled; the search
                                ' does not open, so the lot stays on the form.
                                If btn_Salvar.Enabled Then Exit Sub
                            Else
                                ' Declining the save clears frm_Principal.ErrorProvider, so errors
                                ' flagged on the unsaved edit are gone before
                                ' Verifica_ErrorProvider inspects the same provider below.
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If
                ' The search opens only when Verifica_ErrorProvider returns False for this form.
                ' Otherwise the key is ignored and the current lot stays on screen.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                    Exit Sub
                Else
                    ' frm_Nome is a shared field and is also read in frm_Lotes_Shown. It takes
                    ' this form's name before Centra_Pesquisa opens frm_PesqLotes, which
                    ' overwrites any earlier value such as CHAMOU_CADASTRO. Localizar runs only
                    ' after Centra_Pesquisa returns.
                    frm_Nome = Me.Name
                    Centra_Pesquisa(frm_PesqLotes, Me.Name)
                    Localizar()
                End If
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
                ' Focus goes to txt_Lote before Cancelar runs. Leaving the current box first lets
                ' that box raise its own LostFocus and Validating events before the record is
                ' cancelled.
                If txt_Lote.Enabled = True Then
                    txt_Lote.Focus()
                End If
                Cancelar()
            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = 0 Then
                e.Handled = False
                Informacao_Tabelas(Me, "TBL_LOTES", "SEL_LOTES")
            ElseIf e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If

        Catch ex As Exception
            ' GetCurrentMethod returns the name of the handler it sits in, here frm_Lotes_KeyDown.
            ' That lets this same Trata_Erros line appear unchanged in every handler and still
            ' report which one failed.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_Lotes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try
            ' Enter_Tab receives the form and the key event. The KeyPress handlers of the
            ' individual boxes below filter characters separately.
            Enter_Tab(Me, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_Lotes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Get_Permissao_User runs first of the setup steps. The search shortcut later reads
            ' X_ALTERAR from TbPermissoes.
            Get_Permissao_User()
            Dicas_BarraMenu(Me, bar_Menu)
            Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)
            Cria_TxtFoco(Me)
            ' TbLotes gets its connection and a client-side cursor before Novo(0) runs. In ADO a
            ' client cursor keeps the fetched rows in a local cache.
            TbLotes.ActiveConnection = CnBanco
            TbLotes.CursorLocation = CursorLocationEnum.adUseClient
            ' Novo(0) is the last setup step, so every earlier setting is already in place when
            ' the first blank record starts. Any failure in these steps skips the rest, including
            ' Novo(0).
            Novo(0)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Lote_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lote.GotFocus

        Try
            ComFocus(txt_Lote, "Nome do Lote.", 0)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Lote_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Lote.KeyPress

        ' Letras receives the typed character, and the character it returns is what the box gets.
        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Lote_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_Lote.Validating

        Try

            ' When the text equals txt_DescCampo, validation is skipped entirely. Every Validating
            ' handler in this file starts with the same check against its own box.
            If txt_Lote.Text = txt_DescCampo Then Exit Sub

            ' A blank or space-only name sets the required-name error, and any other text clears
            ' this box's error by passing an empty message. e.Cancel is not set, so focus can
            ' still leave the box while the error stays recorded in the provider.
            If Trim(txt_Lote.Text) = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_Lote, "O Nome do Lote é Obrigatório.")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, txt_Lote, "")
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Historico_Alteracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Historico_Alteracoes.Click

        ' The change history opens only when lbl_Cod holds a numeric code, so an empty or
        ' non-numeric label does nothing. frm_Nome is set first, and Centra_Pesquisa gets an empty
        ' name, unlike in the lot search.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If

    End Sub

    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click

        Try
            ' Busca_Descricao_Tecla turns the Cd_Novo code into a key name, and the braces are
            ' SendKeys syntax for a named key. The click is replayed as the shortcut keystroke
            ' that frm_Lotes_KeyDown checks for. The other toolbar buttons follow the same pattern
            ' with their own codes.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click

        Try
            frm_Chamou = Me.Name
            ' Only this button sets frm_Chamou before sending its key. Pressing the search
            ' shortcut directly leaves frm_Chamou as it was.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click

        Try
            ' Cd_Ajuda is sent like the other codes, but frm_Lotes_KeyDown has no branch for it,
            ' so nothing in this file acts on that key.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click

        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Lote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Lote.TextChanged

    End Sub

    Private Sub frm_Lotes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try
            ' Only the value CHAMOU_CADASTRO acts here, and even then Localizar runs only when
            ' Codigo_Pesquisado is above zero. A code of 0 or any other frm_Nome value leaves the
            ' blank record from Load, because Shown fires after Load.
            Select Case frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Codigo_Pesquisado > 0 Then
                        Localizar()
                    End If
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Lote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Lote.LostFocus

        Try
            ' SemFocus gets 1 where ComFocus gets 0, and every box in this file uses that same
            ' pair of arguments.
            SemFocus(txt_Lote, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_OBS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_OBS.GotFocus

        ' From here on the focus and KeyPress handlers have no Try block, unlike those of
        ' txt_Lote. An exception from ComFocus or SemFocus is therefore not passed to Trata_Erros.
        ComFocus(txt_OBS, "Observações Gerais.", 0)

    End Sub

    Private Sub txt_OBS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_OBS.LostFocus

        SemFocus(txt_OBS, 1)

    End Sub

    Private Sub txt_NrCertificado_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrCertificado.GotFocus

        ComFocus(txt_NrCertificado, "Número do Certificado.", 0)

    End Sub

    Private Sub txt_NrCertificado_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrCertificado.LostFocus

        SemFocus(txt_NrCertificado, 1)

    End Sub

    Private Sub txt_Peneira_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Peneira.GotFocus

        ComFocus(txt_Peneira, "Dados da Peneira.", 0)

    End Sub

    Private Sub txt_Peneira_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Peneira.LostFocus

        SemFocus(txt_Peneira, 1)

    End Sub

    Private Sub txt_Especie_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Especie.GotFocus

        ComFocus(txt_Especie, "Daddos da Espécie.", 0)

    End Sub

    Private Sub txt_Especie_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Especie.LostFocus

        SemFocus(txt_Especie, 1)

    End Sub

    Private Sub txt_DtValidade_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtValidade.GotFocus

        ComFocus(txt_DtValidade, "Data de Validade.", 0)

    End Sub

    Private Sub txt_DtValidade_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtValidade.LostFocus

        SemFocus(txt_DtValidade, 1)

    End Sub

    Private Sub txt_DtValidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtValidade.KeyPress

        ' The character is converted to its code, passed through Numeros and converted back, so
        ' whatever code Numeros returns replaces the typed key. The dates and the lot and bulletin
        ' numbers use Numeros, and the other numeric boxes use NumerosD.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_DtValidade_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_DtValidade.Validating

        Try

            If txt_DtValidade.Text = txt_DescCampo Then Exit Sub

            ' An empty date is accepted and skips formatting. Format_Data receives the box and its
            ' text. A False result sets e.Cancel, which keeps focus in the box until the date is
            ' corrected or cleared.
            If Trim(txt_DtValidade.Text) <> "" Then
                If Format_Data(txt_DtValidade, txt_DtValidade.Text) = False Then
                    e.Cancel = True
                Else
                    ' Calcular_Mes runs after each valid validity date and after each valid
                    ' manufacture date, so editing either one runs it again. The bulletin date
                    ' does not call it.
                    Calcular_Mes()
                End If
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_DtFabricacao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtFabricacao.GotFocus

        ComFocus(txt_DtFabricacao, "Data de Fabricação.", 0)

    End Sub

    Private Sub txt_DtFabricacao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtFabricacao.LostFocus

        SemFocus(txt_DtFabricacao, 1)

    End Sub

    Private Sub txt_DtFabricacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtFabricacao.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_DtFabricacao_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_DtFabricacao.Validating

        Try

            If txt_DtFabricacao.Text = txt_DescCampo Then Exit Sub

            ' Works like txt_DtValidade: a blank entry passes, a bad date keeps focus, and a good
            ' date calls Calcular_Mes.
            If Trim(txt_DtFabricacao.Text) <> "" Then
                If Format_Data(txt_DtFabricacao, txt_DtFabricacao.Text) = False Then
                    e.Cancel = True
                Else
                    Calcular_Mes()
                End If
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_NrPrazo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPrazo.GotFocus

        ComFocus(txt_NrPrazo, "Meses de Validade.", 0)

    End Sub

    Private Sub txt_NrPrazo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPrazo.LostFocus

        SemFocus(txt_NrPrazo, 1)

    End Sub

    Private Sub txt_NrPrazo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrPrazo.KeyPress

        ' txt_NrPrazo uses NumerosD and has no Validating handler in this file, so its value is
        ' not checked when focus leaves.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrLote_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrLote.GotFocus

        ComFocus(txt_NrLote, "Número do Lote.", 0)

    End Sub

    Private Sub txt_NrLote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrLote.LostFocus

        SemFocus(txt_NrLote, 1)

    End Sub

    Private Sub txt_NrLote_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrLote.KeyPress

        ' The lot number uses Numeros, the same filter as the date boxes, while the package count
        ' and weight below use NumerosD.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrBoletim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrBoletim.GotFocus

        ComFocus(txt_NrBoletim, "Número do Boletim.", 0)

    End Sub

    Private Sub txt_NrBoletim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrBoletim.LostFocus

        SemFocus(txt_NrBoletim, 1)

    End Sub

    Private Sub txt_NrBoletim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrBoletim.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrEmbalagem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrEmbalagem.GotFocus

        ComFocus(txt_NrEmbalagem, "Número de Embalagens.", 0)

    End Sub

    Private Sub txt_NrEmbalagem_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrEmbalagem.LostFocus

        SemFocus(txt_NrEmbalagem, 1)

    End Sub

    Private Sub txt_NrEmbalagem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrEmbalagem.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrPeso_Embalagem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPeso_Embalagem.GotFocus

        ComFocus(txt_NrPeso_Embalagem, "Peso por Embalagem.", 0)

    End Sub

    Private Sub txt_NrPeso_Embalagem_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPeso_Embalagem.LostFocus

        SemFocus(txt_NrPeso_Embalagem, 1)

    End Sub

    Private Sub txt_NrPeso_Embalagem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrPeso_Embalagem.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_DtBoletim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtBoletim.GotFocus

        ComFocus(txt_DtBoletim, "Data do Boletim.", 0)

    End Sub

    Private Sub txt_DtBoletim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_DtBoletim.LostFocus

        SemFocus(txt_DtBoletim, 1)

    End Sub

    Private Sub txt_DtBoletim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtBoletim.KeyPress

        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_DtBoletim_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_DtBoletim.Validating

        Try

            If txt_DtBoletim.Text = txt_DescCampo Then Exit Sub

            ' The bulletin date is validated like the other dates, but a valid entry triggers no
            ' follow-up call.
            If Trim(txt_DtBoletim.Text) <> "" Then
                If Format_Data(txt_DtBoletim, txt_DtBoletim.Text) = False Then
                    e.Cancel = True
                End If
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_PrSementes_Pura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrSementes_Pura.GotFocus

        ComFocus(txt_PrSementes_Pura, "Percentual Sementes Puras.", 0)

    End Sub

    Private Sub txt_PrSementes_Pura_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrSementes_Pura.LostFocus

        SemFocus(txt_PrSementes_Pura, 1)

    End Sub

    Private Sub txt_PrSementes_Pura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_PrSementes_Pura.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_PrSementes_Pura_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_PrSementes_Pura.Validating

        ' This box does not check its own value. After the txt_DescCampo check it calls
        ' Formata_Campos and leaves e.Cancel unset, so focus moves on. Unlike the date boxes,
        ' empty text is not skipped, so Formata_Campos also runs when the box is blank.
        If txt_PrSementes_Pura.Text = txt_DescCampo Then Exit Sub

        Formata_Campos()

    End Sub

    Private Sub txt_PrGerminacao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrGerminacao.GotFocus

        ComFocus(txt_PrGerminacao, "Percentual de Germinação.", 0)

    End Sub

    Private Sub txt_PrGerminacao_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrGerminacao.LostFocus

        SemFocus(txt_PrGerminacao, 1)

    End Sub

    Private Sub txt_PrGerminacao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_PrGerminacao.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_PrGerminacao_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_PrGerminacao.Validating

        If txt_PrGerminacao.Text = txt_DescCampo Then Exit Sub

        ' Same as the pure-seed percentage: Formata_Campos runs on every validation that passes
        ' the txt_DescCampo check.
        Formata_Campos()

    End Sub

    Private Sub txt_PrSementes_Dura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrSementes_Dura.GotFocus

        ComFocus(txt_PrSementes_Dura, "Percentual Sementes Duras.", 0)

    End Sub

    Private Sub txt_PrSementes_Dura_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PrSementes_Dura.LostFocus

        SemFocus(txt_PrSementes_Dura, 1)

    End Sub

    Private Sub txt_PrSementes_Dura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_PrSementes_Dura.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_PrSementes_Dura_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_PrSementes_Dura.Validating

        If txt_PrSementes_Dura.Text = txt_DescCampo Then Exit Sub

        ' Same Formata_Campos call, so leaving any of these boxes can reformat the others that
        ' Formata_Campos handles.
        Formata_Campos()

    End Sub

    Private Sub txt_NrOutras_Especies_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrOutras_Especies.GotFocus

        ComFocus(txt_NrOutras_Especies, "Número de Outras Espécies.", 0)

    End Sub

    Private Sub txt_NrOutras_Especies_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrOutras_Especies.LostFocus

        SemFocus(txt_NrOutras_Especies, 1)

    End Sub

    Private Sub txt_NrOutras_Especies_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrOutras_Especies.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrOutras_Especies_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_NrOutras_Especies.Validating

        If txt_NrOutras_Especies.Text = txt_DescCampo Then Exit Sub

        ' Same pattern. A blank count still reaches Formata_Campos.
        Formata_Campos()

    End Sub

    Private Sub txt_NrOutras_Cultivares_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrOutras_Cultivares.GotFocus

        ComFocus(txt_NrOutras_Cultivares, "Número de Outras Cultivares.", 0)

    End Sub

    Private Sub txt_NrOutras_Cultivares_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrOutras_Cultivares.LostFocus

        SemFocus(txt_NrOutras_Cultivares, 1)

    End Sub

    Private Sub txt_NrOutras_Cultivares_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrOutras_Cultivares.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrOutras_Cultivares_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_NrOutras_Cultivares.Validating

        If txt_NrOutras_Cultivares.Text = txt_DescCampo Then Exit Sub

        ' Same pattern as the other counts, with e.Cancel never set.
        Formata_Campos()

    End Sub

    Private Sub txt_NrExame_Nocivas_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrExame_Nocivas.GotFocus

        ComFocus(txt_NrExame_Nocivas, "Número de Exames Nocivas.", 0)

    End Sub

    Private Sub txt_NrExame_Nocivas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrExame_Nocivas.LostFocus

        SemFocus(txt_NrExame_Nocivas, 1)

    End Sub

    Private Sub txt_NrExame_Nocivas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrExame_Nocivas.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrExame_Nocivas_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_NrExame_Nocivas.Validating

        If txt_NrExame_Nocivas.Text = txt_DescCampo Then Exit Sub

        ' Same pattern: the txt_DescCampo check, then Formata_Campos.
        Formata_Campos()

    End Sub

    Private Sub txt_NrPMS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPMS.GotFocus

        ComFocus(txt_NrPMS, "Peso de Entrada.", 0)

    End Sub

    Private Sub txt_NrPMS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPMS.LostFocus

        SemFocus(txt_NrPMS, 1)

    End Sub

    Private Sub txt_NrPMS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_NrPMS.KeyPress

        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_NrPMS_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txt_NrPMS.Validating

        If txt_NrPMS.Text = txt_DescCampo Then Exit Sub

        ' Same pattern as the other numeric boxes, with Formata_Campos run on each validation.
        Formata_Campos()

    End Sub

    Private Sub txt_NrPlantulas_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPlantulas.GotFocus

        ' txt_NrPlantulas has focus handlers only, with no KeyPress filter of its own and no
        ' Validating handler. Formata_Campos is therefore not called when this box loses focus.
        ComFocus(txt_NrPlantulas, "Número de Plântulas Anormais.", 0)

    End Sub

    Private Sub txt_NrPlantulas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_NrPlantulas.LostFocus

        SemFocus(txt_NrPlantulas, 1)

    End Sub

End Class
