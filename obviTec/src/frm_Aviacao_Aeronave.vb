Imports ADODB
Imports Mivorio.Empresarial.Utilitarios.Seguranca
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.BD.Connection


Public Class frm_Aviacao_Aeronave

    ''' <summary>
    ''' Holds the single aircraft record the form works on. Load gives it the shared connection and
    ''' a client cursor. Localizar closes and reopens it on the view for each lookup. Gravar reuses
    ''' it for writes: while it is closed, Gravar opens the base table instead. Novo(2) and
    ''' FormClosed close it.
    ''' </summary>
    Dim TbAeronave As New Recordset
    ''' <summary>
    ''' Opened once by Get_Permissao_User and kept open while the form lives. Controla_Botoes,
    ''' Relatorio, KeyDown, FormClosing and the Enter handler of txt_Serie_Motor all read the
    ''' X_INCLUIR, X_ALTERAR and X_EXCLUIR flags from its current row. If it never opened, those
    ''' reads throw and end in each handler's catch.
    ''' </summary>
    Dim TbPermissoes As New Recordset
    ''' <summary>
    ''' Snapshot of the screen values, taken by Carrega_Vetor_Dados_Tela each time Controla_Botoes
    ''' runs with 4 (browse mode).
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    ''' <summary>
    ''' Previous snapshot, kept to compare with the current one in the change history. A length of
    ''' 1, as set by ReDim(0), marks that no baseline has been taken yet.
    ''' </summary>
    Dim Vetor_Dados_Anterior(0) As String

#Region "PROCEDIMENTOS"

    ''' <summary>
    ''' Loads this form's permission row for the logged-in user into TbPermissoes. Load calls it
    ''' first because every later button decision reads those flags. Load calls it as a statement,
    ''' so no result is used. A user with none of the three rights gets a read-only caption.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte
        Try
            ' DoEvents lets the status text paint before the blocking query runs.
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            System.Windows.Forms.Application.DoEvents()

            Dim Ds_Sql As String

            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
                ' Filters by the form's Name and the global Codigo_Usuario, so each screen keeps
                ' its own rights per user. The first row is read directly below.
                Ds_Sql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
                .Open(Ds_Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                Ds_Sql = ""

                ' This is the same all-false test Controla_Botoes repeats. Here it only changes
                ' the caption; Controla_Botoes is where the fields and buttons get locked.
                If .Fields("X_INCLUIR").Value = False And .Fields("X_EXCLUIR").Value = False And .Fields("X_ALTERAR").Value = False Then
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
            End With
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Assigns the toolbar icons from the main form's shared image list by fixed index. The history
    ''' button takes index 56 rather than the next one in sequence. Failures here show
    ''' Err.Description in a MsgBox instead of going through Trata_Erros.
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
        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar and field state machine. Comando 1 is a new blank record, 3 is edit mode and 4 is
    ''' browse mode (after a save, a cancel or a load). Any other value changes nothing but the
    ''' status text. A user with none of the three rights is locked out whatever Comando is.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            System.Windows.Forms.Application.DoEvents()

            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    ' Delete is enabled on a new record too. With no numeric code, Excluir treats
                    ' it as "discard this entry" and issues no DELETE.
                    Case 1 'NOVO
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If

                        ' Resetting both snapshots to one element makes the next
                        ' Controla_Botoes(4) take a baseline without writing history. Trace: after
                        ' Novo, a save runs case 4 and skips the write, because Anterior has
                        ' length 1. The Localizar that follows runs case 4 again and now compares.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)

                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True

                        frm_Principal.st_Status.Text = "Buscando dados da Filial."
                        System.Windows.Forms.Application.DoEvents()

                        ' Pre-fills the branch with the session's Codigo_Filial. The code then
                        ' calls the Validating handler directly with a fresh CancelEventArgs so
                        ' lbl_Filial gets its description. The Cancel result is ignored.
                        Me.ed_Filial.Text = Codigo_Filial

                        Dim E As New System.ComponentModel.CancelEventArgs()
                        ' This call runs before txt_DescCampo is cleared below. If txt_DescCampo
                        ' still equals the branch code, the handler's "unchanged" shortcut skips
                        ' the lookup.
                        ed_Filial_Validating(Me, E)

                        ' The Validating handlers skip their checks when the text equals
                        ' txt_DescCampo. Clearing it keeps the previous record's value from
                        ' suppressing validation on the blank form.
                        txt_DescCampo = ""
                        frm_Principal.ErrorProvider.Clear()

                    ' Without X_ALTERAR nothing changes, so the form stays in browse mode. Delete
                    ' follows X_EXCLUIR separately.
                    Case 3 'EDITAR
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False

                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If

                            btn_Cancelar.Enabled = True
                        End If
                    ' Browse mode. Delete is always disabled here, even with X_EXCLUIR. Delete is
                    ' reachable only after entering edit mode (Alterar) or on a new record.
                    Case 4 'SALVAR / CANCELAR
                        Habilita_Campo(Campo_Desabilitado, Me)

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

                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False

                        frm_Principal.ErrorProvider.Clear()

                        ' Takes the snapshot at every entry to browse mode. When a baseline
                        ' exists, the write below records the differences under this table and the
                        ' current lbl_Cod, along with the user shown on the main form's status
                        ' bar.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                        If Vetor_Dados_Anterior.Length > 1 Then
                            Grava_Vetor_Dados_Tela(Me, "TBL_AVIACAO_AERONAVE", Me.lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If

                        ' The current snapshot becomes the baseline for the next save. So a record
                        ' loaded by Localizar is compared against its loaded state when it is
                        ' saved again.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the record on screen is stored before printing. An unsaved record is saved first.
    ''' If lbl_Cod is still not numeric afterwards (validation failed or saving was disabled),
    ''' printing is abandoned. A saved record in new or edit mode (btn_Editar off) triggers a save
    ''' prompt for users with alter rights.
    ''' </summary>
    Private Sub Relatorio()
        Try
            If IsNumeric(Me.lbl_Cod.Text) = False Then
                ' Gravar returns silently when it cannot save. Re-checking lbl_Cod is the only way
                ' this method knows whether a code was assigned.
                Call Gravar(0)
                If IsNumeric(Me.lbl_Cod.Text) = False Then Exit Sub
            Else
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                            Call Gravar(0)
                        End If
                    End If
                End If
            End If
            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            System.Windows.Forms.Application.DoEvents()

            ' Opens the print settings form before the report is built.
            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Restricts the report to the current record. For lbl_Cod "15" the formula becomes
            ' "{SEL_AVIACAO_AERONAVE.CD_AERONAVE} = 15".
            Ds_Formula_Relatorio = "{SEL_AVIACAO_AERONAVE.CD_AERONAVE} = " & Me.lbl_Cod.Text
            Centra_Relatorio("rel_Aviacao_Aeronaves.lay", "RELAÇÃO DE AERONAVES CADASTRADAS.", "Relatório de Aeronaves Cadastradas", False)

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Enters edit mode. It is guarded by btn_Editar.Enabled, so the keyboard shortcut obeys the
    ''' same state as the button.
    ''' </summary>
    Private Sub Alterar()
        Try
            If btn_Editar.Enabled = False Then Exit Sub
            Call Controla_Botoes(3)
            ' Focus moves only if Controla_Botoes actually enabled the fields, which requires
            ' X_ALTERAR.
            If txt_Fabricante.Enabled = True Then txt_Fabricante.Focus()
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Discards unsaved changes. A saved record is reloaded from the database through Localizar,
    ''' using Codigo_Pesquisado as the hand-off. An unsaved one is cleared the same way Novo does it
    ''' and left as a blank new record.
    ''' </summary>
    Private Sub Cancelar()
        Try
            If IsNumeric(Me.lbl_Cod.Text) = True Then
                Codigo_Pesquisado = Me.lbl_Cod.Text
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
    ''' Guarded by btn_Excluir.Enabled, which is on only in new or edit mode. A saved record gets a
    ''' confirmation, with No as the default through DefaultButton2, and then a DELETE by key. An
    ''' unsaved record only asks whether to drop the entry.
    ''' </summary>
    Private Sub Excluir()
        Try
            If btn_Excluir.Enabled = False Then Exit Sub
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            System.Windows.Forms.Application.DoEvents()

            If IsNumeric(Me.lbl_Cod.Text) = True Then
                If MsgBox("Confirma Exclusão da Aeronave : " & Me.txt_Prefixo.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_AVIACAO_AERONAVE WHERE (CD_AERONAVE = " & Me.lbl_Cod.Text & ")")
            Else
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            End If
            ' Novo(2) skips the save prompt and closes TbAeronave. The recordset then no longer
            ' points at the deleted row, and the next Gravar opens a fresh one for AddNew.
            Call Novo(2)
            If txt_Prefixo.Enabled = True Then txt_Prefixo.Focus()
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Validates and stores the record. All shown callers pass 0, which also returns the toolbar to
    ''' browse mode before the reload. After a save, Localizar reloads the record so the description
    ''' labels, dates and logins come from the view.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try

            ' Saving is possible only in new or edit mode. Callers such as Relatorio and the
            ' txt_Serie_Motor Enter handler rely on this silent return and then inspect lbl_Cod.
            If btn_Salvar.Enabled = False Then Exit Sub
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' Every check runs, so all problems are marked in one pass. The hour fields pass
            ' IsDate when typed as a time such as "12:30". The series number must be numeric. The
            ' validity must parse as a date.
            If Trim(Me.txt_Fabricante.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante, "Código do Fabricante é Obrigatório.")
            If IsNumeric(Me.ed_Filial.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.ed_Filial, "Código da Filial é Obrigatório.")
            If Trim(Me.txt_Prefixo.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Prefixo, "Descrição do Prefixo é Obrigatório.")
            If Trim(Me.txt_Modelo.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo, "Descrição do Modelo é Obrigatório.")
            If IsDate(Me.txt_Horas_Totais.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Totais, "Descrição do Total de Horas é Obrigatório.")
            If IsNumeric(Me.txt_Numero_Serie.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Numero_Serie, "Descrição do Número de Série é Obrigatório.")
            If IsDate(Me.txt_Data_Validade.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Data_Validade, "Descrição da Data de Validade é Obrigatório.")
            If IsDate(Me.txt_Horas_Apos_Revisao.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Apos_Revisao, "Descrição das Horas Após Revisão é Obrigatório.")

            If Trim(Me.txt_Fabricante_Motor.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante_Motor, "Código do Fabricante do Motor é Obrigatório.")
            If Trim(Me.txt_Modelo_Motor.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo_Motor, "Descrição do Modelo do Motor é Obrigatório.")
            If IsDate(Me.txt_Horas_Totais_Motor.Text) = False Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Totais_Motor, "Descrição do Total de Horas do Motor é Obrigatório.")

            If Trim(Me.txt_Serie_Motor.Text) = "" Then Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Serie_Motor, "Descrição Série Motor é Obrigatório.")

            ' The shared provider is not cleared before this test. Marks left by the Validating
            ' handlers, such as a supplier code that was not found, are still in place when it
            ' runs.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
            Else
                frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
                With TbAeronave
                    ' When nothing is open, the code opens the base table filtered on code 0. This
                    ' gives an updatable recordset with the table's columns, used only for AddNew.
                    ' When Localizar left the view recordset open, the loaded row is edited in
                    ' place.
                    If .State = ADODB.ObjectStateEnum.adStateClosed Then
                        .Open("SELECT TBL_AVIACAO_AERONAVE.* FROM DBO.TBL_AVIACAO_AERONAVE WHERE (CD_AERONAVE = 0)", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                    End If

                    ' A non-numeric lbl_Cod means a new record. Only then are the creator and the
                    ' creation time from the server stamped.
                    If IsNumeric(Me.lbl_Cod.Text) = False Then
                        .AddNew()
                        .Fields("CD_USUARIO").Value = Codigo_Usuario
                        .Fields("DT_CADASTRO").Value = Busca_DataHora_Servidor(1)
                    End If

                    ' The last-updating user is stamped on every save, new or existing.
                    .Fields("CD_USUARIOAT").Value = Codigo_Usuario

                    .Fields("CD_FORNECEDOR").Value = Me.txt_Fabricante.Text
                    .Fields("CD_EMPRESA").Value = Codigo_Empresa
                    .Fields("CD_FILIAL").Value = Me.ed_Filial.Text
                    .Fields("DS_PREFIXO").Value = Me.txt_Prefixo.Text
                    .Fields("DS_MODELO").Value = Me.txt_Modelo.Text

                    ' The hours are written only when they are plain numbers. The three
                    ' assignments further down repeat them from the raw text.
                    If IsNumeric(Me.txt_Horas_Totais.Text) = True Then
                        .Fields("HR_TOTAIS").Value = Me.txt_Horas_Totais.Text
                    End If

                    .Fields("NR_SERIE").Value = Me.txt_Numero_Serie.Text
                    .Fields("DT_VALIDADE_CA").Value = Me.txt_Data_Validade.Text

                    If IsNumeric(Me.txt_Horas_Apos_Revisao.Text) = True Then
                        .Fields("HR_APOS_REVISAO").Value = Me.txt_Horas_Apos_Revisao.Text
                    End If

                    .Fields("CD_FABRICANTE_MOTOR").Value = Me.txt_Fabricante_Motor.Text
                    .Fields("DS_MOTOR_MODELO").Value = Me.txt_Modelo_Motor.Text
                    .Fields("HR_MOTOR_TOTAL").Value = Me.txt_Horas_Totais_Motor.Text
                    .Fields("NR_MOTOR_SERIE").Value = Me.txt_Serie_Motor.Text

                    ' These three fields are assigned again from the text boxes. Their values
                    ' replace the ones set above, including the conditional hour fields.
                    .Fields("DS_PREFIXO").Value = txt_Prefixo.Text
                    .Fields("HR_TOTAIS").Value = txt_Horas_Totais.Text
                    .Fields("HR_APOS_REVISAO").Value = txt_Horas_Apos_Revisao.Text

                    .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)

                    ' Commits the row. If anything above throws, the catch calls CancelUpdate so
                    ' the recordset does not keep half-filled pending changes.
                    .Update()
                End With

                frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

                ' Switching to browse mode here also takes the first snapshot for a new record.
                ' Localizar below then takes the comparison snapshot.
                If Comando = 0 Then
                    Call Controla_Botoes(4)
                End If

                ' A new row gets its code from Busca_Identity for this table. This must happen
                ' before Codigo_Pesquisado is set, or the reload below would have no code to
                ' search for.
                If IsNumeric(Me.lbl_Cod.Text) = False Then
                    Me.lbl_Cod.Text = Busca_Identity("TBL_AVIACAO_AERONAVE")
                End If

                Codigo_Pesquisado = Me.lbl_Cod.Text

                ' The reload fills the view-only columns, such as names and dates, and ends in
                ' browse mode.
                Call Localizar()
                frm_Principal.st_Status.Text = "Pronto."
            End If
        Catch Ex As Exception
            TbAeronave.CancelUpdate()
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the record whose code is in the global Codigo_Pesquisado. A zero there, for example
    ''' when a search closed without a choice, returns without touching the screen. The screen is
    ''' reset first, so fields whose columns are NULL stay empty rather than keeping the previous
    ''' record's values.
    ''' </summary>
    Private Sub Localizar()
        Try
            If Codigo_Pesquisado = 0 Then Exit Sub
            Call Type_Cast(Me)
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."

            With TbAeronave
                ' The recordset is reopened for every lookup, because it may still hold the
                ' previous record or the empty table rowset Gravar opened.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then
                    .Close()
                End If
                .Open("SELECT SEL_AVIACAO_AERONAVE.* FROM DBO.SEL_AVIACAO_AERONAVE WHERE (CD_AERONAVE = " & Codigo_Pesquisado & ")", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                ' The code is cleared once it has been used, so a later Localizar with no new
                ' selection stops at the zero check.
                Codigo_Pesquisado = Nothing

                ' Code columns are copied only when numeric, and text columns only when not NULL.
                ' A missing value leaves the control as the reset above left it.
                If IsNumeric(.Fields("CD_AERONAVE").Value) Then Me.lbl_Cod.Text = .Fields("CD_AERONAVE").Value
                If IsNumeric(.Fields("CD_FORNECEDOR").Value) Then Me.txt_Fabricante.Text = .Fields("CD_FORNECEDOR").Value
                If IsNumeric(.Fields("CD_FILIAL").Value) Then Me.ed_Filial.Text = .Fields("CD_FILIAL").Value
                If IsNumeric(.Fields("CD_FABRICANTE_MOTOR").Value) Then Me.txt_Fabricante_Motor.Text = .Fields("CD_FABRICANTE_MOTOR").Value

                If IsDBNull(.Fields("DS_PREFIXO").Value) = False Then Me.txt_Prefixo.Text = .Fields("DS_PREFIXO").Value
                If IsDBNull(.Fields("DS_MODELO").Value) = False Then Me.txt_Modelo.Text = .Fields("DS_MODELO").Value
                If IsDBNull(.Fields("HR_TOTAIS").Value) = False Then Me.txt_Horas_Totais.Text = .Fields("HR_TOTAIS").Value
                If IsDBNull(.Fields("NR_SERIE").Value) = False Then Me.txt_Numero_Serie.Text = .Fields("NR_SERIE").Value
                If IsDBNull(.Fields("HR_APOS_REVISAO").Value) = False Then Me.txt_Horas_Apos_Revisao.Text = .Fields("HR_APOS_REVISAO").Value

                If IsDBNull(.Fields("DS_MOTOR_MODELO").Value) = False Then Me.txt_Modelo_Motor.Text = .Fields("DS_MOTOR_MODELO").Value
                If IsDBNull(.Fields("HR_MOTOR_TOTAL").Value) = False Then Me.txt_Horas_Totais_Motor.Text = .Fields("HR_MOTOR_TOTAL").Value
                If IsDBNull(.Fields("NR_MOTOR_SERIE").Value) = False Then Me.txt_Serie_Motor.Text = .Fields("NR_MOTOR_SERIE").Value

                If IsDate(.Fields("DT_VALIDADE_CA").Value) Then Me.txt_Data_Validade.Text = .Fields("DT_VALIDADE_CA").Value

                ' The creation and update labels are filled only from valid dates.
                If IsDate(.Fields("DT_CADASTRO").Value) Then Me.lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then Me.lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                System.Windows.Forms.Application.DoEvents()

                ' The view supplies the logins of the creator and the last updater, plus the
                ' supplier, engine maker and branch names. These names fill the read-only labels
                ' next to the code fields.
                If IsDBNull(.Fields("DS_LOGIN").Value) = False Then Me.lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If IsDBNull(.Fields("DS_LOGINAT").Value) = False Then Me.lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value
                If IsDBNull(.Fields("DS_FORNECEDOR").Value) = False Then Me.lbl_Fabricante.Text = .Fields("DS_FORNECEDOR").Value
                If IsDBNull(.Fields("DS_FILIAL").Value) = False Then Me.lbl_Filial.Text = .Fields("DS_FILIAL").Value
                If IsDBNull(.Fields("DS_FABRICANTE_MOTOR").Value) = False Then Me.lbl_Fabricante_Motor.Text = .Fields("DS_FABRICANTE_MOTOR").Value
            End With

            ' Stores the focused control's text as the unchanged value. That field's Validating
            ' handler then skips its lookup when focus leaves without an edit.
            txt_DescCampo = Me.ActiveControl.Text
            ' Browse mode. If a baseline already exists, this also records the snapshot
            ' comparison.
            Call Controla_Botoes(4)
            frm_Principal.sta_Menu.Items(0).Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a blank record. Comando 0 is a user request from the key, the button or Load: it
    ''' respects btn_Novo and offers to save first. Comando 2 comes from Excluir: it skips the
    ''' prompt and closes TbAeronave. With 0, an open TbAeronave stays open.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            System.Windows.Forms.Application.DoEvents()

            If Comando = 0 Then
                If btn_Novo.Enabled = False Then Exit Sub
                ' btn_Editar is off in new or edit mode. It is also always off for users without
                ' X_ALTERAR, so those users always see this prompt.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            ' Closing here makes Gravar open the empty table rowset for the next AddNew.
            If Comando = 2 Then
                If TbAeronave.State = ADODB.ObjectStateEnum.adStateOpen Then
                    TbAeronave.Close()
                End If
            End If

            ' Clears the screen, then sets new-record mode, which resets both snapshots and
            ' pre-fills the branch.
            Call Type_Cast(Me)
            Call Controla_Botoes(1)
            frm_Principal.st_Status.Text = "Pronto."
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "EVENTOS"

    ''' <summary>
    ''' Releases both recordsets and hands the form to Libera_Form. Each recordset is closed only
    ''' when open, because Close on a closed recordset raises an error.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If TbAeronave.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbAeronave.Close()
            End If

            TbAeronave = Nothing

            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbPermissoes.Close()
            End If

            TbPermissoes = Nothing

            Libera_Form(Me)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Central command dispatcher. The toolbar buttons send these same keys through SendKeys, so a
    ''' click and a shortcut take one path. Keys typed in child controls reach this handler only if
    ''' the form's KeyPreview is on. Each branch accepts the key only without Shift and exits after
    ''' acting.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = 0 Then
                e.Handled = False
                Call Novo(0)
                If txt_Fabricante.Enabled = True Then txt_Fabricante.Focus()
                Exit Sub
            End If

            If e.KeyCode = Cd_Salvar And e.Shift = 0 Then
                e.Handled = False
                Call Gravar(0)
                Exit Sub
            End If

            ' Before opening the search, the code offers to save edits when the current code
            ' already exists in the table. Answering No only clears the error marks. Any mark left
            ' afterwards, for example from a failed save, aborts the search.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If Verifica_Localizar(Me.lbl_Cod.Text, "TBL_AVIACAO_AERONAVE", "CD_AERONAVE", 0) = True Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Call Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If

                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then Exit Sub
                ' frm_Nome tells the search form which screen called it.
                frm_Nome = Me.Name
                Call Centra_Pesquisa(frm_PesqAviacao_Aeronave, Me.Name)
                ' Runs right after the search call returns and reads Codigo_Pesquisado. A zero
                ' there leaves the current record untouched.
                Call Localizar()

                Exit Sub
            End If

            If e.KeyCode = Cd_Imprimir And e.Shift = 0 Then
                e.Handled = False
                Call Relatorio()
                Exit Sub
            End If

            If e.KeyCode = Cd_Editar And e.Shift = 0 Then
                e.Handled = False
                Call Alterar()
                Exit Sub
            End If

            If e.KeyCode = Cd_Excluir And e.Shift = 0 Then
                e.Handled = False
                Call Excluir()
                Exit Sub
            End If

            ' Focus moves to the first field before Cancelar. Cancelar may reload or clear the
            ' screen.
            If e.KeyCode = Cd_Cancelar And e.Shift = 0 Then
                e.Handled = False
                If txt_Fabricante.Enabled = True Then txt_Fabricante.Focus()
                Call Cancelar()
                Exit Sub
            End If

            ' Shows table information for both the base table and the view this form reads.
            If e.KeyCode = Cd_InfoTab And e.Shift = 0 Then
                e.Handled = False
                Informacao_Tabelas(Me, "TBL_AVIACAO_AERONAVE", "SEL_AVIACAO_AERONAVE")

                Exit Sub
            End If

            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
                Exit Sub
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every key press on the form is passed to Enter_Tab.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call Enter_Tab(Me, e)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The change history opens only for a stored record. frm_Nome identifies this screen to the
    ''' log search form.
    ''' </summary>
    Private Sub btn_Historico_Alteracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Historico_Alteracoes.Click
        If IsNumeric(Me.lbl_Cod.Text) = True Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    ''' <summary>
    ''' The button does not act directly. It sends its shortcut key in SendKeys brace syntax, so the
    ''' KeyDown dispatcher and its guards handle it. If Busca_Descricao_Tecla returned "F2", the
    ''' text sent would be "{F2}".
    ''' </summary>
    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' frm_Chamou is set before the key is sent, so it is already in place when KeyDown opens the
    ''' search.
    ''' </summary>
    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            frm_Chamou = Me.Name
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after Load has prepared a blank record. When another screen opened this one with
    ''' "CHAMOU_CADASTRO" and a positive code, that record replaces the blank one.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            Select Case frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Codigo_Pesquisado > 0 Then
                        Call Localizar()
                    End If
            End Select
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. Permissions load first because Novo, through Controla_Botoes, reads
    ''' TbPermissoes. TbAeronave gets its connection and client cursor before any Open. Novo(0)
    ''' comes last to leave a blank record in new mode.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)

            Call Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            With TbAeronave
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Call Novo(0)
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only users with alter rights who are in new or edit mode get the prompt. The style sum gives
    ''' AbortRetryIgnore (2) plus OkCancel (1) = 3, the Yes/No/Cancel buttons, and DefaultButton3
    ''' makes Cancel the default. Cancel keeps the form open. Yes saves. No drops the marks.
    ''' </summary>
    Private Sub frm_Aviacao_Aeronave_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TbPermissoes.Fields("X_Alterar").Value = True Then
                If btn_Editar.Enabled = False Then
                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.DefaultButton3 + MsgBoxStyle.Question + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.OkCancel, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            Call Gravar(0)
                        Case MsgBoxResult.No
                            frm_Principal.ErrorProvider.Clear()
                            ' When the MDI parent is closing, a No answer disposes the form
                            ' directly.
                            If e.CloseReason = CloseReason.MdiFormClosing Then MyBase.Dispose()
                    End Select
                End If
                ' Closing is blocked while error marks remain, for example after a Yes whose save
                ' failed validation.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Fabricante_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Fabricante.GotFocus
        Call ComFocus(txt_Fabricante, "Nome do Fabricante.", 1)
    End Sub

    Private Sub txt_Fabricante_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Fabricante.KeyPress
        ' The typed character's code goes through Numeros, and the returned code replaces the
        ' keystroke. The same filter is used on every numeric field here.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Fabricante_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Fabricante.LostFocus
        Call SemFocus(txt_Fabricante, 1)
    End Sub

    Private Sub txt_Fabricante_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Fabricante.KeyDown
        Try
            ' The search key opens the supplier lookup as if its button had been clicked.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Fabricante_Click(sender, e)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' An empty field is marked and its label cleared, but Cancel is not set, so focus may leave.
    ''' An unchanged value skips the lookup. A numeric code is looked up among entities flagged as
    ''' suppliers. A missing one is marked and keeps focus. Non-numeric text is marked without
    ''' blocking focus.
    ''' </summary>
    Private Sub txt_Fabricante_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Fabricante.Validating
        Try
            If Trim(Me.txt_Fabricante.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante, "O Código da Fabricante é Obrigatório.")
                lbl_Fabricante.Text = ""
                Exit Sub
            End If

            If Me.txt_Fabricante.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(Me.txt_Fabricante.Text) = True Then
                Dim TbPesquisa As New ADODB.Recordset
                Dim Ds_Sql As String

                With TbPesquisa
                    .ActiveConnection = ConexaoBd.CnBanco
                    ' The client cursor makes RecordCount return the real row count, which the
                    ' test below depends on.
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Ds_Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & Me.txt_Fabricante.Text & " AND X_FORNECEDOR = 1"

                    .Open(Ds_Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Ds_Sql = ""

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante, "Nenhum Tipo de Documento com este Código")
                        e.Cancel = True
                    Else
                        ' On a hit the supplier name goes to the label. The call with an empty
                        ' message follows.
                        Me.lbl_Fabricante.Text = .Fields.Item("DS_ENTIDADE").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante, "")
                    End If
                    .Close()
                End With

                TbPesquisa = Nothing
            Else
                lbl_Fabricante.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante, "Código do Fabricante é Obrigatório.")
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Fabricante_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Fabricante.Click
        Try
            ' The suffix tells the shared entity search which of the two supplier fields to fill.
            ' The motor maker uses "_Fabricante_Motor".
            frm_Nome = Me.Name & "_Fabricante"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Fornecedor")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub ed_Filial_GotFocus(sender As Object, e As EventArgs) Handles ed_Filial.GotFocus
        Call ComFocus(ed_Filial, "Código da Empresa.", 1)
    End Sub

    Private Sub ed_Filial_LostFocus(sender As Object, e As EventArgs) Handles ed_Filial.LostFocus
        Call SemFocus(ed_Filial, 1)
    End Sub

    Private Sub ed_Filial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ed_Filial.KeyPress
        ' Same numeric keystroke filter as the supplier field.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub ed_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles ed_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Filial_Click(sender, e)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the supplier pattern, but looks the branch up in the branches table.
    ''' Controla_Botoes(1) also calls it directly, to describe the pre-filled branch.
    ''' </summary>
    Private Sub ed_Filial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ed_Filial.Validating
        Try
            If Trim(Me.ed_Filial.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.ed_Filial, "O Código da Empresa é Obrigatório.")
                lbl_Filial.Text = ""
                Exit Sub
            End If

            If Me.ed_Filial.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(Me.ed_Filial.Text) = True Then
                Dim TbPesquisa As New ADODB.Recordset
                Dim Ds_Sql As String

                With TbPesquisa
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient
                    Ds_Sql = "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS " &
                        "WHERE CD_FILIAL = " & Me.ed_Filial.Text
                    .Open(Ds_Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Ds_Sql = ""

                    ' With no matching branch, the field is marked and keeps focus. Otherwise the
                    ' branch name fills lbl_Filial.
                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.ed_Filial, "Nenhum Registro este Código.")
                        e.Cancel = True
                    Else
                        Me.lbl_Filial.Text = .Fields.Item("DS_FILIAL").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.ed_Filial, "")
                    End If
                    .Close()
                End With
                TbPesquisa = Nothing
            Else
                lbl_Filial.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, Me.ed_Filial, "Código da Empresa é Obrigatório.")
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Try
            ' The branch search gets only this form's name, with no suffix, since this form has a
            ' single branch field.
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqFilial, "")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Prefixo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Prefixo.GotFocus
        Call ComFocus(txt_Prefixo, "Descrição do Prefixo.", 0)
    End Sub

    Private Sub txt_Prefixo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Prefixo.KeyPress
        ' Letras filters each typed character of the prefix.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Prefixo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Prefixo.LostFocus
        Call SemFocus(txt_Prefixo, 1)
    End Sub

    ''' <summary>
    ''' A blank prefix is marked without blocking focus. Text equal to txt_DescCampo returns early
    ''' and leaves any existing mark as it is. Any other non-blank text ends in the call with an
    ''' empty message.
    ''' </summary>
    Private Sub txt_Prefixo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Prefixo.Validating
        Try
            If Trim(Me.txt_Prefixo.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Prefixo, "O Prefixo é Obrigatório.")
                Me.txt_Prefixo.Text = ""
                Exit Sub
            End If

            If Me.txt_Prefixo.Text = txt_DescCampo Then Exit Sub

            If Trim(Me.txt_Prefixo.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Prefixo, "Descrição do Prefixo é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Prefixo, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Modelo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Modelo.GotFocus
        Call ComFocus(txt_Modelo, "Descrição do Modelo.", 0)
    End Sub

    Private Sub txt_Modelo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Modelo.KeyPress
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Modelo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Modelo.LostFocus
        Call SemFocus(txt_Modelo, 1)
    End Sub

    ''' <summary>
    ''' Same rules as the prefix handler, applied to the model.
    ''' </summary>
    Private Sub txt_Modelo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Modelo.Validating
        Try
            If Trim(Me.txt_Modelo.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo, "O Modelo é Obrigatório.")
                Me.txt_Modelo.Text = ""
                Exit Sub
            End If

            If Me.txt_Modelo.Text = txt_DescCampo Then Exit Sub

            If Trim(Me.txt_Modelo.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo, "Descrição do Modelo é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Horas_Totais_GotFocus(sender As Object, e As EventArgs) Handles txt_Horas_Totais.GotFocus
        Call ComFocus(txt_Horas_Totais, "Total de Horas.", 0)
    End Sub

    Private Sub txt_Horas_Totais_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Horas_Totais.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Horas_Totais_LostFocus(sender As Object, e As EventArgs) Handles txt_Horas_Totais.LostFocus
        Call SemFocus(txt_Horas_Totais, 1)
    End Sub

    ''' <summary>
    ''' A blank value is marked without blocking focus. Otherwise Format_Hora receives the control
    ''' and its text, and a False result sets Cancel so focus stays until the hours are accepted.
    ''' </summary>
    Private Sub txt_Horas_Totais_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Horas_Totais.Validating
        Try
            If Trim(Me.txt_Horas_Totais.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Totais, "O Total de Hora é Obrigatório.")
                Me.txt_Horas_Totais.Text = ""
                Exit Sub
            End If

            If Trim(Me.txt_Horas_Totais.Text) <> "" Then
                If Format_Hora(Me.txt_Horas_Totais, Me.txt_Horas_Totais.Text) = False Then
                    e.Cancel = True
                End If
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Numero_Serie_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Numero_Serie.GotFocus
        Call ComFocus(txt_Numero_Serie, "Descrição do Número de Série.", 0)
    End Sub

    Private Sub txt_Numero_Serie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Numero_Serie.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Numero_Serie_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Numero_Serie.LostFocus
        Call SemFocus(txt_Numero_Serie, 1)
    End Sub

    ''' <summary>
    ''' Same blank and unchanged rules as the prefix. Digits alone are enforced by the KeyPress
    ''' filter, and Gravar checks IsNumeric again.
    ''' </summary>
    Private Sub txt_Numero_Serie_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Numero_Serie.Validating
        Try
            If Trim(Me.txt_Numero_Serie.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Numero_Serie, "O Número de Série é Obrigatório.")
                Me.txt_Numero_Serie.Text = ""
                Exit Sub
            End If
            If Me.txt_Numero_Serie.Text = txt_DescCampo Then Exit Sub
            If Trim(Me.txt_Numero_Serie.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Numero_Serie, "Descrição do Numero de Série é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Numero_Serie, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Data_Validade_GotFocus(sender As Object, e As EventArgs) Handles txt_Data_Validade.GotFocus
        Call ComFocus(txt_Data_Validade, "Data de Validade.", 0)
    End Sub

    Private Sub txt_Data_Validade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Data_Validade.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Data_Validade_LostFocus(sender As Object, e As EventArgs) Handles txt_Data_Validade.LostFocus
        Call SemFocus(txt_Data_Validade, 1)
    End Sub

    ''' <summary>
    ''' A blank validity passes here, and Gravar's IsDate check catches it later. A non-blank value
    ''' goes through Format_Data, and a False result keeps focus. Any parseable date is then
    ''' compared with the server's current date, and an earlier date is marked and keeps focus.
    ''' </summary>
    Private Sub txt_Data_Validade_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Data_Validade.Validating
        Try
            If Trim(Me.txt_Data_Validade.Text) <> "" Then
                If Format_Data(Me.txt_Data_Validade, Me.txt_Data_Validade.Text) = False Then
                    e.Cancel = True
                Else
                    Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Data_Validade, "")
                End If

                If IsDate(Me.txt_Data_Validade.Text) = True Then
                    ' The text is passed straight to DateTime.Compare, which relies on VB's
                    ' implicit string-to-date conversion in the current culture.
                    If DateTime.Compare(Me.txt_Data_Validade.Text, Busca_DataHora_Servidor(1)) < 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Data_Validade, "A Data de Validade não pode ser menor da data atual.")
                        e.Cancel = True
                    End If
                End If
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Horas_Apos_Revisao_GotFocus(sender As Object, e As EventArgs) Handles txt_Horas_Apos_Revisao.GotFocus
        Call ComFocus(txt_Horas_Apos_Revisao, "Horas Após Revisão.", 0)
    End Sub

    Private Sub txt_Horas_Apos_Revisao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Horas_Apos_Revisao.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Horas_Apos_Revisao_LostFocus(sender As Object, e As EventArgs) Handles txt_Horas_Apos_Revisao.LostFocus
        Call SemFocus(txt_Horas_Apos_Revisao, 1)
    End Sub

    ''' <summary>
    ''' Same rules as the total hours: blank is marked, and a False from Format_Hora keeps focus.
    ''' </summary>
    Private Sub txt_Horas_Apos_Revisao_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Horas_Apos_Revisao.Validating
        Try
            If Trim(Me.txt_Horas_Apos_Revisao.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Apos_Revisao, "O Total de Hora Apos Revisão é Obrigatório.")
                Me.txt_Horas_Apos_Revisao.Text = ""
                Exit Sub
            End If

            If Trim(Me.txt_Horas_Apos_Revisao.Text) <> "" Then
                If Format_Hora(Me.txt_Horas_Apos_Revisao, Me.txt_Horas_Apos_Revisao.Text) = False Then
                    e.Cancel = True
                End If
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Fabricante_Motor_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Fabricante_Motor.GotFocus
        Call ComFocus(txt_Fabricante_Motor, "Nome do Fabricante do Motor.", 1)
    End Sub

    Private Sub txt_Fabricante_Motor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Fabricante_Motor.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Fabricante_Motor_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Fabricante_Motor.LostFocus
        Call SemFocus(txt_Fabricante_Motor, 1)
    End Sub

    Private Sub txt_Fabricante_Motor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Fabricante_Motor.KeyDown
        Try
            ' The search key opens the engine maker lookup.
            If e.KeyCode = Cd_Campo_Pesq Then
                btn_Fabricante_Motor_Click(sender, e)
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup as the aircraft supplier: the code must be an entity flagged as a supplier. The
    ''' name goes to the engine maker label.
    ''' </summary>
    Private Sub txt_Fabricante_Motor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Fabricante_Motor.Validating
        Try
            If Trim(Me.txt_Fabricante_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante_Motor, "O Código da Fabricante do Motor é Obrigatório.")
                lbl_Fabricante_Motor.Text = ""
                Exit Sub
            End If

            If Me.txt_Fabricante_Motor.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(Me.txt_Fabricante_Motor.Text) = True Then
                Dim TbPesquisa As New ADODB.Recordset
                Dim Ds_Sql As String

                With TbPesquisa
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    Ds_Sql = "SELECT CD_ENTIDADE, DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & Me.txt_Fabricante_Motor.Text & " AND X_FORNECEDOR = 1"

                    .Open(Ds_Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    Ds_Sql = ""

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante_Motor, "Nenhum Tipo de Documento com este Código")
                        e.Cancel = True
                    Else
                        Me.lbl_Fabricante_Motor.Text = .Fields.Item("DS_ENTIDADE").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante_Motor, "")
                    End If
                    .Close()
                End With

                TbPesquisa = Nothing
            Else
                lbl_Fabricante_Motor.Text = ""

                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Fabricante_Motor, "Código do Fabricante é Obrigatório.")
            End If

        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Fabricante_Motor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Fabricante_Motor.Click
        Try
            ' The "_Fabricante_Motor" suffix makes the shared entity search fill this field and
            ' not the aircraft supplier.
            frm_Nome = Me.Name & "_Fabricante_Motor"
            Call Centra_Pesquisa(frm_PesqEntidades, "frm_Fornecedor")
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Modelo_Motor_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Modelo_Motor.GotFocus
        Call ComFocus(txt_Modelo_Motor, "Descrição do Modelo do Motor.", 0)
    End Sub

    Private Sub txt_Modelo_Motor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Modelo_Motor.KeyPress
        ' Letras filters the engine model text.
        e.KeyChar = Letras(e.KeyChar)
    End Sub

    Private Sub txt_Modelo_Motor_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Modelo_Motor.LostFocus
        Call SemFocus(txt_Modelo_Motor, 1)
    End Sub

    Private Sub txt_Modelo_Motor_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Modelo_Motor.Validating
        Try
            If Trim(Me.txt_Modelo_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo_Motor, "O Modelo do Motor é Obrigatório.")
                Me.txt_Modelo_Motor.Text = ""
                Exit Sub
            End If

            If Me.txt_Modelo_Motor.Text = txt_DescCampo Then Exit Sub

            If Trim(Me.txt_Modelo_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo_Motor, "Descrição do Modelo do Motor é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Modelo_Motor, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Horas_Totais_Motor_GotFocus(sender As Object, e As EventArgs) Handles txt_Horas_Totais_Motor.GotFocus
        Call ComFocus(txt_Horas_Totais_Motor, "Total de Horas do Motor.", 0)
    End Sub

    Private Sub txt_Horas_Totais_Motor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Horas_Totais_Motor.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Horas_Totais_Motor_LostFocus(sender As Object, e As EventArgs) Handles txt_Horas_Totais_Motor.LostFocus
        Call SemFocus(txt_Horas_Totais_Motor, 1)
    End Sub

    ''' <summary>
    ''' Same rules as the other hour fields, applied to the engine's total hours.
    ''' </summary>
    Private Sub txt_Horas_TotaiS_Motor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Horas_Totais_Motor.Validating
        Try
            If Trim(Me.txt_Horas_Totais_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Horas_Totais_Motor, "O Total de Hora do Motor é Obrigatório.")
                Me.txt_Horas_Totais_Motor.Text = ""
                Exit Sub
            End If

            If Trim(Me.txt_Horas_Totais_Motor.Text) <> "" Then
                If Format_Hora(Me.txt_Horas_Totais_Motor, Me.txt_Horas_Totais_Motor.Text) = False Then
                    e.Cancel = True
                End If
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Serie_Motor_GotFocus(sender As Object, e As EventArgs) Handles txt_Serie_Motor.GotFocus
        Call ComFocus(txt_Serie_Motor, "Descrição do Número de Série.", 0)
    End Sub

    Private Sub txt_Serie_Motor_LostFocus(sender As Object, e As EventArgs) Handles txt_Serie_Motor.LostFocus
        Call SemFocus(txt_Serie_Motor, 1)
    End Sub

    ''' <summary>
    ''' This field has no KeyPress filter, so unlike the aircraft series it takes any characters.
    ''' Blank is marked and an unchanged value is skipped.
    ''' </summary>
    Private Sub txt_Serie_Motor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_Serie_Motor.Validating
        Try
            If Trim(Me.txt_Serie_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Serie_Motor, "A Série do Motor é Obrigatório.")
                Me.txt_Serie_Motor.Text = ""
                Exit Sub
            End If
            If Me.txt_Serie_Motor.Text = txt_DescCampo Then Exit Sub
            If Trim(Me.txt_Serie_Motor.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Serie_Motor, "Descrição do Numero de Série do Motor é Obrigatório.")
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, Me.txt_Serie_Motor, "")
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the last field acts as save. SuppressKeyPress keeps the Enter from also being
    ''' handled as a key press. An unsaved record is saved at once. A stored record in new or edit
    ''' mode gets a save prompt, with No as the default, for users with alter rights.
    ''' </summary>
    Private Sub txt_Serie_Motor_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Serie_Motor.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                e.SuppressKeyPress = True

                If IsNumeric(Me.lbl_Cod.Text) = False Then
                    Call Gravar(0)
                    ' If the save was rejected, lbl_Cod is still not numeric and nothing else
                    ' happens.
                    If IsNumeric(Me.lbl_Cod.Text) = False Then Exit Sub
                Else
                    If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                        If btn_Editar.Enabled = False Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Call Gravar(0)
                            End If
                        End If
                    End If
                End If
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

End Class
