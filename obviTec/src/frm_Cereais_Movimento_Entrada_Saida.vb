Imports ADODB
Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' The weighing ticket (entrada/saída de cereais, TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA). The first weight saves it
''' pending (status 1, listed by frm_Busca_Tickets_Pesagem_Pendentes); the second weight closes it (status 2) with
''' the net weight: gross less tare, less the discounts of the grades typed (frm_Cereais_Tabela_Descontos). The
''' search screens and the carrier/vehicle screens write into its fields (txt_Produto, txt_Silo, txt_Lote,
''' txt_Transportador, txt_Veiculo, txt_Placa, txt_UFVeiculo, txt_ANTT, txt_Frete, txt_Carteira, txt_FrPagto);
''' frm_PesqLog_Alteracoes reads lbl_Cod.
''' </summary>
Public Class frm_Cereais_Movimento_Entrada_Saida

#Region "Declarações"
    ''' <summary>
    ''' Shared by Gravar and Localizar. Load gives it the connection and a client cursor. Localizar
    ''' leaves it open, locked pessimistically, on the loaded ticket's row, so the next Gravar
    ''' updates that row. Novo and Excluir close it, so the next Gravar reopens it and adds a row.
    ''' </summary>
    Private TbMovimento As New ADODB.Recordset
    ''' <summary>
    ''' Holds the user's permission row for this form, loaded once in Get_Permissao_User.
    ''' Controla_Botoes, Relatorio and FormClosing read X_INCLUIR, X_ALTERAR and X_EXCLUIR from it,
    ''' so it has to be loaded before the first Novo.
    ''' </summary>
    Private TbPermissoes As New ADODB.Recordset
    ''' <summary>
    ''' Replaced by a new DataSet on each Carrega_Grid; the grid binds to the default view of its
    ''' single table.
    ''' </summary>
    Dim Ds_Pesquisa As New DataSet
    ''' <summary>
    ''' Snapshot of the screen values taken in Controla_Botoes(4). It is compared with
    ''' Vetor_Dados_Anterior to record what changed.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    ''' <summary>
    ''' Baseline for the next comparison. A length of one, as left by ReDim (0), means there is no
    ''' baseline yet, so nothing is recorded.
    ''' </summary>
    Dim Vetor_Dados_Anterior(0) As String
    Private Const Tabela_Movimento As String = "TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"
    ''' <summary>
    ''' Values written to CD_STATUS. Gravar picks Status_Finalizado when an exit weight is present
    ''' and Status_Pendente otherwise.
    ''' </summary>
    Private Const Status_Pendente As Integer = 1
    Private Const Status_Finalizado As Integer = 2
#End Region

#Region "Segurança e Controle de Acesso"

    Private Sub Get_Permissao_User()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()
            ' The placeholders are filled in order: the form's Name first, then the user's code.
            TbPermissoes = Executar_Consulta(ConexaoBd.CnBanco, "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS WHERE (DS_NOMEFORM = ?) AND (CD_CODUSUARIO = ?)", Name, Codigo_Usuario)
            ' A user with none of the three rights only gets the title suffix here.
            ' Controla_Botoes repeats the same test to lock the fields and buttons.
            If TbPermissoes!X_INCLUIR = False And TbPermissoes!X_EXCLUIR = False And TbPermissoes!X_ALTERAR = False Then
                Me.Text = Me.Text & " - SOMENTE LEITURA"
            End If

        Catch ex As Exception
            ' Every handler in this form reports the same way: the exception message plus the name
            ' of the method where it was caught.
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Controla Botões"

    Private Sub Carrega_Imagens()
        Try
            bar_Menu.ImageList = frm_Principal.img_Menus

            ' Images are picked by position in the main form's image list, so these indexes must
            ' follow that list's order; the history button uses position 56.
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

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Comando 1 prepares a new ticket, 3 opens the loaded ticket for editing, and 4 returns to the
    ''' saved state. Any other value only updates the status text.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            ' A user with no insert, edit or delete right gets every field and editing button
            ' disabled, whatever command was passed.
            If TbPermissoes!X_INCLUIR = False And TbPermissoes!X_EXCLUIR = False And TbPermissoes!X_ALTERAR = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                ' Only 1, 3 and 4 are handled; no other value changes any control.
                Select Case Comando
                    Case 1 'Novo
                        If TbPermissoes!X_INCLUIR = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            ' Excluir stays enabled on a new ticket so it can be discarded.
                            ' Because lbl_Cod is not numeric then, Excluir takes its "Cancelar
                            ' Cadastro?" branch and deletes nothing.
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If
                        ' Resetting both snapshots to one element means the first Case 4 after
                        ' this only stores a baseline and records no change.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        ' Focus starts on the operation field, the first field the user fills on a
                        ' new ticket.
                        txt_Operacao.Focus()
                        ' Clears error marks left from the previous ticket.
                        frm_Principal.ErrorProvider.Clear()
                    Case 3 'Editar
                        ' Without the edit right, Case 3 leaves every control as it was.
                        If TbPermissoes!X_ALTERAR = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            ' During an edit, deleting is offered only to users with the delete
                            ' right.
                            btn_Excluir.Enabled = (TbPermissoes!X_EXCLUIR = True)
                            btn_Cancelar.Enabled = True
                        End If
                    Case 4 'Salvar
                        ' Case 4 runs both after Gravar and at the end of each successful
                        ' Localizar, so the snapshot below is also taken when a ticket is merely
                        ' loaded.
                        Call Habilita_Campo(Campo_Desabilitado, Me)
                        ' Back in the saved state, each button follows its own permission flag.
                        btn_Novo.Enabled = (TbPermissoes!X_INCLUIR = True)
                        btn_Salvar.Enabled = False
                        btn_Editar.Enabled = (TbPermissoes!X_ALTERAR = True)
                        btn_Excluir.Enabled = (TbPermissoes!X_EXCLUIR = True)
                        btn_Cancelar.Enabled = False
                        frm_Principal.ErrorProvider.Clear()
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                        ' Grava_Vetor_Dados_Tela is called only once a baseline longer than one
                        ' element exists. It receives the ticket code, the current values and the
                        ' previous values.
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Call Grava_Vetor_Dados_Tela(Me, Tabela_Movimento, lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        ' The snapshot just taken becomes the baseline for the next Case 4.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Relatorio()
        Try
            ' A disabled Editar button means the fields are open, either on a new ticket or during
            ' an edit. The user can then save before printing, so the report reads the stored
            ' values.
            If TbPermissoes!X_ALTERAR = True Then
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            ' Without a saved ticket code there is nothing for the report to select, whether or
            ' not the save above ran.
            If Not IsNumeric(lbl_Cod.Text) Then
                MsgBox("Nenhum Ticket de Pesagem Selecionado para Impressão.", vbExclamation, My.Application.Info.Title)
                Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            ' The print settings form is opened before the report runs.
            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            ' The report is filtered to one ticket by its code. For example, lbl_Cod "125" gives
            ' {SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_LANCAMENTO} = 125.
            Ds_Formula_Relatorio = "{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_LANCAMENTO} = " & CLng(lbl_Cod.Text)
            Call Centra_Relatorio("rel_Cereais_Ticket_Pesagem.lay", "TICKET DE PESAGEM Nº " & lbl_Cod.Text, "Ticket de Pesagem", False)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Operações"

    ''' <summary>
    ''' Comando 0 is the user's Novo, from Load or from the key: it respects the button state and
    ''' offers to save an open ticket. Cancelar and Excluir pass 2, which skips both steps and goes
    ''' straight to a blank ticket.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            If Comando = 0 Then
                ' With Comando 0, a disabled Novo button blocks the call, so the shortcut key
                ' obeys the same state as the button.
                If btn_Novo.Enabled = False Then Exit Sub
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                        Call Gravar(0)
                    End If
                End If
            End If
            ' Closing the recordset makes the next Gravar reopen it on its empty selection and add
            ' a new row, instead of touching the ticket that was loaded before.
            If TbMovimento.State = ADODB.ObjectStateEnum.adStateOpen Then TbMovimento.Close()

            ' Called at the start of both Novo and Localizar, before any field is filled.
            Call Type_Cast(Me)
            Call Carrega_Operacao(Nothing)
            Call Controla_Botoes(1)

            ' The ticket is weighed in the user's branch.
            txt_Filial.Text = Codigo_Filial
            txt_DescCampo = ""
            ' Runs the branch field's own validation handler on the code just set, as if the user
            ' had typed it and left the field.
            Call txt_Filial_Validating(txt_Filial, New CancelEventArgs)
            ' Recomputes the weights for the blank ticket so the derived values match its empty
            ' fields.
            Call Calcula_Peso()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Alterar()
        Try
            ' Editing needs an enabled Editar button, which Controla_Botoes(4) sets only for users
            ' with the edit right.
            If btn_Editar.Enabled = False Then Exit Sub
            Call Controla_Botoes(3)
            ' A pending ticket is opened to take its second weight.
            If txt_Peso_Saida.Enabled = True Then txt_Peso_Saida.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Cancelar()
        Try
            ' A saved ticket is reloaded from the database, discarding whatever was typed; an
            ' unsaved one is replaced by a blank ticket.
            If IsNumeric(lbl_Cod.Text) Then
                ' Localizar reads the ticket code from Codigo_Pesquisado and sets it back to 0, so
                ' the code must be set immediately before each call.
                Codigo_Pesquisado = CLng(lbl_Cod.Text)
                Call Localizar()
            Else
                Call Novo(2)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Excluir()
        Try
            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) = True Then
                ' The default button is No, so pressing Enter does not delete the ticket.
                If MsgBox("Confirma Exclusão do Ticket de Pesagem: " & lbl_Cod.Text & "?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
                If TbMovimento.State = ADODB.ObjectStateEnum.adStateOpen Then TbMovimento.Close()
                ' The row is deleted by its code through a parameterised query.
                Executar_Consulta(ConexaoBd.CnBanco, "DELETE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = ?)", CLng(lbl_Cod.Text))
            Else
                ' An unsaved ticket has no row, so confirming only clears the screen.
                If MsgBox("Cancelar Cadastro?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
            End If

            ' After either branch the screen gets a blank ticket and the grid is queried again, so
            ' a deleted ticket leaves the list.
            Call Novo(2)
            Call Carrega_Grid()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the screen as a new or an existing ticket, then reloads it from the view. Comando 0
    ''' also returns the buttons to the saved state; every caller in this form passes 0.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' A disabled Salvar button means the ticket is not open for editing, so the shortcut
            ' key does nothing.
            If btn_Salvar.Enabled = False Then Exit Sub
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' Each failing check only marks its field. The checks all run first and the marks are
            ' tested together below, so every missing field is flagged in one pass.
            If Not IsNumeric(txt_Filial.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
            If Not IsNumeric(txt_Operacao.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Código da Operação é Obrigatório.")
            If Not IsNumeric(txt_Entidade.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
            If Not IsNumeric(txt_Produto.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            ' Peso returns 0 for an empty field, so a ticket without an entry weight is refused;
            ' the exit weight may stay empty.
            If Peso(txt_Peso_Entrada) <= 0 Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Peso_Entrada, "Peso de Entrada é Obrigatório.")
            ' Calcula_Peso is called after the checks and before the Pesagem values are written
            ' below.
            Call Calcula_Peso()

            ' This test also counts marks left by the field validations, not only those set just
            ' above.
            If (Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
            ' The server time is read once, so every date written in this save carries the same
            ' moment.
            Dim Agora As Object = Busca_DataHora_Servidor(4)
            With TbMovimento
                ' After Localizar the recordset is already open on the ticket's row, so the
                ' assignments below update that row. Only when it is closed is it opened on code
                ' 0, which serves as the target of AddNew.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    .Open("SELECT * FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = 0)", System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                End If
                ' Creator, company and the entry, emission and registration dates are set only on
                ' a new row; later saves keep them.
                If IsNumeric(lbl_Cod.Text) = False Then
                    .AddNew()
                    !CD_USUARIO = Codigo_Usuario
                    !CD_EMPRESA = Codigo_Empresa
                    !DT_ENTRADA = Agora
                    !DT_EMISSAO = Agora
                    !DT_CADASTRO = Agora
                End If
                !CD_USUARIOAT = Codigo_Usuario
                !CD_FILIAL = Codigo(txt_Filial)
                !CD_OPERACAO = Codigo(txt_Operacao)
                !CD_ENTIDADE = Codigo(txt_Entidade)
                !CD_PRODUTO = Codigo(txt_Produto)
                !CD_SAFRA = Codigo(txt_Safra)
                !CD_AREA = Codigo(txt_Area)
                !CD_LAVOURA = Codigo(txt_Lavoura)
                !CD_VARIEDADE = Codigo(txt_Variedade)
                !CD_CLASSE = Codigo(txt_Classe)
                !CD_SILO = Codigo(txt_Silo)
                !CD_LOTE = Codigo(txt_Lote)
                !CD_CONTRATO = Codigo(txt_Contrato)
                !CD_FRETE = Codigo(txt_Frete)
                !CD_CARTEIRA = Codigo(txt_Carteira)
                !CD_FORMA_PAGAMENTO = Codigo(txt_FrPagto)
                !CD_TRANSPORTADOR = Codigo(txt_Transportador)
                !CD_VEICULO = Codigo(txt_Veiculo)
                !DS_MOTORISTA = txt_Motorista.Text
                !NR_PLACA = txt_Placa.Text
                !DS_UF_SIGLA_PLACA = txt_UFVeiculo.Text
                !NR_ANTT = txt_ANTT.Text
                !NR_NFP = txt_NFP.Text
                !NR_PESO_NFP = Peso(txt_Peso_NFP)
                !DS_OBS = txt_Obs.Text
                !NR_PESO_ENTRADA = Peso(txt_Peso_Entrada)
                !NR_PESO_SAIDA = Peso(txt_Peso_Saida)
                !NR_GRAU_UMIDADE = Peso(txt_Umidade)
                !NR_PR_DESC_UMIDADE = Pesagem.Pr_Umidade
                !NR_VL_DESC_UMIDADE = Pesagem.Desc_Umidade
                !NR_GRAU_IMPUREZA = Peso(txt_Impureza)
                !NR_PR_DESC_IMPUREZA = Pesagem.Pr_Impureza
                !NR_VL_DESC_IMPUREZA = Pesagem.Desc_Impureza
                !NR_SECAGEM = Pesagem.Pr_Secagem
                !VL_SECAGEM = Pesagem.Desc_Secagem
                !VL_DESCONTOS = Pesagem.Descontos
                !NR_PESO_TOTAL = Pesagem.Peso_Total
                !NR_PESO_LIQUIDO = Pesagem.Peso_Liquido
                !VL_UNITARIO = Peso(txt_VlUnitario)
                !VL_TOTAL_NF = Pesagem.Valor_Total
                ' The second weight closes the ticket; without it the ticket stays pending.
                If Peso(txt_Peso_Saida) > 0 Then
                    !CD_STATUS = Status_Finalizado
                    ' The exit time is stamped only once. A ticket closed at 10:00 and saved again
                    ' at 11:00 keeps 10:00. Clearing the exit weight makes the ticket pending
                    ' again and empties DT_SAIDA.
                    If IsDBNull(!DT_SAIDA.Value) Then !DT_SAIDA = Agora
                Else
                    !CD_STATUS = Status_Pendente
                    !DT_SAIDA = DBNull.Value
                End If
                !DT_ATUALIZACAO = Agora
                ' If Update fails, the Catch calls CancelUpdate, which drops the pending edit so
                ' the recordset is not left mid-edit.
                .Update()
            End With

            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

            ' A new ticket's code is read from the table's identity only after Update has inserted
            ' the row.
            If IsNumeric(lbl_Cod.Text) = False Then
                lbl_Cod.Text = Busca_Identity(Tabela_Movimento)
            End If

            If Comando = 0 Then Call Controla_Botoes(4)

            ' Reloading from the view brings back the values that exist only there, such as the
            ' descriptions and DS_STATUS.
            Codigo_Pesquisado = CLng(lbl_Cod.Text)
            Call Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            TbMovimento.CancelUpdate()
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the screen with the ticket whose code is in Codigo_Pesquisado; 0 means nothing to
    ''' find.
    ''' </summary>
    Private Sub Localizar()
        Try
            If Codigo_Pesquisado = 0 Then Exit Sub

            ' Runs before any field is filled, as in Novo.
            Call Type_Cast(Me)

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."
            Application.DoEvents()

            With TbMovimento
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                Dim Cmd As New ADODB.Command
                Cmd.ActiveConnection = ConexaoBd.CnBanco
                Cmd.CommandText = "SELECT * FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (CD_LANCAMENTO = ?)"
                ' The parameter is adBigInt to match the Long in Codigo_Pesquisado.
                Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adBigInt, ADODB.ParameterDirectionEnum.adParamInput, , Codigo_Pesquisado))
                ' The client-side cursor set in Load is what lets RecordCount below hold the real
                ' row count.
                .Open(Cmd, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                ' Reset at once, so a second call without a new code does nothing.
                Codigo_Pesquisado = 0
                ' When no row matches, only the loading indicator is ended. The buttons are not
                ' reset and the snapshot is not taken.
                If .RecordCount = 0 Then
                    Call Loading_Fim()
                    Exit Sub
                End If
                lbl_Cod.Text = !CD_LANCAMENTO.Value
                ' Each coded field gets its code and description. A NULL code leaves both controls
                ' as they were after Type_Cast.
                Mostra(txt_Filial, lbl_Filial, !CD_FILIAL.Value, !DS_FILIAL.Value)
                Mostra(txt_Operacao, lbl_Operacao, !CD_OPERACAO.Value, !DS_OPERACAO.Value)
                Mostra(txt_Entidade, lbl_Entidade, !CD_ENTIDADE.Value, !DS_ENTIDADE.Value)
                Mostra(txt_Produto, lbl_Produto, !CD_PRODUTO.Value, !DS_PRODUTO.Value)
                Mostra(txt_Safra, lbl_Safra, !CD_SAFRA.Value, !DS_SAFRA.Value)
                Mostra(txt_Area, lbl_Area, !CD_AREA.Value, !DS_AREA.Value)
                Mostra(txt_Lavoura, lbl_Lavoura, !CD_LAVOURA.Value, !DS_LAVOURA.Value)
                Mostra(txt_Variedade, lbl_Variedade, !CD_VARIEDADE.Value, !DS_VARIEDADE.Value)
                Mostra(txt_Classe, lbl_Classe, !CD_CLASSE.Value, !DS_CLASSE.Value)
                Mostra(txt_Silo, lbl_Silo, !CD_SILO.Value, !DS_SILO.Value)
                Mostra(txt_Lote, lbl_Lote, !CD_LOTE.Value, !DS_LOTE.Value)
                Mostra(txt_Contrato, lbl_Contrato, !CD_CONTRATO.Value, !DS_ENTIDADE.Value)
                Mostra(txt_Frete, lbl_Frete, !CD_FRETE.Value, !DS_FRETE.Value)
                Mostra(txt_Carteira, lbl_Carteira, !CD_CARTEIRA.Value, !DS_CARTEIRA.Value)
                Mostra(txt_FrPagto, lbl_FrPagto, !CD_FORMA_PAGAMENTO.Value, !DS_FORMA_PAGAMENTO.Value)
                Mostra(txt_Transportador, lbl_Transportador, !CD_TRANSPORTADOR.Value, !DS_TRANSPORTADOR.Value)
                Mostra(txt_Veiculo, lbl_Veiculo, !CD_VEICULO.Value, !DS_VEICULO.Value)
                ' Free-text fields are assigned only when the column is not NULL.
                If IsDBNull(!DS_MOTORISTA.Value) = False Then txt_Motorista.Text = !DS_MOTORISTA.Value
                If IsDBNull(!NR_PLACA.Value) = False Then txt_Placa.Text = !NR_PLACA.Value
                If IsDBNull(!DS_UF_SIGLA_PLACA.Value) = False Then txt_UFVeiculo.Text = !DS_UF_SIGLA_PLACA.Value
                If IsDBNull(!NR_ANTT.Value) = False Then txt_ANTT.Text = !NR_ANTT.Value
                If IsDBNull(!NR_NFP.Value) = False Then txt_NFP.Text = !NR_NFP.Value
                If IsDBNull(!DS_OBS.Value) = False Then txt_Obs.Text = !DS_OBS.Value
                If IsDBNull(!DS_STATUS.Value) = False Then lbl_Status.Text = !DS_STATUS.Value
                ' A pending ticket has a NULL DT_SAIDA, so lbl_DtSaida is not assigned.
                If IsDate(!DT_ENTRADA.Value) Then lbl_DtEntrada.Text = Format(!DT_ENTRADA.Value, "dd/MM/yyyy HH:mm")
                If IsDate(!DT_SAIDA.Value) Then lbl_DtSaida.Text = Format(!DT_SAIDA.Value, "dd/MM/yyyy HH:mm")
                ' Zero or NULL weights show as empty, so a pending ticket's exit weight is blank
                ' and Peso reads it back as 0. For example, 32150 shows as 32,150 or 32.150,
                ' depending on the culture's grouping separator.
                txt_Peso_NFP.Text = Mostra_Numero(!NR_PESO_NFP.Value, "#,##0")
                txt_Peso_Entrada.Text = Mostra_Numero(!NR_PESO_ENTRADA.Value, "#,##0")
                txt_Peso_Saida.Text = Mostra_Numero(!NR_PESO_SAIDA.Value, "#,##0")
                txt_Umidade.Text = Mostra_Numero(!NR_GRAU_UMIDADE.Value, "0.00")
                txt_Impureza.Text = Mostra_Numero(!NR_GRAU_IMPUREZA.Value, "0.00")
                ' The unit value keeps four decimals, for example 1.2345.
                txt_VlUnitario.Text = Mostra_Numero(!VL_UNITARIO.Value, "#,##0.0000")
            End With
            ' The operation is queried again by its code and passed to Carrega_Operacao; Nothing
            ' is passed when the ticket has no operation code.
            Call Carrega_Operacao(If(IsNumeric(txt_Operacao.Text), Executar_Consulta(ConexaoBd.CnBanco, Sql_Operacao, CLng(txt_Operacao.Text)), Nothing))

            ' The derived weights are recomputed from the loaded fields; the stored net weight is
            ' not read back into any field here.
            Call Calcula_Peso()
            Call Mostra_Saldo_Contrato()
            ' Case 4 takes the screen snapshot, so it runs only after every field has been filled.
            Call Controla_Botoes(4)

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>The code and description of a field as the ticket holds them (a NULL code leaves both empty).</summary>
    Private Sub Mostra(ByVal Campo As TextBox, ByVal Descricao As Label, ByVal Cd As Object, ByVal Ds As Object)
        ' Only a numeric code is shown; CLng turns a value such as 12.0 into 12.
        If IsNumeric(Cd) Then Campo.Text = CLng(Cd)
        ' The description is shown only with a code and only when it is not NULL.
        If IsNumeric(Cd) AndAlso Not IsDBNull(Ds) Then Descricao.Text = Ds
    End Sub

    ''' <summary>The field's code for the table, NULL when the field is empty.</summary>
    Private Function Codigo(ByVal Campo As TextBox) As Object
        ' "15" gives 15; an empty or non-numeric field gives DBNull, so the column is stored as
        ' NULL, not 0.
        If IsNumeric(Campo.Text) Then Return CLng(Campo.Text)
        Return DBNull.Value
    End Function

    ''' <summary>The number typed in a weight, grade or value field (0 when empty).</summary>
    Private Function Peso(ByVal Campo As TextBox) As Double
        ' An empty field and a typed 0 both give 0, which is what the entry weight check and the
        ' status choice in Gravar test.
        If IsNumeric(Campo.Text) Then Return CDbl(Campo.Text)
        Return 0
    End Function

    ''' <summary>A weight, grade or value as its field shows it (empty when zero).</summary>
    Private Function Mostra_Numero(ByVal Valor As Object, ByVal Formato As String) As String
        ' 0 and NULL both give an empty string; 14.5 with "0.00" gives 14.50, using the culture's
        ' decimal separator.
        If IsNumeric(Valor) AndAlso CDbl(Valor) <> 0 Then Return Format(CDbl(Valor), Formato)
        Return ""
    End Function

    ''' <summary>The tickets (the producer's and the product's when they are typed), newest first.</summary>
    Private Sub Carrega_Grid()
        Try
            ' The condition starts with "CD_LANCAMENTO > 0" so the optional filters can always be
            ' joined with AND.
            Dim Condicao As String = "(CD_LANCAMENTO > 0)"
            Dim Parametros As New List(Of Long)
            ' Each filter adds one placeholder and one value, in the same order, since the
            ' placeholders are matched by position.
            If IsNumeric(txt_Entidade.Text) Then
                Condicao &= " AND (CD_ENTIDADE = ?)"
                Parametros.Add(CLng(txt_Entidade.Text))
            End If
            If IsNumeric(txt_Produto.Text) Then
                Condicao &= " AND (CD_PRODUTO = ?)"
                Parametros.Add(CLng(txt_Produto.Text))
            End If

            Dim Consulta_Sql As String = "SELECT CD_LANCAMENTO, CD_STATUS, DS_STATUS, DT_ENTRADA, DS_ENTIDADE, DS_PRODUTO, NR_PESO_ENTRADA, NR_PESO_SAIDA, NR_PESO_LIQUIDO, NR_PLACA, NR_NFP " &
                                         "FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (" & Condicao & ") ORDER BY CD_LANCAMENTO DESC"

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            Ds_Pesquisa = New DataSet
            ' The adapter uses the ADO connection's connection string, not its connection object;
            ' Fill opens and closes that connection itself.
            Dim Dt_Adapter As New OleDbDataAdapter(Consulta_Sql, ConexaoBd.CnBanco.ConnectionString)
            For Each Parametro As Long In Parametros
                ' OLE DB ignores the parameter names and binds values by position, so they must be
                ' added in the order the placeholders appear.
                Dt_Adapter.SelectCommand.Parameters.AddWithValue("?", Parametro)
            Next
            ' The table is named after Tabela_Movimento, the same name used to bind the grid
            ' below.
            Dt_Adapter.Fill(Ds_Pesquisa, Tabela_Movimento)
            dgv_Pesquisa.DataSource = Ds_Pesquisa.Tables(Tabela_Movimento).DefaultView
            Call Loading_Fim()
            ' The grid gets focus only when it has rows.
            If dgv_Pesquisa.RowCount > 0 Then dgv_Pesquisa.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' The loading indicator is ended here as well, so a failed query does not leave it
            ' showing.
            Call Loading_Fim()
            frm_Principal.st_Status.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Seleciona_Grid()
        ' Does nothing on an empty grid or when no row is current.
        If dgv_Pesquisa.RowCount <= 0 OrElse dgv_Pesquisa.CurrentRow Is Nothing Then Exit Sub
        ' The ticket code comes from the CD_LANCAMENTO column of the selected row.
        Codigo_Pesquisado = CLng(dgv_Pesquisa.CurrentRow.Cells("CD_LANCAMENTO").Value)
        Call Localizar()
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Seleciona_Grid()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter is marked as handled, so the key goes no further after the selected ticket is
            ' loaded.
            e.Handled = True
            Call Seleciona_Grid()
        End If
    End Sub

#End Region

#Region "Eventos do Form"

    ''' <summary>
    ''' Every action reaches the form through the user's configured keys (Cd_*), and the toolbar
    ''' buttons send those same keys. Each branch acts only when Shift is not held and returns after
    ''' one action.
    ''' </summary>
    Private Sub frm_Cereais_Movimento_Entrada_Saida_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            'Novo Registro
            If e.KeyCode = Cd_Novo And e.Shift = 0 Then
                e.Handled = False
                Call Novo(0)
                Exit Sub
            End If
            'Salvar Registro Atual;
            If e.KeyCode = Cd_Salvar And e.Shift = 0 Then
                e.Handled = False
                Call Gravar(0)
                Exit Sub
            End If
            'Alterar Registro Atual;
            If e.KeyCode = Cd_Editar And e.Shift = 0 Then
                e.Handled = False
                Call Alterar()
                Exit Sub
            End If
            'Excluir Registro Atual;
            If e.KeyCode = Cd_Excluir And e.Shift = 0 Then
                e.Handled = False
                Call Excluir()
                Exit Sub
            End If
            'Cancelar Operação Atual;
            If e.KeyCode = Cd_Cancelar And e.Shift = 0 Then
                e.Handled = False
                Call Cancelar()
                Exit Sub
            End If
            'Pesquisar Registros;
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Carrega_Grid()
                Exit Sub
            End If
            'Imprimir Registros;
            If e.KeyCode = Cd_Imprimir And e.Shift = 0 Then
                e.Handled = False
                Call Relatorio()
                Exit Sub
            End If
            'Informações da Tabela;
            If e.KeyCode = Cd_InfoTab And e.Shift = 0 Then
                e.Handled = False
                ' The table name and the view name are both passed so the information screen can
                ' show each.
                Call Informacao_Tabelas(Me, Tabela_Movimento, "SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA")
                Exit Sub
            End If
            'Sair;
            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                ' Closing raises FormClosing, which can still cancel the close.
                Me.Close()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Movimento_Entrada_Saida_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call Enter_Tab(Me, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' The change history needs a saved ticket. frm_Nome is set to this form's Name before the
        ' log screen opens; Shown also checks that shared variable.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        ' Each button sends its key instead of acting directly, so a button and its shortcut
        ' follow the same KeyDown path.
        Call Envia_Tecla(Cd_Novo)
    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Call Envia_Tecla(Cd_Editar)
    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Call Envia_Tecla(Cd_Excluir)
    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Call Envia_Tecla(Cd_Pesquisar)
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Call Envia_Tecla(Cd_Imprimir)
    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Call Envia_Tecla(Cd_Salvar)
    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Call Envia_Tecla(Cd_Cancelar)
    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Call Envia_Tecla(Cd_Ajuda)
    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Call Envia_Tecla(Cd_InfoTab)
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Call Envia_Tecla(Cd_Sair)
    End Sub

    ''' <summary>A toolbar button sends the user's key for it, which KeyDown then handles.</summary>
    Private Sub Envia_Tecla(ByVal Tecla As Integer)
        Try
            ' The key's name is wrapped in braces for SendKeys; if Busca_Descricao_Tecla returns
            ' F2, the string sent is {F2}.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Tecla) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Movimento_Entrada_Saida_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Permissions are loaded first, because Novo (through Controla_Botoes) and the other
            ' handlers read TbPermissoes.
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            With TbMovimento
                .ActiveConnection = ConexaoBd.CnBanco
                ' The client cursor is set before the first Localizar or Gravar; Localizar relies
                ' on it for RecordCount.
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            End With

            ' The form always opens on a blank ticket; Shown can then replace it with a ticket
            ' chosen elsewhere.
            Call Novo(0)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after Load has called Novo(0): a ticket chosen in the pending list replaces the blank one, and a pending
    ''' ticket opens for its second weight.
    ''' </summary>
    Private Sub frm_Cereais_Movimento_Entrada_Saida_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' frm_Nome is cleared before loading, so the marker is not seen again by other code.
            If frm_Nome = "CHAMOU_CADASTRO" AndAlso Codigo_Pesquisado > 0 Then
                frm_Nome = ""
                Call Localizar()
                ' The ticket opens for editing only if it was found and still has no exit weight.
                ' With entry 30000 and exit blank, Alterar runs; with exit 12000, the ticket stays
                ' read-only.
                If IsNumeric(lbl_Cod.Text) AndAlso Peso(txt_Peso_Saida) <= 0 Then Call Alterar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Movimento_Entrada_Saida_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim Result As New MsgBoxResult
            ' Only users with the edit right are asked about unsaved changes or blocked by error
            ' marks.
            If TbPermissoes!X_ALTERAR = True Then
                If btn_Editar.Enabled = False Then
                    ' Cancel is the default button, so pressing Enter keeps the form open.
                    Result = MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", vbQuestion + vbYesNoCancel + vbDefaultButton3, My.Application.Info.Title)
                    Select Case Result
                        Case vbCancel
                            ' Keeps the form open with the ticket unchanged.
                            e.Cancel = True
                            Exit Sub
                        Case vbYes
                            Call Gravar(0)
                        Case vbNo
                            frm_Principal.ErrorProvider.Clear()
                    End Select
                End If
                frm_Principal.ErrorProvider.Clear()
                ' Any error marks still present on the form keep it from closing.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Movimento_Entrada_Saida_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Both recordsets are closed before the form is released.
            If TbMovimento.State = ADODB.ObjectStateEnum.adStateOpen Then TbMovimento.Close()
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            Call Libera_Form(Me)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
