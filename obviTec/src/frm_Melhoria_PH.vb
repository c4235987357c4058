Imports System.Data.OleDb
Imports ADODB
Imports System.ComponentModel
''' <summary>
''' A single form edits one header row of DBO.TBL_CEREAIS_PH, a product code plus a moisture grade,
''' and the pH intervals in DBO.TBL_CEREAIS_PH_ITENS that belong to it through CD_PH. The header is
''' read and written with ADODB recordsets, and the intervals with an OleDb DataSet shown in a bound
''' grid. Toolbar buttons send the form's shortcut keys, so most actions end up in
''' frm_Melhoria_PH_KeyDown. From there they reach Novo, Gravar, Localizar, Excluir, Alterar,
''' Cancelar and Relatorio.
''' </summary>
Public Class frm_Melhoria_PH
    ''' <summary>
    ''' TbFrPagto holds the header row and keeps its state between calls. Localizar opens it on the
    ''' view DBO.SEL_CEREAIS_PH for the record shown. Gravar opens it on an empty selection only
    ''' when it is closed. Novo(2) and FormClosed close it. Gravar's Update and AddNew therefore act
    ''' on whichever of these is open at that moment.
    ''' </summary>
    Dim TbFrPagto As New ADODB.Recordset
    ''' <summary>
    ''' TbPermissoes is opened once by Get_Permissao_User at load and stays open until FormClosed.
    ''' Controla_Botoes, Relatorio, FormClosing and the search shortcut read its X_INCLUIR,
    ''' X_ALTERAR and X_EXCLUIR flags directly, so each of them needs it open on a current row.
    ''' </summary>
    Dim TbPermissoes As New ADODB.Recordset
    ''' <summary>
    ''' Ds_Intervalos holds the interval rows of the record on screen in the table
    ''' TBL_CEREAIS_PH_ITENS. Bs_Intervalos binds that table to both dgv_Intervalos and Nav_Bar, so
    ''' the grid and the navigator share one current position.
    ''' </summary>
    Dim Ds_Intervalos As New DataSet
    Dim Bs_Intervalos As New BindingSource
    ''' <summary>
    ''' Dt_Adapter is replaced on every Localizar and Novo with a new adapter built on that load's
    ''' SELECT. Gravar later builds its insert, update and delete commands from that SELECT, so it
    ''' always writes back the table of the record most recently loaded.
    ''' </summary>
    Dim Dt_Adapter As OleDbDataAdapter

    ''' <summary>
    ''' Vetor_Dados_Atual and Vetor_Dados_Anterior are snapshots of the screen taken by
    ''' Carrega_Vetor_Dados_Tela. A one-element array marks "no baseline yet", and
    ''' Controla_Botoes(4) only passes the pair on when the previous snapshot is longer than one
    ''' element.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    Dim Vetor_Dados_Anterior(0) As String

#Region "MANEIRA DE CARREGAR A PERMISSAO"
    ' Esta é a maneira como devera ser carregado a permissao do usuario.
    Private Function Get_Permissao_User() As Byte
        ' The rights row is looked up by this form's Name and the global Codigo_Usuario, and the
        ' recordset is left open for the rest of the form's life. The function never sets a return
        ' value, so callers only rely on its side effects. The flags are read without an EOF
        ' check, so if the query finds no row the Catch handles it.
        Try

            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            ' DoEvents lets the status bar repaint before the query blocks the UI thread. The same
            ' pattern is used before each slow step in this form.
            Application.DoEvents()

            Dim wsql As String

            With TbPermissoes
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient

                wsql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"
                .Open(wsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                wsql = String.Empty

                ' This applies the same all-three-false test that Controla_Botoes uses to lock the
                ' screen. Here it only marks the title as read-only.
                If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                    Me.Text = Me.Text + " - SOMENTE LEITURA"
                End If
            End With

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function
#End Region
    Private Sub Carrega_Imagens()
        Try
            ' Images are taken by position from the shared frm_Principal.img_Menus list, so
            ' reordering that list changes the icon on every button here.
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            Me.btn_Novo.Image = frm_Principal.img_Menus.Images(0)
            Me.btn_Editar.Image = frm_Principal.img_Menus.Images(1)
            Me.btn_Excluir.Image = frm_Principal.img_Menus.Images(2)
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Imprimir.Image = frm_Principal.img_Menus.Images(4)
            Me.btn_Salvar.Image = frm_Principal.img_Menus.Images(5)
            Me.btn_Cancelar.Image = frm_Principal.img_Menus.Images(6)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images(56)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)

        Catch Ex As Exception
            ' Unlike the other handlers in this form, a failure here only shows Err.Description
            ' and does not go through Trata_Erros.
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Comando 1 puts the screen into new-record mode, 3 into edit mode and 4 into view mode after
    ''' a load or save. Any other value only updates the status text. A user without any of the
    ''' three rights gets a disabled screen whatever Comando is passed.
    ''' </summary>
    Private Sub Controla_Botoes(Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False : btn_Salvar.Enabled = False : btn_Editar.Enabled = False : btn_Excluir.Enabled = False
            Else

                ' Inside each case the X_ flags decide which buttons open up, so two users can see
                ' different buttons in the same mode.
                Select Case Comando
                    Case 1 'ADICIONAR NOVO

                        ' GERENCIAR PERMITIR INCLUIR NOVO CADASTRO.
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If

                        ' Both snapshots are reset to one element, so the first Controla_Botoes(4)
                        ' after a new record only sets the baseline and logs nothing for the blank
                        ' screen.
                        Vetor_Dados_Atual = New String(0) {}
                        Vetor_Dados_Anterior = New String(0) {}

                        btn_Novo.Enabled = False : btn_Editar.Enabled = False : btn_Cancelar.Enabled = True
                        btn_Novo_Intervalo.Enabled = True : btn_Excluir_Intervalo.Enabled = True
                        ' The pH boxes stay disabled until the header has a code. Intervals need
                        ' CD_PH, which only exists after the first Gravar.
                        txt_PHInicial.Enabled = False
                        txt_PHFinal.Enabled = False

                        frm_Principal.ErrorProvider.Clear()

                    ' Without X_ALTERAR this case changes nothing, so the screen stays in view
                    ' mode.
                    Case 3 'ALTERAR CADASTRO
                        ' GERENCIAR PERMITIR ALTERAR CADASTRO.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then

                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True : btn_Editar.Enabled = False
                            btn_Novo_Intervalo.Enabled = True : btn_Excluir_Intervalo.Enabled = True

                            If TbPermissoes.Fields("X_EXCLUIR").Value = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If

                            btn_Cancelar.Enabled = True

                        End If
                    ' Habilita_Campo disables everything first, and then the two pH boxes are
                    ' re-enabled below. In view mode they can still be typed into, and their
                    ' Validating handlers write into the current grid row.
                    Case 4 'COMANDO DE CONTROLE DOS BOTOES ADICIONAR, EDITAR E EXCLUIR 

                        Call Habilita_Campo(Campo_Desabilitado, Me)

                        ' GERENCIAR GRAVACAO LOGO DEPOIS DO CANCELAMENTO SEM PERMITIR INCLUIR NOVO CADASTRO.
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

                        btn_Excluir.Enabled = False : btn_Novo_Intervalo.Enabled = False : btn_Excluir_Intervalo.Enabled = False : btn_Cancelar.Enabled = False
                        ' Only txt_PHInicial and txt_PHFinal are switched back on here;
                        ' txt_NrCorrecao is left as Habilita_Campo set it.
                        txt_PHInicial.Enabled = True : txt_PHFinal.Enabled = True

                        frm_Principal.ErrorProvider.Clear()

                        ' Gravar calls this case and then calls Localizar, which calls it again.
                        ' The edited screen is therefore compared with the snapshot from the
                        ' earlier load, and only then does it become the new baseline. Example:
                        ' load a record (baseline set), change the moisture grade, save, and
                        ' Grava_Vetor_Dados_Tela receives the new and old values for lbl_Cod.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Call Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_PH_ITENS", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        Vetor_Dados_Anterior = Vetor_Dados_Atual

                End Select
            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The report is filtered by lbl_Cod, so the record has to exist in the database first. An
    ''' unsaved record is saved, and an edit in progress can be saved first.
    ''' </summary>
    Private Sub Relatorio()
        Try
            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar(0)
                ' Gravar leaves lbl_Cod non-numeric when validation fails or Salvar is disabled,
                ' and then no report is produced.
                If Not IsNumeric(lbl_Cod.Text) Then Exit Sub
            Else
                ' A disabled Editar button means the record is currently in edit mode, so the
                ' prompt only shows while changes may be pending.
                If TbPermissoes.Fields("X_ALTERAR").Value = True AndAlso btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            ' Ds_Formula_Relatorio is a shared global that is read when the report is built, which
            ' is why it is set just before Centra_Relatorio.
            Ds_Formula_Relatorio = "{DBO.SEL_CEREAIS_PH.CD_PH} = " & lbl_Cod.Text
            Call Centra_Relatorio("rel_Cereais_PH.lay", "RELAÇÃO DE TABELAS DE MELHORIAS DE PH CADASTRADAS.", "Relatório de Tabelas de Melhorias de PH Cadastradas", False)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Alterar()
        Try
            ' Somente iniciar a gravacao, caso seja permitido alterar.
            If btn_Editar.Enabled = False Then Exit Sub

            ' The focus move is guarded because Habilita_Campo may have left txt_Produto disabled.
            Call Controla_Botoes(3)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Cancelar()
        Try
            ' A saved record is re-read from the database, which drops unsaved edits to the header
            ' and the grid. An unsaved one is simply cleared back to new-record mode.
            If IsNumeric(lbl_Cod.Text) Then
                ' Codigo_Pesquisado is the global that Localizar reads for the key and then resets
                ' to 0.
                Codigo_Pesquisado = lbl_Cod.Text
                Call Localizar()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Excluir()
        Try

            ' Somente iniciar a gravacao, caso seja permitido alterar.
            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            ' A numeric lbl_Cod means the record exists in the database. Otherwise there is only
            ' an unsaved screen to discard.
            If IsNumeric(lbl_Cod.Text) Then

                ' DefaultButton2 makes No the default, so pressing Enter does not delete.
                If MsgBox("Confirma Exclusão da Tabela de PH : " & txt_NrGrau_Umidade.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
                    Exit Sub
                End If
                ' Every interval of the table goes in one statement: a recordset of CD_PH alone holds no key
                ' of each interval to delete it by.
                Dim Cmd As New ADODB.Command
                ' The items are deleted before the header whose CD_PH they carry. CInt fails on a
                ' code outside the Integer range, and that failure goes to the Catch before
                ' anything is deleted.
                Cmd.ActiveConnection = CnBanco
                Cmd.CommandText = "DELETE FROM DBO.TBL_CEREAIS_PH_ITENS WHERE (CD_PH = ?)"
                Cmd.Parameters.Append(Cmd.CreateParameter("CD_PH", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , CInt(lbl_Cod.Text)))
                Cmd.Execute()
                CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_PH WHERE (CD_PH = " & lbl_Cod.Text & ")")

            Else
                If MsgBox("Cancelar Cadastro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            End If

            ' Novo(2) closes TbFrPagto so it no longer points at the deleted row. The next Gravar
            ' then opens the empty selection and adds a new row.
            Call Novo(2)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Comando 0 switches the buttons back to view mode after saving. Each path ends by reloading
    ''' the record through Localizar, either the saved one or an existing duplicate.
    ''' </summary>
    Private Sub Gravar(Comando As Byte)
        Try
            ' Somente iniciar a gravacao, caso seja permitido alterar.
            If btn_Salvar.Enabled = False Then Exit Sub

            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' Both required fields are checked before testing the ErrorProvider, so every missing
            ' field is flagged in one pass rather than one per attempt.
            If Not IsNumeric(txt_Produto.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            End If
            If Not IsNumeric(txt_NrGrau_Umidade.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrGrau_Umidade, "Grau de Umidade é Obrigatório.")
            End If

            ' Verifica_ErrorProvider also sees errors left by other validators, such as an unknown
            ' product code from txt_Produto_Validating.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim Id_Localizado As String

            ' The duplicate check only runs for a new header. The pair of material and moisture
            ' grade identifies a table. The comma is swapped for a dot so that text such as
            ' "14,50" is compared as the literal '14.50'.
            If Not IsNumeric(lbl_Cod.Text) Then
                Id_Localizado = Busca_Campo_Tabela("CD_PH", "TBL_CEREAIS_PH", "CD_MATERIAL= " & txt_Produto.Text & " AND NR_GRAU_UMIDADE = '" & Replace(txt_NrGrau_Umidade.Text, ",", ".") & "'")
                If IsNumeric(Id_Localizado) Then
                    MsgBox("Tabela de PH já Cadastrada.", MsgBoxStyle.Information, My.Application.Info.Title)
                    ' Instead of adding a second row, the existing table is loaded, and the typed
                    ' values on screen are replaced by it.
                    Codigo_Pesquisado = Id_Localizado
                    Call Localizar()
                    Exit Sub
                End If
            End If

            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Iniciando Gravação."

            With TbFrPagto
                ' The recordset is opened only when closed. After Localizar it is still open on
                ' the loaded row of the view, and the field writes below update that row.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    '(CD_PH, CD_MATERIAL, NR_GRAU_UMIDADE, DT_CADASTRO, CD_USUARIO, DT_ATUALIZACAO, CD_USUARIOAT)
                    Dim Wsql As String = "SELECT * FROM DBO.TBL_CEREAIS_PH WHERE (CD_PH = 0)"
                    .Open(Wsql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                    Wsql = String.Empty
                End If

                ' CD_USUARIO records who created the row and is only set on insert. CD_USUARIOAT
                ' and DT_ATUALIZACAO change on every save.
                If Not IsNumeric(lbl_Cod.Text) Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                End If
                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("CD_MATERIAL").Value = txt_Produto.Text
                .Fields("NR_GRAU_UMIDADE").Value = txt_NrGrau_Umidade.Text
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                .Update()
            End With

            ' EndEdit pushes a cell or row still being edited in the grid into the DataTable.
            ' Without it HasChanges could be False and the last interval would not be written.
            Bs_Intervalos.EndEdit()
            If Ds_Intervalos.HasChanges = True Then
                ' Creating the command builder attaches it to Dt_Adapter, so Update can generate
                ' INSERT, UPDATE and DELETE from the adapter's SELECT for every added, changed or
                ' removed row.
                Dim Cmd As New OleDbCommandBuilder(Dt_Adapter)
                Dim Alteracoes As DataTable = Ds_Intervalos.Tables("TBL_CEREAIS_PH_ITENS").GetChanges
                'se o Evento RowUpdating não estiver codificado então você pode usar essa estrutura para fazer a atualização
                'do banco de dados
                Dt_Adapter.Update(Ds_Intervalos.Tables("TBL_CEREAIS_PH_ITENS"))
            End If

            frm_Principal.sta_Menu.Items.Item(0).Text = "Gravação Concluída com Sucesso."

            ' FAZER ESTA VALIDACAO ANTES DA MENSAGEM, QUANDO FOR EDICAO DE CADASTRO NAO EXISTENTE.
            If Comando = 0 Then
                Call Controla_Botoes(4)
            End If

            ' A new header only gets its code after the Update, through Busca_Identity on the
            ' table.
            If Not IsNumeric(lbl_Cod.Text) Then
                lbl_Cod.Text = Busca_Identity("TBL_CEREAIS_PH")
            End If

            ' Reloading refills both the header and the grid from the database, so the screen
            ' shows what was actually stored.
            Codigo_Pesquisado = lbl_Cod.Text
            Call Localizar()

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            ' CancelUpdate drops pending field changes on the recordset, so a failed save does not
            ' leave them to be written by the next Update.
            TbFrPagto.CancelUpdate()
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Localizar()
        Try
            ' Zero means no record was chosen, for example when the search closes without a pick,
            ' and then the screen is left as it is.
            If Codigo_Pesquisado = 0 Then Exit Sub
            Call Type_Cast(Me)
            frm_Principal.sta_Menu.Items.Item(0).Text = "Aguarde... Buscando Registro."

            Dim Wsql As String

            With TbFrPagto
                ' The recordset is closed and reopened on the view so that it holds exactly the
                ' requested row. Gravar then updates this row.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then
                    .Close()
                End If
                Wsql = "SELECT * FROM DBO.SEL_CEREAIS_PH WHERE (CD_PH = " & Codigo_Pesquisado & ")"
                .Open(Wsql, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                ' The global is reset at once, so a later Shown or search does not reload a stale
                ' code.
                Codigo_Pesquisado = 0
                Wsql = String.Empty

                ' Each field is copied only when its value has the expected type, so a null column
                ' leaves the control as Type_Cast left it. With no matching row the Fields access
                ' fails and the Catch handles it.
                If IsNumeric(.Fields("CD_PH").Value) Then lbl_Cod.Text = .Fields("CD_PH").Value
                If IsNumeric(.Fields("CD_MATERIAL").Value) Then txt_Produto.Text = .Fields("CD_MATERIAL").Value
                If Not IsDBNull(.Fields("NR_GRAU_UMIDADE").Value) Then txt_NrGrau_Umidade.Text = .Fields("NR_GRAU_UMIDADE").Value
                If IsDate(.Fields("DT_CADASTRO").Value) Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                Application.DoEvents()
                If Not IsDBNull(.Fields("DS_LOGIN").Value) Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If Not IsDBNull(.Fields("DS_LOGINAT").Value) Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value
                If Not IsDBNull(.Fields("DS_MATERIAL").Value) Then lbl_Produto.Text = .Fields("DS_MATERIAL").Value
            End With

            ' The table is cleared first so that Fill does not add this record's intervals to
            ' those of the previous record.
            Ds_Intervalos.Clear()
            ' lbl_Cod is used here because Codigo_Pesquisado was already reset to 0 above.
            Wsql = "SELECT * FROM DBO.TBL_CEREAIS_PH_ITENS WHERE (CD_PH = " & lbl_Cod.Text & ")"

            frm_Principal.st_Status.Text = "Aguarde... Descarregando Intervalos."
            Application.DoEvents()
            Call Loading_Inicia()

            ' The OleDb adapter is given the ADODB connection's connection string and manages its
            ' own connection for Fill and Update.
            Dt_Adapter = New OleDbDataAdapter(Wsql, CnBanco.ConnectionString)
            Dt_Adapter.Fill(Ds_Intervalos, "TBL_CEREAIS_PH_ITENS")
            Bs_Intervalos.DataSource = Ds_Intervalos
            Bs_Intervalos.DataMember = Ds_Intervalos.Tables("TBL_CEREAIS_PH_ITENS").TableName

            Nav_Bar.BindingSource = Bs_Intervalos
            dgv_Intervalos.DataSource = Bs_Intervalos

            ' The text boxes are filled from the grid's current row, which is the first interval
            ' after a fresh bind.
            If dgv_Intervalos.RowCount = 0 Then
                frm_Principal.st_Status.Text = "Nenhum Registro Localizado."
            Else
                dgv_Intervalos.Focus()
                If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value) Then txt_PHInicial.Text = dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value
                If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value) Then txt_PHFinal.Text = dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value
                If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value) Then txt_NrCorrecao.Text = dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value
            End If
            Call Loading_Fim()

            Wsql = String.Empty

            ' txt_DescCampo keeps the active control's loaded text. The Validating handlers
            ' compare against it to skip values the user did not change.
            txt_DescCampo = Me.ActiveControl.Text
            Call Controla_Botoes(4)
            frm_Principal.sta_Menu.Items.Item(0).Text = "Pronto."
        Catch ex As Exception
            ' Loading_Fim is repeated in the Catch so the loading indicator started above is
            ' closed even when the load fails.
            Call Loading_Fim()
            frm_Principal.sta_Menu.Items.Item(0).Text = "Pronto."
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Comando 0 comes from the shortcut, the button or form load, and may offer to save pending
    ''' edits. Comando 2 comes from Excluir and also closes the header recordset. Every call ends
    ''' with the screen in new-record mode and an empty interval table bound to the grid.
    ''' </summary>
    Private Sub Novo(Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            ' With Comando 0, a disabled Novo button means the user may not insert, and the method
            ' stops before clearing anything.
            If Comando = 0 Then     ' COMANDO 0 => SE LIGOU PELO MENU NOVO OU TECLA DE ATALHO NOVO

                ' VERIFICA SE BOTAO NOVO ESTA DESABILITADO, SE SIM NAO PERMITIR ADICIONAR NOVO
                If btn_Novo.Enabled = False Then Exit Sub

                ' SE BOTAO EDITAR ESTIVER DESABILITADO, QUER DIZER QUE TEM DADOS EM ALTERACAO
                ' PERGUNTAR, CASO SIM, EFETUAR GRAVACAO.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            ' Comando 2, fecha o recordset se estiver aberto
            If Comando = 2 Then
                ' Closing TbFrPagto makes the next Gravar open the empty selection and add a new
                ' row.
                If TbFrPagto.State = ADODB.ObjectStateEnum.adStateOpen Then
                    TbFrPagto.Close()
                End If
            End If

            Call Type_Cast(Me)
            Call Controla_Botoes(1)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()

            Ds_Intervalos.Clear()

            ' CD_PH = 0 loads no rows but gives the DataTable its columns. The grid can then show
            ' headers, and btn_Novo_Intervalo_Click can add rows to it.
            Dim Wsql As String = "SELECT * FROM DBO.TBL_CEREAIS_PH_ITENS WHERE (CD_PH = 0)"

            frm_Principal.st_Status.Text = "Aguarde... Descarregando Intervalos."
            Application.DoEvents()
            Call Loading_Inicia()

            Dt_Adapter = New OleDbDataAdapter(Wsql, CnBanco.ConnectionString)
            Dt_Adapter.Fill(Ds_Intervalos, "TBL_CEREAIS_PH_ITENS")
            Bs_Intervalos.DataSource = Ds_Intervalos
            Bs_Intervalos.DataMember = Ds_Intervalos.Tables("TBL_CEREAIS_PH_ITENS").TableName

            Nav_Bar.BindingSource = Bs_Intervalos
            dgv_Intervalos.DataSource = Bs_Intervalos

            If dgv_Intervalos.RowCount = 0 Then
                frm_Principal.st_Status.Text = "Nenhum Registro Localizado."
            Else
                dgv_Intervalos.Focus()
            End If
            Call Loading_Fim()

            Wsql = String.Empty
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The grid must have at least seven columns, or the Catch is reached. Columns 0 to 3 get
    ''' centred headers and 4 to 6 right-aligned ones.
    ''' </summary>
    Private Sub Alinha_Header()
        Try

            dgv_Intervalos.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Intervalos.Columns.Item(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Intervalos.Columns.Item(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Intervalos.Columns.Item(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Intervalos.Columns.Item(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Intervalos.Columns.Item(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Intervalos.Columns.Item(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Load calls this after Novo has bound the grid, so the indexed columns already exist.
            ' Turning auto-generation off afterwards keeps those columns and their alignment when
            ' Localizar and Novo rebind the source.
            dgv_Intervalos.AutoGenerateColumns = False

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Formata_Campos()
        Try

            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' Formata Para Gravar
            If Not IsNumeric(txt_PHInicial.Text) Then txt_PHInicial.Text = 0
            If Not IsNumeric(txt_PHFinal.Text) Then txt_PHFinal.Text = 0
            If Not IsNumeric(txt_NrCorrecao.Text) Then txt_NrCorrecao.Text = 0
            If Not IsNumeric(txt_NrGrau_Umidade.Text) Then txt_NrGrau_Umidade.Text = 0

            ' After the blanks are turned into 0, "Standard" gives two decimals with group
            ' separators in the current culture. For example, 7 becomes 7.00 and 0.5 becomes 0.50.
            ' The Validating handlers depend on this to make CDbl and the text comparisons see one
            ' consistent form.
            txt_PHInicial.Text = Format(txt_PHInicial.Text, "Standard")
            txt_PHFinal.Text = Format(txt_PHFinal.Text, "Standard")
            txt_NrCorrecao.Text = Format(txt_NrCorrecao.Text, "Standard")
            txt_NrGrau_Umidade.Text = Format(txt_NrGrau_Umidade.Text, "Standard")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_Melhoria_PH_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Both recordsets are closed only when open, because calling Close on a closed ADODB
            ' recordset raises an error.
            If TbFrPagto.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbFrPagto.Close()
            End If
            TbFrPagto = Nothing

            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then
                TbPermissoes.Close()
            End If
            TbPermissoes = Nothing

            Call Libera_Form(Me)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_Melhoria_PH_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            ' NA X_Alterar entra, caso seja usuário com permissão a editar registro
            ' ou tambem na gravação do primeiro registro de um novo cadastro
            If TbPermissoes.Fields("X_Alterar").Value = True Then

                ' SE O CODIGO NAO ESTIVER DESABITADO, QUER DIZER QUE TEM REGISTRO PENDENTE DE GRAVACAO
                If btn_Editar.Enabled = False Then
                    ' DefaultButton3 makes Cancel the default, so pressing Enter keeps the form
                    ' open.
                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel + MsgBoxStyle.DefaultButton3, My.Application.Info.Title)
                        Case MsgBoxResult.Cancel
                            e.Cancel = True
                            Exit Sub
                        Case MsgBoxResult.Yes
                            ' CASO USUARIO QUEIRA GRAVAR, CHAMA ROTINA DE GRAVAR.
                            Call Gravar(0)
                            ' After saving, the jump skips the other cases and goes to the error
                            ' check. A save that failed validation still leaves errors there.
                            GoTo Prosseguir_Fechamento
                        Case MsgBoxResult.No
                            ' Clearing the provider here makes the check at Prosseguir_Fechamento
                            ' return False, so choosing No lets the form close.
                            frm_Principal.ErrorProvider.Clear()
                            ' **** PARA EVITAR PERGUNTAR DUAS VEZES AO USUARIO - IMPORTANTE NÃO REMOVER *****
                            ' CASO USUÁRIO QUEIRA SIMPLESMENTE SAIR, VERIFICA CODEMDI PARA LIBERAR MEMORIA.
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Dispose()
                            End If
                    End Select
                End If
Prosseguir_Fechamento:

                ' Leftover validation errors cancel the close, so the user has to fix them before
                ' leaving. Users without X_Alterar never reach this check.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each toolbar button sends one of these shortcut keys, so the button and the keyboard share
    ''' one branch per action. Every branch requires Shift to be up.
    ''' </summary>
    Private Sub frm_Melhoria_PH_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' ADICIONAR NOVO (CTRL + N)
            If e.KeyCode = Cd_Novo And e.Shift = False Then      'CTRL + N

                ' Handled stays False, so the key still reaches the control that has focus.
                e.Handled = False
                Call Novo(0)
                If txt_Produto.Enabled = True Then txt_Produto.Focus()

                ' SALVAR
            ElseIf e.KeyCode = Cd_Salvar And e.Shift = False Then

                e.Handled = False
                Call Gravar(0)

                ' CLICA NO BOTAO PESQUISAR(CTRL + L)
            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = False Then

                e.Handled = False

                ' SE EDITAR BOTAO FOR FALSE, EXISTEM DADOS NO CAMPO.
                ' PERGUNTAR SE USUARIO DESEJA SALVAR REGISTRO.
                If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                    If btn_Editar.Enabled = False Then
                        If Verifica_Localizar(lbl_Cod.Text, "TBL_CEREAIS_PH", "CD_PH", 0) Then
                            If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.Yes Then
                                Call Gravar(0)
                            Else
                                frm_Principal.ErrorProvider.Clear()
                            End If
                        End If
                    End If
                End If

                ' Pending errors, including ones left by a declined save whose errors were not
                ' cleared, stop the search from opening.
                If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                    Exit Sub
                End If

                ' frm_Nome tells the search form which form opened it.
                frm_Nome = Me.Name

                Call Centra_Pesquisa(frm_PesqMelhoria_PH, Me.Name)

                ' Localizar only reloads if Codigo_Pesquisado is non-zero when the search returns.
                Call Localizar()


                ' IMPRIMIR (CTRL + I)
            ElseIf e.KeyCode = Cd_Imprimir And e.Shift = False Then

                e.Handled = False
                Call Relatorio()

                ' ALTERAR (CTRL + A)
            ElseIf e.KeyCode = Cd_Editar And e.Shift = False Then
                e.Handled = False
                Call Alterar()

                ' EXCLUIR (CTRL + SHIFT + E)
            ElseIf e.KeyCode = Cd_Excluir And e.Shift = False Then

                e.Handled = False
                Call Excluir()

                ' CANCELAR DADOS
            ElseIf e.KeyCode = Cd_Cancelar And e.Shift = False Then

                e.Handled = False
                ' Focus moves first so that the field being left runs its Validating before the
                ' screen is reset.
                If txt_Produto.Enabled = True Then txt_Produto.Focus()

                Call Cancelar()

                ' INFORMACOES DA TABELA (CTRL + ALT + I)
            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = False Then

                e.Handled = False
                Informacao_Tabelas(Me, "TBL_CEREAIS_PH", "SEL_CEREAIS_PH")

                ' SAIR (ALT + X)
            ElseIf e.KeyCode = Cd_Sair And e.Shift = False Then

                e.Handled = False
                Me.Close()

            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_Melhoria_PH_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' Enter_Tab receives every key press of the form, next to the Enter handling in
            ' ProcessDialogKey.
            Call Enter_Tab(Me, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_NrGrau_Umidade_GotFocus(sender As Object, e As EventArgs) Handles txt_NrGrau_Umidade.GotFocus
        Call ComFocus(txt_NrGrau_Umidade, "Grau de Úmidade.", 0)
    End Sub
    Private Sub txt_NrGrau_Umidade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrGrau_Umidade.KeyPress
        ' Whatever character NumerosD returns replaces the typed one, so this box only gets what
        ' NumerosD lets through.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_NrGrau_Umidade_LostFocus(sender As Object, e As EventArgs) Handles txt_NrGrau_Umidade.LostFocus
        Call SemFocus(txt_NrGrau_Umidade, 1)
    End Sub
    Private Sub txt_NrGrau_Umidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrGrau_Umidade.Validating
        ' Formatting comes first, so the comparison with txt_DescCampo and the lookup both see the
        ' two-decimal form.
        Call Formata_Campos()
        If txt_NrGrau_Umidade.Text <> txt_DescCampo Then
            If IsNumeric(txt_Produto.Text) And IsNumeric(txt_NrGrau_Umidade.Text) Then
                ' A moisture grade is only accepted if a discount table exists for the same
                ' material and grade. The comma-to-dot swap is the same as the one in Gravar's
                ' duplicate check.
                If IsNumeric(Busca_Campo_Tabela("CD_TABELA", "TBL_CEREAIS_TABELAS_DESCONTOS", "CD_MATERIAL= " & txt_Produto.Text & " AND NR_GRAU = '" & Replace(txt_NrGrau_Umidade.Text, ",", ".") & "'")) = False Then
                    MsgBox("Nenhuma Tabela de Descontos Cadastrada com os Dados Fornecidos.", MsgBoxStyle.Information, My.Application.Info.Title)
                    ' Focus goes back to the product, but e.Cancel is left False, so the bad grade
                    ' stays in the box.
                    txt_Produto.Focus()
                    Exit Sub
                End If
            End If
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_NrGrau_Umidade, "")

            ' For a new record, leaving the grade saves the header at once. It then queues the
            ' edit shortcut and opens the first interval. SendKeys only posts the keystroke, so
            ' Alterar runs from KeyDown after this handler returns. btn_Novo_Intervalo_Click
            ' meanwhile saves again and calls Alterar itself.
            If Not IsNumeric(lbl_Cod.Text) Then
                Call Gravar(0)
                SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
                Dim e1 As New System.EventArgs
                Call btn_Novo_Intervalo_Click(Me, e1)
                txt_PHInicial.Focus()
            End If
        End If
    End Sub
    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The change history is only offered for a record that exists, meaning a numeric lbl_Cod.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub
    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click
        Try
            ' The button only sends the Cd_Novo shortcut, and Novo(0) runs from the matching
            ' branch of frm_Melhoria_PH_KeyDown. The other toolbar buttons below work the same way
            ' with their own keys.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Only the search button sets frm_Chamou, so pressing the search shortcut directly
            ' leaves it as it was.
            frm_Chamou = Me.Name
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_Melhoria_PH_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The order matters. Permissions must be open before Novo(0) reaches Controla_Botoes,
            ' which reads TbPermissoes. Novo must bind the grid before Alinha_Header indexes its
            ' columns.
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Imagens()

            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            ' The header recordset gets its connection and a client cursor once here. Every later
            ' Open in Gravar and Localizar reuses these settings.
            With TbFrPagto
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With

            Call Novo(0)
            Call Alinha_Header()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_Melhoria_PH_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' When another form opens this one with frm_Nome set to "CHAMOU_CADASTRO" and a code
            ' in Codigo_Pesquisado, that record is loaded as soon as the form is shown.
            Select Case frm_Nome
                Case "CHAMOU_CADASTRO"
                    If Codigo_Pesquisado > 0 Then
                        Call Localizar()
                    End If
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_PHInicial_GotFocus(sender As Object, e As EventArgs) Handles txt_PHInicial.GotFocus
        Call ComFocus(txt_PHInicial, "Valor do PH Inicial.", 0)
    End Sub
    Private Sub txt_PHInicial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_PHInicial.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_PHInicial_LostFocus(sender As Object, e As EventArgs) Handles txt_PHInicial.LostFocus
        Call SemFocus(txt_PHInicial, 1)
    End Sub
    Private Sub txt_PHInicial_Validating(sender As Object, e As CancelEventArgs) Handles txt_PHInicial.Validating
        Try
            ' Emptied by Type_Cast while Localizar reloads the intervals: nothing of the user's to write into a row.
            If txt_PHInicial.Text = "" Then Exit Sub
            ' Formata_Campos turns any non-numeric box into 0.00, so the CDbl calls below always
            ' get a number.
            Call Formata_Campos()
            ' Without a current row, for example in an empty grid, there is nowhere to store the
            ' values.
            If dgv_Intervalos.CurrentRow Is Nothing Then Exit Sub
            '''' Aqui que gravo em Memoria
            dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value = txt_PHInicial.Text
            dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value = txt_NrCorrecao.Text
            ' The final pH is always derived as initial plus correction. For example, 7.00 + 0.50
            ' gives 7.5, which the second Formata_Campos shows as 7.50.
            txt_PHFinal.Text = CDbl(txt_PHInicial.Text) + CDbl(txt_NrCorrecao.Text)
            ' The row edited here is only kept in the DataSet; it reaches the database on the next
            ' Gravar.
            dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value = txt_PHFinal.Text
            Call Formata_Campos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_PHFinal_GotFocus(sender As Object, e As EventArgs) Handles txt_PHFinal.GotFocus
        Call ComFocus(txt_PHFinal, "Valor do PH Final.", 0)
    End Sub
    Private Sub txt_PHFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_PHFinal.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_PHFinal_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_PHFinal.KeyDown
    End Sub
    Private Sub txt_PHFinal_LostFocus(sender As Object, e As EventArgs) Handles txt_PHFinal.LostFocus
        Call SemFocus(txt_PHFinal, 1)
    End Sub
    ''' <summary>
    ''' This does the same write to the current row as the initial-pH handler. A typed final value
    ''' is replaced by initial + correction, so with 7.00 and 0.50 an entered 9 becomes 7.50.
    ''' </summary>
    Private Sub txt_PHFinal_Validating(sender As Object, e As CancelEventArgs) Handles txt_PHFinal.Validating
        Try
            ' Emptied by Type_Cast while Localizar reloads the intervals: nothing of the user's to write into a row.
            If txt_PHFinal.Text = "" Then Exit Sub
            Call Formata_Campos()
            If dgv_Intervalos.CurrentRow Is Nothing Then Exit Sub
            '''' Aqui que gravo em Memoria
            dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value = txt_PHInicial.Text
            dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value = txt_NrCorrecao.Text
            txt_PHFinal.Text = CDbl(txt_PHInicial.Text) + CDbl(txt_NrCorrecao.Text)
            dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value = txt_PHFinal.Text
            Call Formata_Campos()

            ' A Yes answer confirms the row and moves straight on to a new interval. A No answer
            ' sends focus back to the initial pH so the values can be corrected.
            If MsgBox("Confirma Inserir Dados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.No Then
                txt_PHInicial.Focus()
                Exit Sub
            End If

            Dim x As New EventArgs
            ' btn_Novo_Intervalo_Click also runs Gravar, so confirming an interval writes it and
            ' everything else pending to the database.
            Call btn_Novo_Intervalo_Click(Me, x)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try


    End Sub
    Private Sub txt_NrCorrecao_GotFocus(sender As Object, e As EventArgs) Handles txt_NrCorrecao.GotFocus
        Call ComFocus(txt_NrCorrecao, "Pontos de Correção.", 0)
    End Sub
    Private Sub txt_NrCorrecao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_NrCorrecao.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_NrCorrecao_LostFocus(sender As Object, e As EventArgs) Handles txt_NrCorrecao.LostFocus
        Call SemFocus(txt_NrCorrecao, 1)
    End Sub
    Private Sub txt_NrCorrecao_Validating(sender As Object, e As CancelEventArgs) Handles txt_NrCorrecao.Validating
        Try
            ' Emptied by Type_Cast while Localizar reloads the intervals: nothing of the user's to write into a row.
            If txt_NrCorrecao.Text = "" Then Exit Sub
            ' This is the same write to the current row as the other two pH handlers, but without
            ' a prompt, so changing the correction only recomputes the final pH.
            Call Formata_Campos()
            If dgv_Intervalos.CurrentRow Is Nothing Then Exit Sub
            '''' Aqui que gravo em Memoria
            dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value = txt_PHInicial.Text
            dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value = txt_NrCorrecao.Text
            txt_PHFinal.Text = CDbl(txt_PHInicial.Text) + CDbl(txt_NrCorrecao.Text)
            dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value = txt_PHFinal.Text
            Call Formata_Campos()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Intervalos_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgv_Intervalos.EditingControlShowing
        ' Key presses in grid text cells are filtered by Numeros_Grid, the same kind of filtering
        ' the pH text boxes get.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            AddHandler e.Control.KeyPress, AddressOf Numeros_Grid
        End If
    End Sub
    ''' <summary>
    ''' Enter is turned into a forward Tab and reported as handled, so it moves between fields
    ''' instead of being used by the form as a dialog key. Every other key keeps the default
    ''' handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        Dim Retorno As Boolean
        If keyData = System.Windows.Forms.Keys.Enter Then
            ' CASO O BOTAO ENTER PRECSIONADO AS OPCOES SALVAR, CANCELAR E FECHAR DEVEM FUNCIONAR
            MyBase.ProcessTabKey(True)
            ' Returning True stops further processing of Enter.
            Retorno = True
        Else
            Retorno = MyBase.ProcessDialogKey(keyData)
        End If
        ProcessDialogKey = Retorno
    End Function
    Private Sub dgv_Intervalos_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgv_Intervalos.RowsRemoved
        Try
            ' Mono takes the rows of a cleared list out one by one: only a row the user removed renumbers the rest.
            If dgv_Intervalos.RowCount > 0 AndAlso dgv_Intervalos.RowCount = Bs_Intervalos.Count Then
                Dim Contar As Integer
                ' CD_ITEM is renumbered from 1 in grid order. If rows 1, 2 and 3 exist and row 2
                ' is removed, the rest become 1 and 2. The new values are written to the DataSet
                ' on the next Gravar.
                For Contar = 0 To dgv_Intervalos.RowCount - 1
                    dgv_Intervalos.Rows(Contar).Cells("CD_ITEM").Value = Contar + 1
                Next Contar
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Intervalos_Click(sender As Object, e As EventArgs) Handles dgv_Intervalos.Click
        Try

            ' A click copies the current row into the text boxes that edit it. With no current row
            ' the Catch is reached.
            If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value) Then txt_PHInicial.Text = dgv_Intervalos.CurrentRow.Cells("NR_PH_INICIAL").Value
            If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value) Then txt_PHFinal.Text = dgv_Intervalos.CurrentRow.Cells("NR_PH_FINAL").Value
            If IsNumeric(dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value) Then txt_NrCorrecao.Text = dgv_Intervalos.CurrentRow.Cells("NR_CORRECAO").Value
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Novo_Intervalo_Click(sender As Object, e As EventArgs) Handles btn_Novo_Intervalo.Click
        Try
            ' The header is saved first because every interval needs the CD_PH that only a stored
            ' header has.
            Call Gravar(0)

            ' A save that failed validation leaves no code, and then no interval is added.
            If Not IsNumeric(lbl_Cod.Text) Then Exit Sub

            ' Alterar switches to edit mode only while Editar is enabled.
            Call Alterar()

            txt_PHInicial.Enabled = True : txt_NrCorrecao.Enabled = True : txt_PHFinal.Enabled = True
            ' AddNew appends at the end, and the current cell is then moved to the last grid row.
            ' CurrentRow therefore refers to the new row when the keys are filled in below.
            Bs_Intervalos.MoveLast()
            Bs_Intervalos.AddNew()
            dgv_Intervalos.CurrentCell = dgv_Intervalos.Rows(dgv_Intervalos.RowCount - 1).Cells("CD_ITEM")

            ' The new row takes its foreign key and header values from the screen. CD_ITEM takes
            ' the grid's RowCount after the add, and RowsRemoved later keeps that numbering in
            ' order.
            dgv_Intervalos.CurrentRow.Cells("CD_PH").Value = lbl_Cod.Text
            dgv_Intervalos.CurrentRow.Cells("CD_MATERIAL").Value = txt_Produto.Text
            dgv_Intervalos.CurrentRow.Cells("NR_GRAU_UMIDADE").Value = txt_NrGrau_Umidade.Text
            dgv_Intervalos.CurrentRow.Cells("CD_ITEM").Value = dgv_Intervalos.RowCount

            If txt_PHInicial.Enabled Then
                ' Clearing and then formatting leaves 0.00 in each box. That also gets past the
                ' empty-text exit in the pH Validating handlers.
                txt_PHInicial.Text = "" : txt_NrCorrecao.Text = "" : txt_PHFinal.Text = ""
                Call Formata_Campos()
                txt_PHInicial.Focus()
            End If


        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Produto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Produto.GotFocus
        Call ComFocus(txt_Produto, "Código do Produto.", 0)
    End Sub
    Private Sub txt_Produto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Produto.LostFocus
        Call SemFocus(txt_Produto, 1)
    End Sub
    Private Sub txt_Produto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            ' Cd_Campo_Pesq opens the same product search as btn_Produto.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Produto_Click(sender, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Produto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        ' This uses Numeros rather than NumerosD, so the product code filter is separate from the
        ' one used for the decimal fields.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub
    Private Sub txt_Produto_Validating(sender As Object, e As CancelEventArgs) Handles txt_Produto.Validating
        Try
            ' If the text still equals what was loaded on focus, the lookup is skipped.
            If txt_Produto.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produto.Text) Then
                Dim wsql As String
                Dim TbProdutos1 As New ADODB.Recordset

                With TbProdutos1
                    .ActiveConnection = CnBanco
                    .CursorLocation = CursorLocationEnum.adUseClient

                    ' The client cursor set just above makes RecordCount return a real count,
                    ' which the test below relies on.
                    wsql = "SELECT DS_MATERIAL FROM DBO.SEL_MATERIAIS WHERE CD_MATERIAL = " & txt_Produto.Text
                    .Open(wsql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                    wsql = String.Empty

                    If TbProdutos1.RecordCount = 0 Then
                        ' For an unknown code the field is flagged, and e.Cancel keeps focus in
                        ' the box until it changes.
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Produto com este Código.")
                        e.Cancel = True
                    Else
                        lbl_Produto.Text = TbProdutos1.Fields("DS_MATERIAL").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                    End If

                    TbProdutos1.Close()
                End With

                TbProdutos1 = Nothing

            Else
                ' A non-numeric or empty code clears the product description. The required-field
                ' check in Gravar then catches it.
                lbl_Produto.Text = ""
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        Try
            ' frm_Nome tells frm_PesqMateriais that this form asked for the product.
            frm_Nome = Me.Name

            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
