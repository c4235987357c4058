Imports ADODB

''' <summary>
''' Flight items (take-off and landing hours) of an application report; opened from the report's
''' btn_Detalhamento, and its report picked through frm_PesqAviacao_Relatorio_Aplicacao.
''' </summary>
Public Class frm_Aviacao_Relatorio_Aplicacao_Hora_Voo

    ''' <summary>
    ''' The flight item on screen. Localizar opens it on one row with a pessimistic lock, and Gravar
    ''' updates it in place. When it is closed, Gravar opens it with a CD_ITEM = 0 filter to get a
    ''' field layout for AddNew. Its connection and client cursor are set once in Load.
    ''' </summary>
    Dim TbHorasVoo As New Recordset
    ''' <summary>
    ''' The current user's permission row for this form. It stays open for the life of the form
    ''' because Controla_Botoes reads X_INCLUIR, X_ALTERAR and X_EXCLUIR from it on every state
    ''' change.
    ''' </summary>
    Dim TbPermissoes As New Recordset

#Region "PROCEDIMENTOS"

    ''' <summary>
    ''' Opens the permission row that matches this form's Name and the logged user. It must run
    ''' before any Controla_Botoes call, which is why Load calls it first.
    ''' </summary>
    Private Sub Get_Permissao_User()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."

            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
                .Open("SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                ' Only the first returned row is read. A user with no insert, delete or alter
                ' right gets the read-only suffix on the caption, and Controla_Botoes disables
                ' editing on the same test.
                If .Fields("X_INCLUIR").Value = False And .Fields("X_EXCLUIR").Value = False And .Fields("X_ALTERAR").Value = False Then
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
            End With
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The toolbar takes its icons from fixed positions in the main form's shared image list. A
    ''' failure here shows a plain message box instead of going through Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus
            btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Comando 1 enters new mode, 3 enters edit mode, and 4 returns to view mode after a save,
    ''' cancel or load. A read-only user gets fields and action buttons disabled whatever Comando
    ''' is. Any other Comando value only resets the status text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    Case 1 'NOVO
                        Habilita_Campo(IIf(TbPermissoes.Fields("X_INCLUIR").Value = True, 1, 2), Me)
                        btn_Salvar.Enabled = TbPermissoes.Fields("X_INCLUIR").Value
                        ' In new mode lbl_Cod is not numeric, so Excluir only discards the entry.
                        ' That is why the button follows the insert right here, not the delete
                        ' right.
                        btn_Excluir.Enabled = TbPermissoes.Fields("X_INCLUIR").Value
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        ' Clearing this value means the next ed_Relatorio_Validating cannot skip
                        ' its lookup because of a code left over from the previous record.
                        txt_DescCampo = ""
                        frm_Principal.ErrorProvider.Clear()

                    Case 3 'EDITAR
                        ' Without the alter right, Editar leaves the form as it was, in view mode.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            btn_Excluir.Enabled = TbPermissoes.Fields("X_EXCLUIR").Value
                            btn_Cancelar.Enabled = True
                        End If

                    ' For example, a user with the insert right but not the alter right gets Novo
                    ' enabled and Editar disabled here.
                    Case 4 'SALVAR / CANCELAR
                        Habilita_Campo(Campo_Desabilitado, Me)
                        btn_Novo.Enabled = TbPermissoes.Fields("X_INCLUIR").Value
                        btn_Salvar.Enabled = False
                        btn_Editar.Enabled = TbPermissoes.Fields("X_ALTERAR").Value
                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False
                        frm_Principal.ErrorProvider.Clear()
                End Select
            End If
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Comando 0 is the interactive New. It does nothing when btn_Novo is disabled, and offers to
    ''' save first when the form is mid-entry. Comando 2, used after Excluir, also closes
    ''' TbHorasVoo. Every path ends with Type_Cast and new mode.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try
            If Comando = 0 Then
                If btn_Novo.Enabled = False Then Exit Sub
                ' Editar is disabled in new or edit mode (Controla_Botoes 1 or 3), so unsaved
                ' input may be on screen.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            If Comando = 2 Then
                ' Closing here makes the next Gravar reopen the CD_ITEM = 0 set instead of writing
                ' into the row that Excluir just handled.
                If TbHorasVoo.State = ADODB.ObjectStateEnum.adStateOpen Then TbHorasVoo.Close()
            End If

            Call Type_Cast(Me)
            Call Controla_Botoes(1)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when Controla_Botoes(4) enabled Editar from X_ALTERAR. Focus moves to the take-off
    ''' hour if that box was enabled.
    ''' </summary>
    Private Sub Alterar()
        Try
            If btn_Editar.Enabled = False Then Exit Sub
            Call Controla_Botoes(3)
            If txt_Hora_Decolagem.Enabled = True Then txt_Hora_Decolagem.Focus()
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' With a saved code, the row is reloaded from the database and unsaved edits are dropped. An
    ''' unsaved new entry is just reset and stays in new mode.
    ''' </summary>
    Private Sub Cancelar()
        Try
            If IsNumeric(lbl_Cod.Text) = True Then
                ' Localizar takes its key from the shared Codigo_Pesquisado, so the key is set
                ' just before the call.
                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' With a numeric code this deletes that row by CD_ITEM. Otherwise it only confirms dropping
    ''' the new entry. Both prompts default to No, and both paths end in Novo(2) with a blank
    ''' record.
    ''' </summary>
    Private Sub Excluir()
        Try
            If btn_Excluir.Enabled = False Then Exit Sub

            If IsNumeric(lbl_Cod.Text) = True Then
                If MsgBox("Confirma Exclusão do Voo : " & lbl_Cod.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO WHERE (CD_ITEM = " & lbl_Cod.Text & ")")
            Else
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            End If
            Call Novo(2)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The checks below add marks to the shared ErrorProvider, and Verifica_ErrorProvider then
    ''' decides whether to save. Marks left by the field Validating handlers therefore also block
    ''' the save. Novo and the KeyDown handler both pass Comando 0.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            If btn_Salvar.Enabled = False Then Exit Sub

            If IsNumeric(ed_Relatorio.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, ed_Relatorio, "Código do Relatório é Obrigatório.")
            ' IsDate accepts a time-only text, so "14:30" passes, while an empty box or "25:00"
            ' fails and is marked.
            If IsDate(txt_Hora_Decolagem.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Hora_Decolagem, "Hora da Decolagem é Obrigatória.")
            If IsDate(txt_Hora_Pouso.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Hora_Pouso, "Hora do Pouso é Obrigatória.")

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
            Else
                With TbHorasVoo
                    ' The set is closed for a new entry never loaded, or after Novo(2). When
                    ' Localizar left a row open, the save below updates that same row.
                    If .State = ADODB.ObjectStateEnum.adStateClosed Then
                        .Open("SELECT TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO.* FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO WHERE (CD_ITEM = 0)", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                    End If

                    ' A non-numeric lbl_Cod means an unsaved entry. Only then is a row added and
                    ' the creator and creation time stamped. The updater and update time are
                    ' written on every save.
                    If IsNumeric(lbl_Cod.Text) = False Then
                        .AddNew()
                        .Fields("CD_USUARIO").Value = Codigo_Usuario
                        .Fields("DT_CADASTRO").Value = Busca_DataHora_Servidor(1)
                    End If

                    .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                    .Fields("CD_RELATORIO").Value = ed_Relatorio.Text
                    .Fields("HR_DECOLAGEM").Value = txt_Hora_Decolagem.Text
                    .Fields("HR_POUSO").Value = txt_Hora_Pouso.Text
                    .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)

                    .Update()
                End With

                ' Localizar below also ends with Controla_Botoes(4), so view mode is reached even
                ' when Comando is not 0.
                If Comando = 0 Then Call Controla_Botoes(4)

                ' After Update, the code the database generated for the new row is read back with
                ' Busca_Identity. Localizar then reopens the recordset on that row, so later saves
                ' update it.
                If IsNumeric(lbl_Cod.Text) = False Then
                    lbl_Cod.Text = Busca_Identity("TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO")
                End If

                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            End If
        Catch Ex As Exception
            ' Drops a pending AddNew or field edit so the recordset is not left mid-edit for the
            ' next Gravar.
            TbHorasVoo.CancelUpdate()
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the item keyed by Codigo_Pesquisado from the SEL view, which also supplies the
    ''' report's DS_MODELO. A zero key leaves the form untouched.
    ''' </summary>
    Private Sub Localizar()
        Try
            If Codigo_Pesquisado = 0 Then Exit Sub
            Call Type_Cast(Me)

            With TbHorasVoo
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                .Open("SELECT SEL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO.* FROM DBO.SEL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO WHERE (CD_ITEM = " & Codigo_Pesquisado & ")", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                ' Resetting the key right after use means a later call exits at the zero check
                ' unless a new key is set first.
                Codigo_Pesquisado = Nothing

                ' A field is copied only when it has a value, so a null column leaves the control
                ' as Type_Cast left it.
                If IsNumeric(.Fields("CD_ITEM").Value) Then lbl_Cod.Text = .Fields("CD_ITEM").Value
                If IsNumeric(.Fields("CD_RELATORIO").Value) Then ed_Relatorio.Text = .Fields("CD_RELATORIO").Value
                If IsDBNull(.Fields("DS_MODELO").Value) = False Then lbl_ID.Text = .Fields("DS_MODELO").Value
                If IsDBNull(.Fields("HR_DECOLAGEM").Value) = False Then txt_Hora_Decolagem.Text = .Fields("HR_DECOLAGEM").Value
                If IsDBNull(.Fields("HR_POUSO").Value) = False Then txt_Hora_Pouso.Text = .Fields("HR_POUSO").Value
            End With

            ' When the active control is ed_Relatorio, this stores its loaded code. Its Validating
            ' can then skip the lookup while the code is unchanged.
            txt_DescCampo = Me.ActiveControl.Text
            Call Controla_Botoes(4)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "EVENTOS"

    ''' <summary>
    ''' Permissions load before Novo(0) because Controla_Botoes reads TbPermissoes. TbHorasVoo gets
    ''' its connection here so Gravar and Localizar can open it directly.
    ''' </summary>
    Private Sub frm_Aviacao_Relatorio_Aplicacao_Hora_Voo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            With TbHorasVoo
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Call Novo(0)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_Aviacao_Relatorio_Aplicacao_Hora_Voo_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            ' Opened from a report (btn_Detalhamento): the new flight belongs to that report.
            If frm_Nome = "frm_Aviacao_Relatorio_Aplicacao" Then
                ' Shown runs after Load's Novo(0), so the report code goes into a blank new entry.
                ed_Relatorio.Text = frm_Aviacao_Relatorio_Aplicacao.lbl_Cod.Text
                ' Calling the handler directly fills lbl_ID with the model and sets or clears the
                ' error mark, without waiting for the user to leave the box.
                Call ed_Relatorio_Validating(Me, New System.ComponentModel.CancelEventArgs)
                If txt_Hora_Decolagem.Enabled = True Then txt_Hora_Decolagem.Focus()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_Aviacao_Relatorio_Aplicacao_Hora_Voo_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Both recordsets are form-level fields, so they are closed and released here.
            If TbHorasVoo.State = ADODB.ObjectStateEnum.adStateOpen Then TbHorasVoo.Close()
            TbHorasVoo = Nothing
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            TbPermissoes = Nothing
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_Aviacao_Relatorio_Aplicacao_Hora_Voo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Keys pressed with Shift are ignored, so only the plain Cd_* shortcut codes run
            ' commands.
            If e.Shift = True Then Exit Sub
            Select Case e.KeyCode
                Case Cd_Novo
                    Call Novo(0)
                    If ed_Relatorio.Enabled = True Then ed_Relatorio.Focus()
                Case Cd_Salvar
                    Call Gravar(0)
                Case Cd_Pesquisar
                    ' A search is refused while any field still has an error mark.
                    If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then Exit Sub
                    ' frm_Nome is the same global that Shown checks to tell whether the form came
                    ' from the report form.
                    frm_Nome = Me.Name
                    Call Centra_Pesquisa(frm_PesqAviacao_Relatorio_Aplicacao_Horas_Voo, Me.Name)
                    ' Loads whatever key is in Codigo_Pesquisado after the search returns, and
                    ' does nothing when it is zero.
                    Call Localizar()
                Case Cd_Editar
                    Call Alterar()
                Case Cd_Excluir
                    Call Excluir()
                Case Cd_Cancelar
                    Call Cancelar()
                Case Cd_Sair
                    Me.Close()
            End Select
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_Aviacao_Relatorio_Aplicacao_Hora_Voo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call Enter_Tab(Me, e)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub bar_Menu_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles bar_Menu.ItemClicked
        Try
            ' Each button sends its shortcut key, so it runs through the same KeyDown path.
            Dim Tecla As Object = Nothing
            Select Case e.ClickedItem.Name
                Case "btn_Novo" : Tecla = Cd_Novo
                Case "btn_Editar" : Tecla = Cd_Editar
                Case "btn_Excluir" : Tecla = Cd_Excluir
                Case "btn_Pesquisar" : Tecla = Cd_Pesquisar
                Case "btn_Salvar" : Tecla = Cd_Salvar
                Case "btn_Cancelar" : Tecla = Cd_Cancelar
                Case "btn_Sair" : Tecla = Cd_Sair
            End Select
            ' Busca_Descricao_Tecla turns the key code into a SendKeys name in braces. A clicked
            ' item not listed above leaves Tecla as Nothing, and nothing is sent.
            If Tecla IsNot Nothing Then SendKeys.Send("{" & Busca_Descricao_Tecla(Tecla) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub ed_Relatorio_GotFocus(sender As Object, e As EventArgs) Handles ed_Relatorio.GotFocus
        Call ComFocus(ed_Relatorio, "Código do Relatório de Aplicação.", 1)
    End Sub

    Private Sub ed_Relatorio_LostFocus(sender As Object, e As EventArgs) Handles ed_Relatorio.LostFocus
        Call SemFocus(ed_Relatorio, 1)
    End Sub

    Private Sub ed_Relatorio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ed_Relatorio.KeyPress
        ' The typed character is swapped for the code that Numeros returns for it.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub ed_Relatorio_KeyDown(sender As Object, e As KeyEventArgs) Handles ed_Relatorio.KeyDown
        Try
            ' The Cd_Campo_Pesq key opens the report search, the same as clicking btn_Relatorio.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Relatorio_Click(sender, e)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empty or non-numeric input marks the field and clears the model label without cancelling, so
    ''' focus may leave; Gravar still blocks the save. A numeric code is looked up in the report
    ''' view.
    ''' </summary>
    Private Sub ed_Relatorio_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ed_Relatorio.Validating
        Try
            If Trim(ed_Relatorio.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Relatorio, "O Código do Relatório é Obrigatório.")
                lbl_ID.Text = ""
                Exit Sub
            End If

            ' An unchanged code, equal to the one Localizar stored, skips the query.
            If ed_Relatorio.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(ed_Relatorio.Text) = True Then
                Dim TbPesquisa As New ADODB.Recordset

                With TbPesquisa
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                    .Open("SELECT DS_MODELO FROM DBO.SEL_AVIACAO_RELATORIO_APLICACAO WHERE CD_RELATORIO = " & ed_Relatorio.Text, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                    ' The client cursor gives an exact RecordCount, so zero reliably means the
                    ' report code does not exist. In that case focus stays in the box.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, ed_Relatorio, "Nenhum Registro este Código.")
                        e.Cancel = True
                    Else
                        If IsDBNull(.Fields("DS_MODELO").Value) = False Then lbl_ID.Text = .Fields("DS_MODELO").Value
                        ' An empty message removes the error mark from this control.
                        Call Provider_Erro(frm_Principal.ErrorProvider, ed_Relatorio, "")
                    End If
                    .Close()
                End With
                TbPesquisa = Nothing
            Else
                lbl_ID.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, ed_Relatorio, "Código do Relatório é Obrigatório.")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Relatorio_Click(sender As Object, e As EventArgs) Handles btn_Relatorio.Click
        Try
            ' The search opens with an empty second argument, unlike the item search in the
            ' KeyDown handler, which passes Me.Name.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqAviacao_Relatorio_Aplicacao, "")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Hora_GotFocus(sender As Object, e As EventArgs) Handles txt_Hora_Decolagem.GotFocus, txt_Hora_Pouso.GotFocus
        ' One handler serves both hour boxes, and sender picks the hint text.
        Call ComFocus(sender, IIf(sender Is txt_Hora_Pouso, "Hora do Pouso.", "Hora da Decolagem."), 0)
    End Sub

    Private Sub txt_Hora_LostFocus(sender As Object, e As EventArgs) Handles txt_Hora_Decolagem.LostFocus, txt_Hora_Pouso.LostFocus
        Call SemFocus(sender, 1)
    End Sub

    Private Sub txt_Hora_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Hora_Decolagem.KeyPress, txt_Hora_Pouso.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An empty box is marked but not cancelled, so focus may leave. A False result from
    ''' Format_Hora keeps focus in the box. The Validating handler for both hour boxes reads the box
    ''' through the late-bound sender.
    ''' </summary>
    Private Sub txt_Hora_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Hora_Decolagem.Validating, txt_Hora_Pouso.Validating
        Try
            If Trim(sender.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, sender, "A Hora é Obrigatória.")
                Exit Sub
            End If

            If Format_Hora(sender, sender.Text) = False Then
                e.Cancel = True
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

End Class
