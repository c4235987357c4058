Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Mivorio.Empresarial.BD

''' <summary>
''' Form for keeping rows of TBL_CEREAIS_VARIACAO_PRECOS, each a maximum value for a product, filial
''' and operation over a date range. The toolbar buttons do not act directly: they send a shortcut
''' key, and the form's KeyDown handler routes it to Novo, Gravar, Alterar, Excluir, Cancelar,
''' Carrega_Grid or Relatorio. Which buttons are enabled also marks the editing state: a disabled
''' btn_Editar means the screen holds unsaved input, and several methods offer to save on that
''' signal.
''' </summary>
Public Class frm_Cereais_Variacao_Precos

#Region "Declarações"
    ''' <summary>
    ''' Shared write cursor. Localizar opens it on the selected row of the view with a pessimistic
    ''' lock, and Gravar then updates that open row in place. When it is closed, Gravar opens an
    ''' empty table cursor for AddNew instead. Novo(2) and FormClosed close it. Load sets its
    ''' connection and client cursor.
    ''' </summary>
    Private TbVariacaoPrecos As New ADODB.Recordset
    ''' <summary>
    ''' Opened once by Get_Permissao_User and kept open for the form's life. Controla_Botoes,
    ''' Relatorio and FormClosing read its X_INCLUIR, X_EXCLUIR and X_ALTERAR fields on every call,
    ''' so it must be open and positioned on a row before any of them run.
    ''' </summary>
    Private TbPermissoes As New ADODB.Recordset
    ''' <summary>
    ''' Filled by Carrega_Grid into a table named TBL_CEREAIS_VARIACAO_PRECOS. It is cleared before
    ''' each fill, so rows from earlier searches do not pile up.
    ''' </summary>
    Dim Ds_Pesquisa As New DataSet
    ''' <summary>
    ''' Feeds Nav_Bar from the same dataset table the grid shows, so the navigator and the grid list
    ''' the same rows.
    ''' </summary>
    Dim Bs_Pesquisa As New BindingSource
    ''' <summary>
    ''' Built again on every Carrega_Grid from the ADO connection's connection string, so each
    ''' search opens its own OleDb connection.
    ''' </summary>
    Private Dt_Adapter As OleDbDataAdapter
    Dim myDA As SqlDataAdapter
    Dim myDataSet As DataSet
    ''' <summary>
    ''' Updated when the filial lookup succeeds and after a copy. It is not read back anywhere in
    ''' this form.
    ''' </summary>
    Dim Cod_Filial As Long
    ''' <summary>
    ''' Set from the validated product code and from the copy destination.
    ''' </summary>
    Dim Cod_Material As Long
    Dim Desc_Material As String
    ''' <summary>
    ''' Screen snapshot returned by Carrega_Vetor_Dados_Tela, taken each time the form reaches the
    ''' saved state.
    ''' </summary>
    Dim Vetor_Dados_Atual(0) As String
    ''' <summary>
    ''' Snapshot from the previous saved or loaded state. A length of 1 (the reset value set in
    ''' Novo) means there is no baseline yet, so no change history is written.
    ''' </summary>
    Dim Vetor_Dados_Anterior(0) As String
#End Region

#Region "Segurança e Controle de Acesso"

    ''' <summary>
    ''' Opens TbPermissoes with the row for this form's Name and the logged user, and leaves it open
    ''' for the other methods. The return value is always 0. If all three rights are False, the
    ''' title gets a read-only suffix. If no permission row exists, reading the fields raises an
    ''' error that goes to Trata_Erros, and every later permission check fails the same way.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte
        Get_Permissao_User = 0
        Try
            Dim Consulta_Sql As String
            frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()
            With TbPermissoes
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Consulta_Sql = "SELECT * FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS " & _
                               "WHERE (DS_NOMEFORM = '" & Name & "') AND " & _
                               "(CD_CODUSUARIO = " & Codigo_Usuario & ")"
                ' Client-side cursor with a read-only lock: the row is only read, never updated.
                .Open(Consulta_Sql, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                Consulta_Sql = String.Empty
                If TbPermissoes!X_INCLUIR = False And TbPermissoes!X_EXCLUIR = False And TbPermissoes!X_ALTERAR = False Then
                    Me.Text = Me.Text & " - SOMENTE LEITURA"
                End If
            End With

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Function

#End Region

#Region "Controla Botões"

    ''' <summary>
    ''' Loads the toolbar icons by position from the main form's shared image list. Each index must
    ''' match that list's order, so inserting an image there shifts every icon here.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try

            'Ajustes Iniciais...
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
            btn_Copiar.Image = frm_Principal.img_Menus.Images(31)

        Catch ex As Exception
            ' Unlike the other methods, this one reports errors straight to the user and not
            ' through Trata_Erros.
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Sets fields and buttons for a state: 1 for a new record, 3 for editing, and 4 for the saved
    ''' state (used both after a save and after a load). Any other value changes only the status
    ''' bar. A user with no include, delete or alter right gets every field and the edit buttons
    ''' disabled, whatever Comando is.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            ' The read-only check comes before the Select, so a user with no rights never reaches
            ' the state-specific enabling.
            If TbPermissoes!X_INCLUIR = False And TbPermissoes!X_EXCLUIR = False And TbPermissoes!X_ALTERAR = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    Case 1 'Novo
                        ' Without the include right the fields stay disabled even in the
                        ' new-record state, but the buttons below still change to the editing
                        ' pattern.
                        If TbPermissoes!X_INCLUIR = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If
                        ' Resetting both snapshots to one element makes the first save of the next
                        ' record skip the history write (see the Length > 1 check below).
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)
                        ' A disabled btn_Editar is the signal Novo, Relatorio and FormClosing use
                        ' to offer "Salvar Registro?".
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        txt_Produto.Focus()
                        Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()
                    Case 3 'Editar
                        ' Without the alter right this case changes nothing, and the form stays in
                        ' the saved state.
                        If TbPermissoes!X_ALTERAR = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            If TbPermissoes!X_EXCLUIR = True Then
                                btn_Excluir.Enabled = True
                            Else
                                btn_Excluir.Enabled = False
                            End If
                            btn_Cancelar.Enabled = True
                        End If
                    Case 4 'Salvar
                        ' After a save or a load the fields lock again. Novo and Editar return
                        ' only if the user has the matching right, and Excluir is disabled until
                        ' editing starts.
                        Call Habilita_Campo(Campo_Desabilitado, Me)
                        If TbPermissoes!X_INCLUIR = True Then
                            btn_Novo.Enabled = True
                        Else
                            btn_Novo.Enabled = False
                        End If
                        btn_Salvar.Enabled = False
                        If TbPermissoes!X_ALTERAR = True Then
                            btn_Editar.Enabled = True
                        Else
                            btn_Editar.Enabled = False
                        End If
                        btn_Excluir.Enabled = False
                        Formata_Campos()
                        btn_Cancelar.Enabled = False
                        frm_Principal.ErrorProvider.Clear()
                        ' Example: Localizar after Novo takes snapshot S1 while Anterior still has
                        ' one element, so nothing is logged and Anterior becomes S1. The user then
                        ' edits and saves. Gravar reaches this case again, takes S2, sees Anterior
                        ' has more than one element, and logs the difference between S2 and S1
                        ' against lbl_Cod.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

                        If Vetor_Dados_Anterior.Length > 1 Then
                            Call Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_VARIACAO_PRECOS", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        ' The current snapshot becomes the baseline for the next save's
                        ' comparison.
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the variation report. It first offers to save when the user may alter and the form is
    ''' in the editing state (btn_Editar disabled). The print settings form opens before the report.
    ''' </summary>
    Private Sub Relatorio()
        Try
            If TbPermissoes!X_ALTERAR = True Then
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                        Call Gravar(0)
                    End If
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            ' Clears the shared report formula string so a value left by another form is not
            ' passed to Centra_Relatorio.
            Ds_Formula_Relatorio = ""
            Call Centra_Relatorio("rel_Cereais_Variacao_Precos.lay", "RELAÇÃO DE VARIACAO DE PRECOS CADASTRADAS.", "Relatório de Variação de Preços Cadastradas", False)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "Operações"

    ''' <summary>
    ''' Resets the form for a new record. Comando 0 is a user or Load request: it does nothing when
    ''' btn_Novo is disabled, and it offers to save unsaved input. Comando 2 comes from Excluir and
    ''' closes the write cursor, so the next Gravar opens an empty cursor and does not reuse the
    ''' deleted row.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try

            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            If Comando = 0 Then
                If btn_Novo.Enabled = False Then Exit Sub
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then
                        Call Gravar(0)
                    End If
                End If
            End If
            ' With Comando 0 the write cursor stays open on the previous row. That does no harm,
            ' because Gravar calls AddNew whenever lbl_Cod holds no number.
            If Comando = 2 Then
                If TbVariacaoPrecos.State = ADODB.ObjectStateEnum.adStateOpen Then TbVariacaoPrecos.Close()
            End If

            ' Type_Cast runs before Controla_Botoes(1), so the field reset happens first and then
            ' the new-record formatting is applied to the result.
            Call Type_Cast(Me)

            Call Controla_Botoes(1)

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Enters editing only when btn_Editar is enabled, that is, when a record is in the saved state
    ''' and the user has the alter right.
    ''' </summary>
    Private Sub Alterar()
        Try
            If btn_Editar.Enabled = False Then Exit Sub
            Call Controla_Botoes(3)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' When both product and filial hold numbers, it only reloads the grid for that product and
    ''' leaves fields and buttons as they are. Otherwise it resets the form to the new-record state.
    ''' </summary>
    Private Sub Cancelar()
        Try

            If IsNumeric(txt_Produto.Text) And IsNumeric(txt_Filial.Text) Then
                Carrega_Grid()
            Else
                Call Type_Cast(Me)
                Call Controla_Botoes(1)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' With a numeric lbl_Cod it deletes that row by key after a confirmation that defaults to No.
    ''' Without a code there is no database row, and the prompt only confirms dropping the unsaved
    ''' entry.
    ''' </summary>
    Private Sub Excluir()
        Try
            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            If IsNumeric(lbl_Cod.Text) = True Then
                If MsgBox("Confirma Exclusão da Variação de Preço do Produto: " & txt_Produto.Text & "?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
                ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE (CD_VARIACAO_PRECO = " & lbl_Cod.Text & ")")
            Else
                If MsgBox("Cancelar Cadastro?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
            End If

            ' The grid reloads before Novo(2) resets the form, so Carrega_Grid still sees the
            ' product code and lists the remaining rows for that product.
            If txt_Produto.Enabled = True Then txt_Produto.Focus()
            Ds_Pesquisa.Clear()
            dgv_Detalhamento.DataSource = Nothing
            Carrega_Grid()
            Novo(2)

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Validates, checks for overlapping periods on insert, writes through TbVariacaoPrecos, and
    ''' then reloads the row. Only Comando 0 moves the buttons to the saved state, and every caller
    ''' in this form passes 0. It returns at once when btn_Salvar is disabled, so the shortcut key
    ''' does nothing outside the editing state.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try

            If btn_Salvar.Enabled = False Then Exit Sub
            Dim Consulta_Sql As String
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' Every check runs before the combined test below, so all invalid fields get marked in
            ' one pass and not just the first.
            If Not IsNumeric(txt_Filial.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
            If Not IsNumeric(txt_Produto.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            If Not IsNumeric(txt_Operacao.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Código da Operação é Obrigatório.")
            If Not IsNumeric(txt_VlMaximo.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_VlMaximo, "Valor Máximo é Obrigatório.")
            If Not IsDate(txt_DtInicial.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Inicial é Obrigatória.")
            If Not IsDate(txt_DtFinal.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Data Final é Obrigatória.")
            ' A zero or negative maximum gets the same message as a missing one. Formata_Campos
            ' normally leaves a formatted number in this field, and that number is compared here.
            If txt_VlMaximo.Text <= 0 Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_VlMaximo, "Valor Máximo é Obrigatório.")

            ' Going by the field comment further down, Verifica_ErrorProvider validates the form's
            ' fields. Any error text left on a control stops the save and moves focus to the first
            ' marked field.
            If (Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' ### Inicio Validação do Código ### 
            Dim TbVarag2 As New ADODB.Recordset
            ' The overlap check runs only for new rows. Saving an existing row skips it, so
            ' changing the dates of a loaded record is not compared with other periods.
            If IsNumeric(lbl_Cod.Text) = False Then
                With TbVarag2
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                    ' Two periods overlap when the stored start is on or before the new end and
                    ' the stored end is on or after the new start. Example: stored 01/03–31/03
                    ' against new 15/03–15/04 gives 01/03 <= 15/04 and 31/03 >= 15/03, so the save
                    ' is refused. New 01/04–30/04 fails 31/03 >= 01/04 and is allowed. Dates are
                    ' sent as yyyy-MM-dd, so the comparison does not depend on the client's date
                    ' format.
                    Consulta_Sql = "SELECT * FROM DBO.SEL_CEREAIS_VARIACAO_PRECOS WHERE " & _
                                   "(CD_FILIAL = " & txt_Filial.Text & ") AND " & _
                                   "(CD_MATERIAL = " & txt_Produto.Text & ") AND " & _
                                   "(CD_OPERACAO = " & txt_Operacao.Text & ") AND " & _
                                   "(DT_INICIO <= CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102) AND " & _
                                   "DT_FIM >= CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102)) ORDER BY DT_FIM DESC"
                    .Open(Consulta_Sql, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Consulta_Sql = String.Empty
                    ' RecordCount needs the client-side cursor set above. A server-side cursor
                    ' could report -1 here.
                    If .RecordCount > 0 Then
                        MsgBox("ATENÇÃO!" & vbNewLine & vbNewLine & _
                               "INTERVALO DE VARIAÇÃO DE PREÇO JÁ CADASTRADO PARA ESTE PRODUTO." & vbNewLine & vbNewLine & _
                               "NÃO É PERMITIDO CADASTRAR NOVA VARIAÇÃO COM O MESMO PERÍODO!", vbExclamation, My.Application.Info.Title)
                        Call txt_DtInicial.Focus()
                        .Close()
                        Exit Sub
                    End If
                    .Close()
                    TbVarag2 = Nothing
                End With
            End If
            ' ### Fim Validação do Código ### 

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
            With TbVariacaoPrecos

                ' A closed cursor means there is no loaded row. The key 0 query returns the
                ' table's columns with no rows, which gives an updatable cursor for AddNew. When
                ' it is open, it is the view row Localizar locked, and the fields below overwrite
                ' that row.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    Consulta_Sql = "SELECT * FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE (CD_VARIACAO_PRECO = 0)"
                    .Open(Consulta_Sql, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                    Consulta_Sql = String.Empty
                End If
                ' Only an insert records the creating user. Every save, insert or edit, records
                ' the updating user and the server timestamp.
                If IsNumeric(lbl_Cod.Text) = False Then
                    .AddNew()
                    !CD_USUARIO = Codigo_Usuario
                End If
                !CD_USUARIOAT = Codigo_Usuario
                !CD_MATERIAL = txt_Produto.Text
                !CD_FILIAL = txt_Filial.Text
                !CD_OPERACAO = txt_Operacao.Text
                !VL_MAXIMO = CDbl(txt_VlMaximo.Text)
                !DT_INICIO = txt_DtInicial.Text
                !DT_FIM = txt_DtFinal.Text
                !DT_ATUALIZACAO = Busca_DataHora_Servidor(4)
                ' If Update fails, the Catch below cancels the pending AddNew or edit on the
                ' shared cursor.
                .Update()
            End With

            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

            If Comando = 0 Then Call Controla_Botoes(4)

            ' The new key is read only after Update has inserted the row. It gives lbl_Cod a
            ' number, so later saves update this row and do not insert again.
            If IsNumeric(lbl_Cod.Text) = False Then
                lbl_Cod.Text = Busca_Identity("TBL_CEREAIS_VARIACAO_PRECOS")
            End If

            ' Localizar reloads the saved row from the view. That fills the joined descriptions
            ' (logins, filial, material) and runs Controla_Botoes(4) again with the fresh data.
            Call Carrega_Grid()

            Codigo_Pesquisado = lbl_Cod.Text
            Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            TbVariacaoPrecos.CancelUpdate()
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the row whose key is in the shared Codigo_Pesquisado, which is set by the grid, by
    ''' Gravar and by the search forms. A value of 0 means there is nothing to load. The value is
    ''' reset to 0 once the query is open, so a stale key is not loaded a second time.
    ''' </summary>
    Private Sub Localizar()
        Dim Consulta_Sql As String
        Try

            If Codigo_Pesquisado = 0 Then Exit Sub

            ' The form is reset before the query, so when no row is found the form is left empty.
            Call Type_Cast(Me)

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."
            Application.DoEvents()

            With TbVariacaoPrecos
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()

                Consulta_Sql = "SELECT * FROM DBO.SEL_CEREAIS_VARIACAO_PRECOS WHERE (CD_VARIACAO_PRECO = " & Codigo_Pesquisado & ")"
                ' The pessimistic lock and the open cursor are kept so Gravar can update this same
                ' row in place.
                .Open(Consulta_Sql, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                Codigo_Pesquisado = 0
                Consulta_Sql = String.Empty
                If .RecordCount = 0 Then
                    Call Loading_Fim()
                    Exit Sub
                End If
                ' Each field is copied only when the column holds a usable value. A NULL column
                ' leaves the control as Type_Cast set it.
                If IsNumeric(!CD_VARIACAO_PRECO.Value) Then lbl_Cod.Text = !CD_VARIACAO_PRECO.Value
                If IsNumeric(!CD_MATERIAL.Value) Then txt_Produto.Text = !CD_MATERIAL.Value
                If IsNumeric(!CD_FILIAL.Value) Then txt_Filial.Text = !CD_FILIAL.Value
                If IsNumeric(!CD_OPERACAO.Value) Then txt_Operacao.Text = !CD_OPERACAO.Value
                If IsNumeric(!VL_MAXIMO.Value) Then txt_VlMaximo.Text = !VL_MAXIMO.Value
                If IsDate(!DT_INICIO.Value) Then txt_DtInicial.Text = !DT_INICIO.Value
                If IsDate(!DT_FIM.Value) Then txt_DtFinal.Text = !DT_FIM.Value
                If IsDate(!DT_CADASTRO.Value) Then lbl_DtCadastro.Text = !DT_CADASTRO.Value
                If IsDate(!DT_ATUALIZACAO.Value) Then lbl_DtAtualizacao.Text = !DT_ATUALIZACAO.Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                Application.DoEvents()

                If IsDBNull(!DS_LOGIN.Value) = False Then lbl_Usuario.Text = !DS_LOGIN.Value
                If IsDBNull(!DS_LOGINAT.Value) = False Then lbl_UsuarioAt.Text = !DS_LOGINAT.Value
                If IsDBNull(!DS_FILIAL.Value) = False Then lbl_Filial.Text = !DS_FILIAL.Value
                If IsDBNull(!DS_MATERIAL.Value) = False Then lbl_Produto.Text = !DS_MATERIAL.Value

            End With

            ' Moves to the saved state and takes the history baseline snapshot from the values
            ' just shown.
            Call Controla_Botoes(4)

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sets header alignment for grid columns looked up by name. Those columns must already exist
    ''' when Load calls this, before any data is bound. With AutoGenerateColumns off, binding a data
    ''' source adds no columns for the extra fields the query returns.
    ''' </summary>
    Private Sub Alinha_Header()
        Try

            dgv_Detalhamento.Columns("CD_MATERIAL").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Detalhamento.Columns("DS_MATERIAL").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_Detalhamento.Columns("CD_FILIAL").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Detalhamento.Columns("CD_OPERACAO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Detalhamento.Columns("VL_MAXIMO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Detalhamento.Columns("DT_INICIO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Detalhamento.Columns("DT_FIM").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Detalhamento.AutoGenerateColumns = False

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from the view. With a numeric product, "123" for example, the filter becomes
    ''' ((CD_MATERIAL &gt; 0) AND (CD_MATERIAL =123)). With no product it lists every row with a
    ''' positive material code, sorted by key.
    ''' </summary>
    Private Sub Carrega_Grid()

        Try
            Dim Condicao As String
            Condicao = "(CD_MATERIAL > 0)"

            If IsNumeric(txt_Produto.Text) Then
                Condicao = Condicao & " AND (CD_MATERIAL =" & txt_Produto.Text & ")"
            End If

            Dim Consulta_Sql As String = "SELECT CD_VARIACAO_PRECO, " & _
                                                "CD_MATERIAL, " & _
                                                "DS_MATERIAL, " & _
                                                "CD_FILIAL, " & _
                                                "CD_OPERACAO, " & _
                                                "VL_MAXIMO, " & _
                                                "DT_INICIO, " & _
                                                "DT_FIM, " & _
                                                "DT_CADASTRO, " & _
                                                "DT_ATUALIZACAO, CD_USUARIO " & _
                                          "FROM DBO.SEL_CEREAIS_VARIACAO_PRECOS WHERE (" & Condicao & ") ORDER BY CD_VARIACAO_PRECO"

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."

            Call Loading_Inicia()
            ' The dataset is cleared before Fill, because Fill adds rows to an existing table and
            ' old rows would otherwise remain.
            Ds_Pesquisa.Clear()
            Dt_Adapter = New OleDbDataAdapter(Consulta_Sql, ConexaoBd.CnBanco.ConnectionString)
            Dt_Adapter.Fill(Ds_Pesquisa, "TBL_CEREAIS_VARIACAO_PRECOS")
            Bs_Pesquisa.DataSource = Ds_Pesquisa
            Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("TBL_CEREAIS_VARIACAO_PRECOS").TableName
            Nav_Bar.BindingSource = Bs_Pesquisa
            ' The grid binds to the table's DefaultView while Nav_Bar goes through Bs_Pesquisa.
            ' Both point at the same table.
            dgv_Detalhamento.DataSource = Ds_Pesquisa.Tables("TBL_CEREAIS_VARIACAO_PRECOS").DefaultView
            Call Loading_Fim()


            Condicao = String.Empty
            Consulta_Sql = String.Empty
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Closes and releases both form-level recordsets, including the permission cursor other
    ''' handlers read, and then hands the form to Libera_Form.
    ''' </summary>
    Private Sub frm_Cereais_Variacao_Precos_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If TbVariacaoPrecos.State = ADODB.ObjectStateEnum.adStateOpen Then TbVariacaoPrecos.Close()
            TbVariacaoPrecos = Nothing
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            TbPermissoes = Nothing
            Call Libera_Form(Me)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Copies every variation row of the current product to a destination product picked in the
    ''' material search, keeping the filial, operation, maximum and dates. Each source row is
    ''' inserted only when the destination has no row at all for that filial. The first filial that
    ''' already exists stops the loop, and rows inserted before that point stay, because no
    ''' transaction is used.
    ''' </summary>
    Private Sub Copiar_Registro()

        Dim SQL As String = ""

        Try
            If Not IsNumeric(txt_Produto.Text) Then
                MsgBox("Selecione um Produto para poder Efetuar a Cópia do Registro!", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            Dim Cod_Destino As String = ""

            Dim AdoRs_Consulta As New ADODB.Recordset
            Dim AdoRs_Carga As New ADODB.Recordset

            AdoRs_Consulta.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            AdoRs_Consulta.ActiveConnection = ConexaoBd.CnBanco
            AdoRs_Carga.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            AdoRs_Carga.ActiveConnection = ConexaoBd.CnBanco

            '' Pesquisa o Produto que receberá os Parâmetros ''
            frm_PesqMateriais.Text = "Pesquisa de Materiais"
            ' frm_Nome tells the search form which form requested it. The picked code comes back
            ' through the shared Codigo_Pesquisado.
            frm_Nome = Me.Name & "_Variacao_Preco"
            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Cereais_Variacao_Precos")
            Cod_Destino = Codigo_Pesquisado
            If Not IsNumeric(Cod_Destino) Then
                MsgBox("Nenhum Cadastro Encontrado com o Código Informado.", vbCritical + vbOKOnly, My.Application.Info.Title)
                Exit Sub
            End If

            ' Only requires Busca_Count to return something numeric for a CD_VARIACAO_PRECO match
            ' on the picked code before going on.
            If Not IsNumeric(CStr(Busca_Count("TBL_CEREAIS_VARIACAO_PRECOS", "CD_VARIACAO_PRECO = '" & Cod_Destino & "'"))) Then
                MsgBox("Nenhum Cadastro Encontrado com o Código Informado.", vbCritical + vbOKOnly, My.Application.Info.Title)
                Exit Sub
            End If

            If MsgBox("Confirma Copiar Registro Atual?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbNo Then
                Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Copiando Registro."
            Application.DoEvents()

            With AdoRs_Consulta
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                SQL = "SELECT * FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE CD_MATERIAL = '" & Me.txt_Produto.Text & "'"
                .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                SQL = String.Empty
                If .RecordCount > 0 Then
                    ' Example: source rows for filials 1 and 1 (two periods). The first iteration
                    ' inserts a row for filial 1. The second finds that new row for the same
                    ' filial and stops with the "already exists" message, so only one period is
                    ' copied.
                    While AdoRs_Consulta.EOF = False
                        With AdoRs_Carga
                            If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                            frm_Principal.st_Status.Text = "Aguarde... Gravando Registros - " & AdoRs_Consulta.Fields("CD_MATERIAL").Value
                            Application.DoEvents()
                            ' The duplicate test is by product and filial only, not by date range.
                            SQL = "SELECT * FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE CD_MATERIAL = '" & Cod_Destino & "'" & " AND CD_FILIAL ='" & AdoRs_Consulta.Fields("CD_FILIAL").Value & "'"
                            .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockPessimistic)
                            SQL = String.Empty
                            If .RecordCount <= 0 Then
                                .AddNew()
                                .Fields("CD_MATERIAL").Value = Cod_Destino
                                .Fields("CD_FILIAL").Value = AdoRs_Consulta.Fields("CD_FILIAL").Value
                                .Fields("CD_USUARIO").Value = Codigo_Usuario
                                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                                .Fields("CD_OPERACAO").Value = AdoRs_Consulta.Fields("CD_OPERACAO").Value
                                .Fields("VL_MAXIMO").Value = AdoRs_Consulta.Fields("VL_MAXIMO").Value
                                .Fields("DT_INICIO").Value = AdoRs_Consulta.Fields("DT_INICIO").Value
                                .Fields("DT_FIM").Value = AdoRs_Consulta.Fields("DT_FIM").Value
                                ' The copy gets fresh creation and update timestamps from the
                                ' server and the current user as creator and updater, not the
                                ' source row's values.
                                .Fields("DT_CADASTRO").Value = Busca_DataHora_Servidor(4)
                                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                                .Update()
                            Else
                                MsgBox("Já existe Variação de Preço Cadastrado para este produto!", vbInformation, My.Application.Info.Title)
                                Codigo_Pesquisado = 0
                                .Close()
                                AdoRs_Consulta.Close()
                                Exit Sub
                            End If
                        End With
                        AdoRs_Consulta.MoveNext()
                    End While
                Else
                    MsgBox("Nenhum Cadastro de Variação de Preço Encontrado com o Código do Material Informado.", vbExclamation + vbOKOnly, My.Application.Info.Title)
                    Codigo_Pesquisado = 0
                    .Close()
                    Exit Sub
                End If

            End With
            If AdoRs_Carga.State = ADODB.ObjectStateEnum.adStateOpen Then AdoRs_Carga.Close()
            If AdoRs_Consulta.State = ADODB.ObjectStateEnum.adStateOpen Then AdoRs_Consulta.Close()

            ' Switches the screen to the destination product. Calling the Validating handlers
            ' directly runs the same lookups as leaving the fields: product description and grid
            ' reload, then the filial description for the session's Codigo_Filial.
            Dim cancel As New System.ComponentModel.CancelEventArgs
            Codigo_Pesquisado = 0
            Me.txt_Produto.Text = Cod_Destino
            Call Me.txt_Produto_Validating(Me, cancel)
            Cod_Material = Cod_Destino
            Me.txt_Filial.Text = Codigo_Filial
            Call Me.txt_Filial_Validating(Me, cancel)
            Cod_Filial = Codigo_Filial
            MsgBox("Cópia Efetuada com Sucesso!", vbInformation + vbOKOnly, My.Application.Info.Title)

            Call Me.Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Eventos do Form"

    ''' <summary>
    ''' Central command dispatcher for the form's shortcut keys, and also for the toolbar buttons,
    ''' which send these keys. Each branch fires only when Shift is not held and leaves the event
    ''' unhandled.
    ''' </summary>
    Private Sub frm_Cereais_Variacao_Precos_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
                ' Focus moves to the product field before Cancelar, so a pending Validating on the
                ' field being left runs first.
                If txt_Produto.Enabled = True Then
                    txt_Produto.Focus()
                End If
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
                Call Informacao_Tabelas(Me, "TBL_CEREAIS_VARIACAO_PRECOS", "SEL_CEREAIS_VARIACAO_PRECOS")
                Exit Sub
            End If
            'Sair;
            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Enter_Tab gets every key press on the form, so Enter can move between fields.
    ''' </summary>
    Private Sub frm_Cereais_Variacao_Precos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call Enter_Tab(Me, e)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the change-history search only for a saved record. frm_Nome tells that form which
    ''' form's log to show.
    ''' </summary>
    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    ''' <summary>
    ''' Sends the key named by Busca_Descricao_Tecla in SendKeys brace syntax. The form's KeyDown
    ''' then runs the action, so a button and its shortcut share one path and the same checks.
    ''' </summary>
    Private Sub btn_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Novo.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Novo) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Editar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Editar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Excluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Excluir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Excluir) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
    End Sub

    Private Sub btn_Imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Imprimir.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Imprimir) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Salvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Salvar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Salvar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancelar.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Cancelar) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Ajuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ajuda.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Ajuda) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_InfoTab) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Order matters here. Permissions are read first because Novo(0), through Controla_Botoes,
    ''' reads TbPermissoes. The write cursor's connection is set before anything can call Gravar or
    ''' Localizar.
    ''' </summary>
    Private Sub frm_Cereais_Variacao_Precos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)

            'Ajustes Iniciais...
            With TbVariacaoPrecos
                .ActiveConnection = ConexaoBd.CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            End With

            Call Novo(0)
            Call Alinha_Header()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs only for users with the alter right and only in the editing state. It asks to save with
    ''' Cancel as the default: Cancel keeps the form open, Yes saves, and No drops the input and
    ''' disposes the form when the MDI parent is closing.
    ''' </summary>
    Private Sub frm_Cereais_Variacao_Precos_FormClosing(ByVal sender As Object, _
                                                        ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            Dim Result As New MsgBoxResult
            If TbPermissoes!X_Alterar = True Then
                If btn_Editar.Enabled = False Then
                    Result = MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", vbQuestion + vbYesNoCancel + vbDefaultButton3, My.Application.Info.Title)
                    Select Case Result
                        Case vbCancel
                            e.Cancel = True
                            Exit Sub
                        Case vbYes
                            Call Gravar(0)
                        Case vbNo
                            frm_Principal.ErrorProvider.Clear()
                            If e.CloseReason = CloseReason.MdiFormClosing Then
                                Me.Dispose()
                            End If
                    End Select
                End If
                ' Errors are cleared and checked again, so the close is cancelled only when
                ' Verifica_ErrorProvider finds errors that are still there, for example after a
                ' Yes whose save failed validation.
                frm_Principal.ErrorProvider.Clear()
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region "Eventos Específicos"

#Region "Produto"

    ''' <summary>
    ''' Opens the material search. frm_Nome tells the search form where to send the pick. Clearing
    ''' txt_DescCampo before validating forces the lookup, since Validating skips it when the text
    ''' equals txt_DescCampo.
    ''' </summary>
    Private Sub btn_Produto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Produto.Click
        Try

            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")

            If IsNumeric(txt_Produto.Text) Then
                Dim cancel As New System.ComponentModel.CancelEventArgs
                txt_DescCampo = ""
                Call txt_Produto_Validating(Me, cancel)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Produto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Produto.GotFocus
        Call ComFocus(txt_Produto, "Código do Produto.", 0)
    End Sub

    Private Sub txt_Produto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Produto.LostFocus
        Call SemFocus(txt_Produto, 1)
    End Sub

    ''' <summary>
    ''' The search key on the field opens the same search as the button.
    ''' </summary>
    Private Sub txt_Produto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Produto.KeyDown
        Try

            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Produto_Click(sender, e)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' NumerosD maps each typed character code to the one the field keeps. The result replaces the
    ''' key in place.
    ''' </summary>
    Private Sub txt_Produto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Resolves the product code to its description and reloads the grid for that product. An
    ''' unknown code cancels validation so focus stays. An empty or non-numeric field only gets an
    ''' error mark and still lets focus leave. Text equal to txt_DescCampo skips the lookup.
    ''' </summary>
    Private Sub txt_Produto_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txt_Produto.Validating
        Try

            If txt_Produto.Text = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
                Exit Sub
            End If

            ' Skips the database round trip when the text matches txt_DescCampo. The search
            ' buttons clear that value so their result is always looked up.
            If txt_Produto.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Produto.Text) Then

                Dim Consulta_Sql As String
                Dim TbRetorno As New ADODB.Recordset

                With TbRetorno
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    Consulta_Sql = "SELECT DS_MATERIAL FROM DBO.SEL_MATERIAIS WHERE CD_MATERIAL = " & txt_Produto.Text
                    .Open(Consulta_Sql, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    Consulta_Sql = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Nenhum Registro com este Código.")
                        lbl_Produto.Text = ""
                        e.Cancel = True
                    Else
                        lbl_Produto.Text = !DS_MATERIAL.Value
                        ' Cod_Material and Desc_Material change only after a successful lookup.
                        ' The grid then lists only this product's variations.
                        Cod_Material = txt_Produto.Text
                        Desc_Material = lbl_Produto.Text
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "")
                        Call Carrega_Grid()
                    End If
                    .Close()
                End With
                TbRetorno = Nothing
            Else
                lbl_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region "Formata Campos"
    ''' <summary>
    ''' Replaces a non-numeric maximum with 0 and applies the Standard named format. Gravar and the
    ''' field's own Validating rely on this to always compare a number.
    ''' </summary>
    Private Sub Formata_Campos()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()
            If Not IsNumeric(txt_VlMaximo.Text) Then txt_VlMaximo.Text = 0
            txt_VlMaximo.Text = Format(txt_VlMaximo.Text, "Standard")
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "Empresa"

    Private Sub txt_Filial_GotFocus(sender As Object, e As EventArgs) Handles txt_Filial.GotFocus
        Call ComFocus(txt_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As EventArgs) Handles txt_Filial.LostFocus
        Call SemFocus(txt_Filial, 1)
    End Sub

    Private Sub txt_Filial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Filial_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Checks the filial against TBL_EMPRESAS_FILIAIS for the current Codigo_Empresa only, so a
    ''' filial code from another company is reported as not found. Unlike the product lookup, it
    ''' does not reload the grid.
    ''' </summary>
    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        Try
            If txt_Filial.Text = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
                Exit Sub
            End If

            If txt_Filial.Text = txt_DescCampo Then Exit Sub
            If IsNumeric(txt_Filial.Text) Then
                Dim SQL As String
                Dim TbRetorno As New ADODB.Recordset
                With TbRetorno
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    SQL = "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " & txt_Filial.Text & " AND CD_EMPRESA = " & Codigo_Empresa
                    .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    SQL = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Nenhuma Filial com este Código")
                        lbl_Filial.Text = ""
                        e.Cancel = True
                    Else
                        lbl_Filial.Text = !DS_FILIAL.Value
                        Cod_Filial = txt_Filial.Text
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "")
                    End If
                    .Close()
                End With
                TbRetorno = Nothing
            Else
                lbl_Filial.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqFilial, "frm_Filial")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

#Region "Operação"

    Private Sub txt_Operacao_GotFocus(sender As Object, e As EventArgs) Handles txt_Operacao.GotFocus
        Call ComFocus(txt_Operacao, "Código da Operação.", 1)
    End Sub

    Private Sub txt_Operacao_LostFocus(sender As Object, e As EventArgs) Handles txt_Operacao.LostFocus
        Call SemFocus(txt_Operacao, 1)
    End Sub

    Private Sub txt_Operacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Operacao.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Operacao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then
                Call btn_Operacao_Click(sender, e)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Looks up the operation through inner joins to TBL_CME and TBL_CFOP. An operation without a
    ''' matching CME or CFOP row is reported as not found, even if it exists in
    ''' TBL_CEREAIS_OPERACOES. A non-numeric value clears both the label and the error mark.
    ''' </summary>
    Private Sub txt_Operacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Operacao.Validating
        Try
            If Trim(txt_Operacao.Text) = "" Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Código da Operação é Obrigatório.")
                lbl_Operacao.Text = ""
                Exit Sub
            End If

            If txt_Operacao.Text = txt_DescCampo Then Exit Sub

            If IsNumeric(txt_Operacao.Text) Then
                Dim SQL As String
                Dim TbRetorno As New ADODB.Recordset
                With TbRetorno
                    .ActiveConnection = ConexaoBd.CnBanco
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    SQL = "SELECT dbo.TBL_CEREAIS_OPERACOES.CD_OPERACAO, dbo.TBL_CEREAIS_OPERACOES.CD_GERACAO_NF, dbo.TBL_CEREAIS_OPERACOES.DS_OPERACAO, dbo.TBL_CFOP.DS_CFOP_DENTRO, dbo.TBL_CFOP.DS_CFOP_FORA, dbo.TBL_CFOP.DS_NATUREZA_RESUMIDA " & _
                        "FROM dbo.TBL_CEREAIS_OPERACOES INNER JOIN " & _
                        "dbo.TBL_CME ON dbo.TBL_CEREAIS_OPERACOES.CD_CME = dbo.TBL_CME.CD_CME INNER JOIN " & _
                        "dbo.TBL_CFOP ON dbo.TBL_CME.CD_CFOP_CONTRIBUINTE = dbo.TBL_CFOP.CD_CFOP " & _
                        "WHERE (dbo.TBL_CEREAIS_OPERACOES.CD_OPERACAO = " & txt_Operacao.Text & ")"
                    .Open(SQL, System.Reflection.Missing.Value, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)
                    SQL = String.Empty

                    If .RecordCount = 0 Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Nenhum Registro com este Código")
                        lbl_Operacao.Text = ""
                        e.Cancel = True
                    Else
                        lbl_Operacao.Text = !DS_OPERACAO.Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
                    End If
                    .Close()
                End With
                TbRetorno = Nothing
            Else
                lbl_Operacao.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After the operation search returns a code, txt_DescCampo is cleared so the Validating call
    ''' runs the lookup and fills the label.
    ''' </summary>
    Private Sub btn_Operacao_Click(sender As Object, e As EventArgs) Handles btn_Operacao.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqCereais_Operacoes, "frm_Cereais_Operacoes")
            If IsNumeric(txt_Operacao.Text) Then
                frm_Principal.st_Status.Text = "Buscando Natureza da Operação."
                Application.DoEvents()
                txt_DescCampo = ""
                Dim cancel As New System.ComponentModel.CancelEventArgs
                Call txt_Operacao_Validating(Me, cancel)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region

#Region "Vigência Inicial - Vigência Final"

    Private Sub txt_DtInicial_GotFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.GotFocus
        Call ComFocus(txt_DtInicial, "Data Inicial.", 0)
    End Sub

    Private Sub txt_DtInicial_LostFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.LostFocus
        Call SemFocus(txt_DtInicial, 1)
    End Sub

    ''' <summary>
    ''' Enter queues a Tab before the character filter runs, so Enter moves to the next field.
    ''' </summary>
    Private Sub txt_DtInicial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DtInicial.KeyPress
        If e.KeyChar = Chr(13) Then
            SendKeys.Send("{TAB}")
        End If
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' A valid start date also overwrites the end date, making the default period a single day.
    ''' Clearing the start clears the end. Format_Data returning False cancels validation and keeps
    ''' focus on the field.
    ''' </summary>
    Private Sub txt_DtInicial_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtInicial.Validating
        Try
            If Trim(txt_DtInicial.Text) <> "" Then
                If Not Format_Data(txt_DtInicial, txt_DtInicial.Text) Then
                    e.Cancel = True
                    Exit Sub
                Else
                    txt_DtFinal.Text = txt_DtInicial.Text
                End If
            Else
                txt_DtFinal.Text = ""
            End If
            ' These clear the marks on both dates, so an error left on the end date by an earlier
            ' "end before start" check is removed whenever the start is validated again.
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "")
            Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "")


        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_DtFinal_GotFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.GotFocus
        Call ComFocus(txt_DtFinal, "Data Final.", 0)
    End Sub

    Private Sub txt_DtFinal_LostFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.LostFocus
        Call SemFocus(txt_DtFinal, 1)
    End Sub

    Private Sub txt_DtFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_DtFinal.KeyPress
        If e.KeyChar = Chr(13) Then
            SendKeys.Send("{TAB}")
        End If
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An end date before the start gets an error mark without cancelling, so Gravar later refuses
    ''' the save. A valid period offers to save right away and start a new record. An empty end
    ''' takes the start date.
    ''' </summary>
    Private Sub txt_DtFinal_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtFinal.Validating
        Try
            If Trim(txt_DtFinal.Text) <> "" Then
                If Not Format_Data(txt_DtFinal, txt_DtFinal.Text) Then
                    e.Cancel = True
                    Exit Sub
                Else
                    ' Compares as dates, not text. For example, 05/04 is after 20/03 even though
                    ' "05" sorts before "20".
                    If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "A Data Final deve ser Maior que a Data Inicial.")
                    Else
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "")
                        Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "")
                        ' Not offered when the save itself validates the field (Verifica_ErrorProvider): it saves next.
                        If Not Validando_Campo_Ativo AndAlso MsgBox("Confirma Gravar a Variação de Preço?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbYes Then
                            Call Gravar(0)
                            ' After the save prompted here, the form resets for the next entry and
                            ' focus returns to the product.
                            Call Novo(0)
                            txt_Produto.Focus()
                        End If
                    End If
                End If
            Else
                If Not IsDate(txt_DtFinal.Text) Then txt_DtFinal.Text = txt_DtInicial.Text
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & _
                         "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Valor Máximo"

    Private Sub txt_VlMaximo_GotFocus(sender As Object, e As EventArgs) Handles txt_VlMaximo.GotFocus
        Call ComFocus(txt_VlMaximo, "Valor Máximo de Variação.", 0)
    End Sub

    Private Sub txt_VlMaximo_LostFocus(sender As Object, e As EventArgs) Handles txt_VlMaximo.LostFocus
        Call SemFocus(txt_VlMaximo, 1)
    End Sub

    ''' <summary>
    ''' Uses the same NumerosD key filter as the product field.
    ''' </summary>
    Private Sub txt_VlMaximo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_VlMaximo.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub


    ''' <summary>
    ''' Handles txt_VlMaximo.Validating. It formats the value and clears the error mark only when
    ''' the maximum is positive. It never sets an error, so a zero value passes here and is refused
    ''' later by Gravar.
    ''' </summary>
    Private Sub txt_Grau_Validating(sender As Object, e As CancelEventArgs) Handles txt_VlMaximo.Validating
        Call Formata_Campos()
        If txt_VlMaximo.Text > 0 Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_VlMaximo, "")
    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Loads the double-clicked row by its CD_VARIACAO_PRECO through the same Localizar path that
    ''' Gravar uses.
    ''' </summary>
    Private Sub dgv_Detalhamento_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Detalhamento.DoubleClick
        If dgv_Detalhamento.RowCount > 0 Then
            Codigo_Pesquisado = dgv_Detalhamento.CurrentRow.Cells.Item("CD_VARIACAO_PRECO").Value
            Call Me.Localizar()
        End If
    End Sub

#End Region

#Region "Copiar Registro"

    ''' <summary>
    ''' Copies the current product's variations to another product (see Copiar_Registro).
    ''' </summary>
    Private Sub btn_Copiar_Click(sender As Object, e As EventArgs) Handles btn_Copiar.Click
        Call Copiar_Registro()
    End Sub
#End Region

#End Region

End Class
