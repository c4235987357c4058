''' <summary>
''' Maintains the rows of TBL_CEREAIS_SAFRAS: it creates, loads, edits, deletes and prints records,
''' with each action allowed by the user's permission row. Toolbar buttons only send their shortcut
''' key, so every action goes through the KeyDown handler, which calls Novo, Gravar, Localizar,
''' Alterar, Excluir, Cancelar or Relatorio. TbPermissoes is opened once at load, and nearly every
''' method reads it afterwards. TbSafras is shared by Localizar and Gravar, so a located row is
''' later updated in place. A numeric lbl_Cod marks a stored record, and a disabled btn_Editar marks
''' insert or edit mode, which drives every "Salvar Registro?" prompt.
''' </summary>
Public Class frm_Cereais_Safras
    ''' <summary>
    ''' Localizar leaves this recordset open on the loaded row with a pessimistic lock, so a
    ''' following Gravar writes into that same row; when it is closed, Gravar reopens it empty for
    ''' an insert.
    ''' </summary>
    Private TbSafras As New ADODB.Recordset
    ''' <summary>
    ''' Filled once by Get_Permissao_User and never requeried; its X_INCLUIR, X_EXCLUIR and
    ''' X_ALTERAR fields are read by Controla_Botoes, Relatorio, the KeyDown handler and
    ''' FormClosing.
    ''' </summary>
    Private TbPermissoes As New ADODB.Recordset
    ''' <summary>
    ''' Screen snapshots used by Controla_Botoes(4); a one-element array, as declared here, means no
    ''' baseline snapshot has been taken yet.
    ''' </summary>
    Private Vetor_Dados_Atual(0) As String
    Private Vetor_Dados_Anterior(0) As String

    ''' <summary>
    ''' Opens the permission row for this form's Name and the current user code, then appends a
    ''' read-only suffix to the title when all three rights are False.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte

        Try

            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."

            ' Lets the status text repaint before the query blocks the UI thread.
            Application.DoEvents()

            Dim wSql As String

            With TbPermissoes

                ' Client-side cursor keeps the fetched row in memory, so later methods can read
                ' its fields for the life of the form.
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient

                wSql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"

                .Open(wSql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                wSql = vbNullString

                ' If no permission row matches, reading Fields on the empty recordset raises an
                ' error that the Catch reports.
                If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then

                    Me.Text = Me.Text & " - SOMENTE LEITURA"

                End If

            End With

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Function

    ''' <summary>
    ''' Assigns each button a fixed position in the shared image list of the main form; reordering
    ''' that list changes these icons.
    ''' </summary>
    Private Sub Carrega_Imagens()

        Try

            bar_Menu.ImageList = frm_Principal.img_Menus

            btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Imprimir.Image = frm_Principal.img_Menus.Images(4)
            btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)

        Catch

            MsgBox(Err.Description)

        End Try

    End Sub

    ''' <summary>
    ''' Sets control and button states for Comando 1 (insert), 3 (edit) and 4 (viewing a stored
    ''' record); any other value changes only the status text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)

        Try

            'Botões - 1.Novo
            '       - 2.Editar
            '       - 3.Excluir
            '       - 4.Pesquisar
            '       - 5.Relatório
            '       - 6.Salvar
            '       - 7.Cancelar
            '       - 8.Ajuda
            '       - 9.Informação
            '       - 10.Sair

            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."

            Application.DoEvents()

            ' With no rights at all, Comando is ignored: fields stay disabled, the edit buttons
            ' stay off and the snapshot step of case 4 never runs.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then

                Call Habilita_Campo(Campo_Desabilitado, Me)

                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False

            Else

                Select Case Comando

                    Case 1

                        'Comando = 1 - Insercao

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then

                            ' Delete is enabled while inserting so that Excluir can discard the
                            ' unsaved record through its "Cancelar Cadastro?" branch.
                            Call Habilita_Campo(Campo_Habilitado, Me)

                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True

                        Else

                            Call Habilita_Campo(Campo_Desabilitado, Me)

                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False

                        End If

                        ' Resetting both snapshots means the first case 4 after a new record only
                        ' takes a baseline and writes nothing to Grava_Vetor_Dados_Tela.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)

                        ' Disabling Editar flags the form as being edited; Relatorio, Novo,
                        ' KeyDown and FormClosing test this to decide whether to offer saving.
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True

                        frm_Principal.ErrorProvider.Clear()

                    ' Without the X_ALTERAR right, case 3 changes nothing and the form stays in
                    ' view mode.
                    Case 3

                        'Comando = 3 - Alterar

                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                            Call Habilita_Campo(Campo_Habilitado, Me)

                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False

                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then

                                btn_Excluir.Enabled = True

                            Else

                                btn_Excluir.Enabled = False

                            End If

                            btn_Cancelar.Enabled = True

                        End If

                    Case 4

                        'Comando = 4 - Posicionamente

                        Call Habilita_Campo(Campo_Desabilitado, Me)

                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then

                            btn_Novo.Enabled = True

                        Else

                            btn_Novo.Enabled = False

                        End If

                        btn_Salvar.Enabled = False

                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                            btn_Editar.Enabled = True

                        Else

                            btn_Editar.Enabled = False

                        End If

                        ' In view mode Excluir is left off; it is only enabled by cases 1 and 3.
                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False

                        frm_Principal.ErrorProvider.Clear()

                        ' Worked trace: loading record 7 leaves Anterior at one element, so only
                        ' the baseline is stored. After an edit, Gravar(0) calls this case with
                        ' Anterior holding the loaded values, so both snapshots go to
                        ' Grava_Vetor_Dados_Tela with code 7. The Localizar that follows calls it
                        ' again with the reloaded screen.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                        If Vetor_Dados_Anterior.Length > 1 Then

                            Call Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_SAFRAS", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)

                        End If

                        ' The current snapshot becomes the baseline for the next comparison.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual

                End Select

            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Prints the safra report. A record that was never stored is saved first, and the report is
    ''' abandoned if that save did not produce a numeric code. A stored record in edit mode is
    ''' offered for saving before printing.
    ''' </summary>
    Private Sub Relatorio()

        Try

            If IsNumeric(lbl_Cod.Text) = False Then

                Call Gravar(0)

                ' Gravar exits silently when validation fails or Salvar is disabled, so the code
                ' stays non-numeric and this check stops the report.
                If IsNumeric(lbl_Cod.Text) = False Then

                    Exit Sub

                End If

            Else

                If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                    If btn_Editar.Enabled = False Then

                        If MsgBox("Salvar Registro?", MsgBoxStyle.Question + vbYesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then

                            Call Gravar(0)

                        End If

                    End If

                End If

            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."

            Application.DoEvents()

            ' The print configuration form is shown before Centra_Relatorio builds the report.
            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            Call Centra_Relatorio("rel_Cereais_Safras.lay", "RELAÇÃO DE SAFRAS CADASTRADAS.", "Relatório de Safras Cadastradas", False)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' The shortcut key reaches this method even when the button is off, so the Enabled check is
    ''' what enforces the edit right and view mode.
    ''' </summary>
    Private Sub Alterar()

        Try

            If btn_Editar.Enabled = False Then Exit Sub

            Call Controla_Botoes(3)

            If txt_Safra.Enabled = True Then txt_Safra.Focus()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Discards unsaved changes: a stored record is reloaded from the database, and a new one is
    ''' cleared and returned to insert mode.
    ''' </summary>
    Private Sub Cancelar()

        Try

            If IsNumeric(lbl_Cod.Text) = True Then

                ' Localizar reads this shared code and zeroes it afterwards, so it must be set
                ' right before each call.
                Codigo_Pesquisado = lbl_Cod.Text

                Call Localizar()

            Else

                Call Type_Cast(Me)

                Call Controla_Botoes(1)

            End If

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the stored record after a confirmation that defaults to No. For an unsaved record it
    ''' only asks to drop it. Either way it ends with a blank new record.
    ''' </summary>
    Private Sub Excluir()

        Try

            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."

            Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) = True Then

                If MsgBox("Confirma Exclusão da Safra : " & txt_Safra.Text & "?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.No Then

                    Exit Sub

                End If

                ' The row is removed directly through the connection; TbSafras still points at the
                ' deleted row until Novo(2) closes it.
                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_SAFRAS WHERE (CD_SAFRA = " & lbl_Cod.Text & ")")

            Else

                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Application.Info.Title) = MsgBoxResult.No Then

                    Exit Sub

                End If

            End If

            ' Comando 2 closes TbSafras, so the next Gravar opens a fresh empty recordset and
            ' inserts instead of writing to the deleted row.
            Call Novo(2)

            If txt_Safra.Enabled = True Then txt_Safra.Focus()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Validates, then inserts or updates through TbSafras, and reloads the saved row. Comando 0
    ''' switches the form to view mode after the update; every caller in this form passes 0.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)

        Try

            ' Doing nothing when Salvar is off keeps saving tied to insert or edit mode and to the
            ' permission checks of Controla_Botoes.
            If btn_Salvar.Enabled = False Then Exit Sub

            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Validando Campos Obrigatórios."

            'Alterado (Trim já remove espaços em branco)

            If Trim(txt_Safra.Text) = "" Then

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nome da Safra é Obrigatório.")

            End If

            ' The shared ErrorProvider also holds errors set by the Validating handlers, so a
            ' pending error on any control blocks the save.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then

                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)

                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)

                Exit Sub

            End If

            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Iniciando Gravação."

            With TbSafras

                ' Opening a query that matches CD_SAFRA = 0 yields an updatable recordset for
                ' AddNew without loading data; an open recordset is instead positioned on the row
                ' Localizar loaded.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then

                    Dim wSql As String

                    wSql = "SELECT * FROM DBO.TBL_CEREAIS_SAFRAS WHERE (CD_SAFRA = 0)"

                    .Open(wSql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

                    wSql = vbNullString

                End If

                ' Only new records get AddNew and the creating user; both paths record the
                ' updating user, name and server timestamp.
                If IsNumeric(lbl_Cod.Text) = False Then

                    .AddNew()

                    .Fields("CD_USUARIO").Value = Codigo_Usuario

                End If

                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("DS_SAFRA").Value = txt_Safra.Text
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                .Update()

            End With

            frm_Principal.sta_Menu.Items.Item(0).Text = "Gravação Concluída com Sucesso."

            ' This runs before lbl_Cod receives the new code, which is why case 1 reset the
            ' snapshots so no comparison is written for an insert.
            If Comando = 0 Then Call Controla_Botoes(4)

            If IsNumeric(lbl_Cod.Text) = False Then

                ' The code must be read only after Update, so that Localizar below can find the
                ' new row.
                lbl_Cod.Text = Busca_Identity("TBL_CEREAIS_SAFRAS")

            End If

            Codigo_Pesquisado = lbl_Cod.Text

            ' Reloading fills the server-set dates and login names and calls Controla_Botoes(4)
            ' again.
            Call Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch Err As Exception

            ' Discards a pending AddNew or edit so TbSafras is not left mid-update for the next
            ' Gravar.
            TbSafras.CancelUpdate()

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Loads the row whose code is in Codigo_Pesquisado into the controls; a code of 0 means there
    ''' is nothing to load.
    ''' </summary>
    Private Sub Localizar()

        Try

            If Codigo_Pesquisado = 0 Then Exit Sub

            Call Type_Cast(Me)

            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Buscando Registro."

            With TbSafras

                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                Dim wSql As String

                ' The SEL_CEREAIS_SAFRAS view supplies the DS_LOGIN and DS_LOGINAT columns in
                ' addition to the table fields; the recordset stays open for Gravar.
                wSql = "SELECT SEL_CEREAIS_SAFRAS.* FROM DBO.SEL_CEREAIS_SAFRAS WHERE (CD_SAFRA = " & Codigo_Pesquisado & ")"

                .Open(wSql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)

                ' Clearing the shared code right after use keeps a later Shown or Cancelar from
                ' reloading a stale record.
                Codigo_Pesquisado = 0

                wSql = vbNullString

                ' Each field is copied only when it holds a usable value, so a Null leaves the
                ' control as Type_Cast left it.
                If IsNumeric(.Fields("CD_SAFRA").Value) = True Then lbl_Cod.Text = .Fields("CD_SAFRA").Value

                If IsDBNull(.Fields("DS_SAFRA").Value) = False Then txt_Safra.Text = .Fields("DS_SAFRA").Value

                If IsDate(.Fields("DT_CADASTRO").Value) = True Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value

                If IsDate(.Fields("DT_ATUALIZACAO").Value) = True Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."

                Application.DoEvents()

                If IsDBNull(.Fields("DS_LOGIN").Value) = False Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value

                If IsDBNull(.Fields("DS_LOGINAT").Value) = False Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value

            End With

            ' The Validating handler of txt_Safra exits when the text equals txt_DescCampo, so
            ' storing the loaded text here keeps an unchanged name from being checked again.
            txt_DescCampo = Me.ActiveControl.Text

            Call Controla_Botoes(4)

            frm_Principal.sta_Menu.Items.Item(0).Text = "Pronto."

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Starts a blank record. Comando 0 is a user request: it is blocked when Novo is disabled and
    ''' offers to save an open edit. Comando 2 comes from Excluir and first closes TbSafras.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)

        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."

            Application.DoEvents()

            If Comando = 0 Then

                If btn_Novo.Enabled = False Then Exit Sub

                If btn_Editar.Enabled = False Then

                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + vbYesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then

                        Call Gravar(0)

                    End If

                End If

            End If

            ' With TbSafras closed, the next Gravar opens an empty recordset instead of reusing
            ' the previous row.
            If Comando = 2 Then

                If TbSafras.State = ADODB.ObjectStateEnum.adStateOpen Then TbSafras.Close()

            End If

            Call Type_Cast(Me)

            Call Controla_Botoes(1)

            frm_Principal.st_Status.Text = "Pronto."

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Closes and drops both recordsets before Libera_Form runs for the form.
    ''' </summary>
    Private Sub frm_CEREAIS_SAFRAS_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try

            If TbSafras.State = ADODB.ObjectStateEnum.adStateOpen Then

                TbSafras.Close()

            End If

            TbSafras = Nothing

            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then

                TbPermissoes.Close()

            End If

            TbPermissoes = Nothing

            Call Libera_Form(Me)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' All commands arrive here, from the keyboard or from the toolbar buttons through SendKeys.
    ''' Each branch requires Shift to be up and leaves e.Handled False.
    ''' </summary>
    Private Sub frm_CEREAIS_SAFRAS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            'Comando = 1 - Tecla de Novo
            'Comando = 2 - Tecla de Salvar
            'Comando = 3 - Tecla de Pesquisar
            'Comando = 4 - Tecla de Imprimir
            'Comando = 5 - Tecla de Editar
            'Comando = 6 - Tecla de Excluir
            'Comando = 7 - Tecla de Cancelar
            'Comando = 8 - Tecla de Sair

            If e.KeyCode = Cd_Novo And e.Shift = False Then

                e.Handled = False

                Call Novo(0)

                If txt_Safra.Enabled = True Then txt_Safra.Focus()

            ElseIf e.KeyCode = Cd_Salvar And e.Shift = False Then

                e.Handled = False

                Call Gravar(0)

            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = False Then

                e.Handled = False

                ' Before searching, an edit in progress is offered for saving (default No) when
                ' Verifica_Localizar confirms the code; answering No clears the errors so the
                ' check below does not block the search.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                    If btn_Editar.Enabled = False Then

                        If Verifica_Localizar(lbl_Cod.Text, "TBL_CEREAIS_SAFRAS", "CD_SAFRA", 0) = True Then

                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then

                                Call Gravar(0)

                            Else

                                frm_Principal.ErrorProvider.Clear()

                            End If

                        End If

                    End If

                End If

                ' A failed save leaves its errors on the provider, which stops the search here.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then Exit Sub

                ' frm_Nome identifies this form to the search form opened next.
                frm_Nome = Me.Name

                Call Centra_Pesquisa(frm_PesqCereais_Safras, Me.Name)

                ' Loads whatever code the search left in Codigo_Pesquisado; if it is still 0,
                ' Localizar does nothing.
                Call Localizar()

            ElseIf e.KeyCode = Cd_Imprimir And e.Shift = False Then

                e.Handled = False

                Call Relatorio()

            ElseIf e.KeyCode = Cd_Editar And e.Shift = False Then

                e.Handled = False

                Call Alterar()

            ElseIf e.KeyCode = Cd_Excluir And e.Shift = False Then

                e.Handled = False

                Call Excluir()

            ElseIf e.KeyCode = Cd_Cancelar And e.Shift = False Then

                e.Handled = False

                ' Focus moves to txt_Safra before Cancelar reloads or clears the form.
                If txt_Safra.Enabled = True Then txt_Safra.Focus()

                Call Cancelar()

            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = False Then

                e.Handled = False

                Call Informacao_Tabelas(Me, "TBL_CEREAIS_SAFRAS", "SEL_CEREAIS_SAFRAS")

            ElseIf e.KeyCode = Cd_Sair And e.Shift = False Then

                e.Handled = False

                Me.Close()

            End If

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub frm_CEREAIS_SAFRAS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            ' Enter_Tab receives every key press of the form.
            Call Enter_Tab(Me, e)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Safra_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Safra.GotFocus

        Try

            Call ComFocus(txt_Safra, "Nome da Safra.", 0)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub txt_Safra_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Safra.KeyPress

        ' Letras replaces each typed character before the text box accepts it.
        e.KeyChar = Letras(e.KeyChar)

    End Sub

    Private Sub txt_Safra_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Safra.LostFocus

        Try

            Call SemFocus(txt_Safra, 1)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Sets or clears the required-name error but never sets e.Cancel, so focus may leave an empty
    ''' field; the error only blocks the save in Gravar.
    ''' </summary>
    Private Sub txt_Safra_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Safra.Validating

        Try

            If txt_Safra.Text = txt_DescCampo Then Exit Sub

            'Alterado (Trim já remove espaços em branco)

            If Trim(txt_Safra.Text) = "" Then

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "Nome da Safra é Obrigatório.")

            Else

                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Safra, "")

            End If

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click

        ' The change history is available only for a stored record; frm_Nome tells the log search
        ' which form called it.
        If IsNumeric(lbl_Cod.Text) = True Then

            frm_Nome = Name

            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")

        End If

    End Sub

    ''' <summary>
    ''' Sends this button's shortcut key so mouse clicks follow the same KeyDown path as the
    ''' keyboard.
    ''' </summary>
    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click

        Try

            ' frm_Chamou records this form as the caller before the search key is sent.
            frm_Chamou = Name

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Runs after Load, whose Novo(0) has already prepared a blank record; when another form opened
    ''' this one with frm_Nome set to "CHAMOU_CADASTRO" and a code above 0, that record replaces the
    ''' blank one.
    ''' </summary>
    Private Sub frm_CEREAIS_SAFRAS_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try

            Select Case frm_Nome

                Case "CHAMOU_CADASTRO"

                    If Codigo_Pesquisado > 0 Then

                        Call Localizar()

                    End If

            End Select

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' The order is required. Permissions must be loaded first because Novo(0) reaches
    ''' Controla_Botoes, which reads TbPermissoes. TbSafras needs its connection and client cursor
    ''' before Gravar or Localizar can open it.
    ''' </summary>
    Private Sub frm_CEREAIS_SAFRAS_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            Call Get_Permissao_User()

            Call Dicas_BarraMenu(Me, bar_Menu)

            Call Carrega_Imagens()

            Call Carrega_Configuracoes_Formulario(Me)

            Call Cria_TxtFoco(Me)

            With TbSafras

                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient

            End With

            Call Novo(0)

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Only users with the X_Alterar right are prompted here, and only in insert or edit mode.
    ''' Cancel keeps the form open, Yes saves, and No drops the changes.
    ''' </summary>
    Private Sub frm_CEREAIS_SAFRAS_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Try

            If TbPermissoes.Fields("X_Alterar").Value = True Then

                If btn_Editar.Enabled = False Then

                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton3, My.Application.Info.Title)

                        Case MsgBoxResult.Cancel

                            e.Cancel = True

                            Exit Sub

                        Case MsgBoxResult.Yes

                            Call Gravar(0)

                        Case MsgBoxResult.No

                            frm_Principal.ErrorProvider.Clear()

                            ' When the MDI parent itself is closing, answering No disposes the
                            ' form immediately.
                            If e.CloseReason = CloseReason.MdiFormClosing Then

                                MyBase.Dispose()

                            End If

                    End Select

                End If

                ' After a Yes whose save failed validation, errors remain on the provider, so the
                ' close is cancelled and the form stays open for correction.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)

            End If

        Catch Err As Exception

            Call Trata_Erros(Err.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
