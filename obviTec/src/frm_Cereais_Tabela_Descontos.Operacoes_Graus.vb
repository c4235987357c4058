Imports ADODB
Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' Each row of TBL_CEREAIS_TABELAS_DESCONTOS is one grade of a product and branch. With "Utiliza Tabela
''' Cadastro de Descontos" = Não the grade carries the moisture, impurity and drying discounts (GroupBox1);
''' with Sim it is a grade range (txtGrau à txtGrauFinal) of one registered discount (GroupBox2).
''' </summary>
Partial Public Class frm_Cereais_Tabela_Descontos
    Inherits System.Windows.Forms.Form

#Region "Controla Botões"

    ''' <summary>
    ''' Sets which fields and toolbar buttons take input for a screen state. Comando 1 is a blank
    ''' new record (from Novo and Cancelar), 3 is editing the record on screen (from Alterar), and 4
    ''' is a record just loaded or saved (from Localizar and Gravar). When no error occurs, each
    ''' path ends by reapplying the group rule of Utiliza_Tabela_Descontos, so the state of
    ''' GroupBox1 and GroupBox2 follows the combo last.
    ''' </summary>
    Private Sub Controla_Botoes(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            ' DoEvents lets the status text repaint before the work below. It also runs any other
            ' pending window messages at this point.
            Application.DoEvents()

            ' A user with none of the include, delete and alter permissions gets a locked screen
            ' whatever Comando asks for. btn_Cancelar is left as it was in this case.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And TbPermissoes.Fields("X_EXCLUIR").Value = False And TbPermissoes.Fields("X_ALTERAR").Value = False Then
                Call Habilita_Campo(Campo_Desabilitado, Me)
                btn_Novo.Enabled = False
                btn_Salvar.Enabled = False
                btn_Editar.Enabled = False
                btn_Excluir.Enabled = False
            Else
                Select Case Comando
                    Case 1 'Novo
                        ' In new-record mode btn_Excluir is enabled together with Salvar. On a
                        ' record without a numeric code, Excluir only asks to cancel the new entry
                        ' and deletes nothing.
                        If TbPermissoes.Fields("X_INCLUIR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Excluir.Enabled = True
                        Else
                            Call Habilita_Campo(Campo_Desabilitado, Me)
                            btn_Salvar.Enabled = False
                            btn_Excluir.Enabled = False
                        End If
                        ' Both audit snapshots shrink to one element. The next positioning (Case
                        ' 4) then sees Vetor_Dados_Anterior.Length = 1 and passes nothing to
                        ' Grava_Vetor_Dados_Tela. For a new record, that first positioning is the
                        ' one Gravar triggers before the identity code reaches lbl_Cod.
                        ReDim Vetor_Dados_Atual(0)
                        ReDim Vetor_Dados_Anterior(0)
                        btn_Novo.Enabled = False
                        btn_Editar.Enabled = False
                        btn_Cancelar.Enabled = True
                        Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()
                    Case 3 'Editar
                        ' Without alter permission, Editar changes nothing and the screen stays as
                        ' positioned.
                        If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                            Call Habilita_Campo(Campo_Habilitado, Me)
                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            ' During editing, delete is offered only when the user also holds the
                            ' delete permission. The result of the comparison is assigned
                            ' directly.
                            btn_Excluir.Enabled = TbPermissoes.Fields("X_EXCLUIR").Value = True
                            btn_Cancelar.Enabled = True
                        End If
                    Case 4 'Posicionamento
                        ' After a record is loaded or saved, the fields are locked again and only
                        ' New and Edit are offered, each by its own permission. Salvar, Excluir
                        ' and Cancelar stay off until Alterar or Novo.
                        Call Habilita_Campo(Campo_Desabilitado, Me)
                        btn_Novo.Enabled = TbPermissoes.Fields("X_INCLUIR").Value = True
                        btn_Salvar.Enabled = False
                        btn_Editar.Enabled = TbPermissoes.Fields("X_ALTERAR").Value = True
                        btn_Excluir.Enabled = False
                        btn_Cancelar.Enabled = False
                        Formata_Campos()
                        frm_Principal.ErrorProvider.Clear()
                        ' Takes a snapshot of the screen as it now stands. When the previous
                        ' snapshot has more than one element, both snapshots go to
                        ' Grava_Vetor_Dados_Tela together with the table name, the code in lbl_Cod
                        ' and the logged user, and the current snapshot then becomes the previous
                        ' one. Example: Localizar of code 7 stores snapshot A; the user edits and
                        ' Gravar calls Controla_Botoes(4), so the edited screen B is passed with A
                        ' for code 7, and B becomes the new baseline.
                        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)
                        If Vetor_Dados_Anterior.Length > 1 Then
                            Call Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_TABELAS_DESCONTOS", lbl_Cod.Text, Vetor_Dados_Atual, Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
                        End If
                        Vetor_Dados_Anterior = Vetor_Dados_Atual
                End Select
            End If
            ' Runs after the Habilita_Campo calls above, so the group enabling is applied on top
            ' of whatever those calls set.
            Call Utiliza_Tabela_Descontos()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Only the group of the chosen kind of table takes input.</summary>
    Private Sub Utiliza_Tabela_Descontos()
        ' SelectedIndex 1 enables GroupBox2, the registered-discount kind. Any other value enables
        ' GroupBox1, including -1 when nothing is chosen.
        GroupBox1.Enabled = cmbUtilizaTabelaDescontos.SelectedIndex <> 1
        GroupBox2.Enabled = cmbUtilizaTabelaDescontos.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Prints the discount-table report through Centra_Relatorio, filtered to the product on screen
    ''' when there is one.
    ''' </summary>
    Private Sub Relatorio()
        Try
            ' btn_Editar disabled while the user may alter means a new or edited record is open,
            ' so a save is offered first. Gravar(0) still stops on its own checks when fields are
            ' invalid.
            If TbPermissoes.Fields("X_ALTERAR").Value = True AndAlso btn_Editar.Enabled = False Then
                If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then Call Gravar(0)
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)
            ' The filter goes into the shared Ds_Formula_Relatorio before Centra_Relatorio runs.
            ' Example: product "15" gives "{DBO.SEL_CEREAIS_TABELAS_DESCONTOS.CD_MATERIAL} = 15".
            ' An empty or non-numeric product gives an empty formula, so no product filter is set.
            ' CLng puts only a number into the formula text.
            Ds_Formula_Relatorio = If(IsNumeric(txt_Produto.Text), "{DBO.SEL_CEREAIS_TABELAS_DESCONTOS.CD_MATERIAL} = " & CLng(txt_Produto.Text), "")
            Call Centra_Relatorio("rel_Cereais_Tabela_Descontos.lay", "RELAÇÃO DE TABELAS DE DESCONTOS CADASTRADAS.", "Relatório de Tabelas de Descontos Cadastradas", False)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Operações"

    ''' <summary>
    ''' Clears the screen for a new record. Comando 0 comes from the New key and from form Load.
    ''' Comando 2 comes from Excluir and Copiar_Registro, after the source row has been dealt with.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)
        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
            Application.DoEvents()

            If Comando = 0 Then
                ' With Comando 0 the call is ignored while btn_Novo is disabled, so the shortcut
                ' key obeys the same permission that Controla_Botoes applied to the button.
                If btn_Novo.Enabled = False Then Exit Sub
                ' An open new or edited record (btn_Editar off) is offered a save before it is
                ' wiped.
                If btn_Editar.Enabled = False Then
                    If MsgBox("Salvar Registro?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbYes Then Call Gravar(0)
                End If
            End If
            If Comando = 2 Then
                ' Comando 2 closes the recordset so no deleted or copied row stays open in it. The
                ' next Gravar then finds it closed and reopens an empty rowset before AddNew.
                If TbDescontos.State = ADODB.ObjectStateEnum.adStateOpen Then TbDescontos.Close()
            End If

            ' Type_Cast runs before Controla_Botoes(1). For a user with any permission, Case 1
            ' then calls Formata_Campos, which turns the eight decimal boxes into formatted
            ' numbers and puts an unchosen combo at index 0.
            Call Type_Cast(Me)
            Call Controla_Botoes(1)
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Edit only works from a positioned record where Controla_Botoes(4) enabled btn_Editar, which
    ''' needs the alter permission. The guard makes the Edit key obey the same rule as the button.
    ''' </summary>
    Private Sub Alterar()
        Try
            If btn_Editar.Enabled = False Then Exit Sub
            Call Controla_Botoes(3)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Discards screen changes. A saved record (numeric lbl_Cod) is read back from the database
    ''' through Localizar, and an unsaved one is reset to a blank new record.
    ''' </summary>
    Private Sub Cancelar()
        Try
            If IsNumeric(lbl_Cod.Text) Then
                ' Localizar takes its code from the shared Codigo_Pesquisado, so the code is set
                ' just before the call.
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
            ' The Delete key goes through this same guard, so a deletion needs the state and
            ' permission that enabled the button.
            If btn_Excluir.Enabled = False Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            ' A record with a numeric code is deleted from the table. Otherwise, after
            ' confirmation, only the unsaved entry on screen is discarded.
            If IsNumeric(lbl_Cod.Text) Then
                ' vbDefaultButton2 makes No the default answer, so pressing Enter on the prompt
                ' does not delete.
                If MsgBox("Confirma Exclusão do Grau de Desconto do Produto: " & txt_Produto.Text & "?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
                Dim Cmd As New ADODB.Command
                Cmd.ActiveConnection = CnBanco
                Cmd.CommandType = CommandTypeEnum.adCmdText
                Cmd.CommandText = "DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE (CD_TABELA = ?)"
                ' The code is sent as a positional ADO parameter for the single ? in the
                ' statement, not concatenated into the SQL.
                Cmd.Parameters.Append(Cmd.CreateParameter("CD_TABELA", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , CInt(lbl_Cod.Text)))
                Cmd.Execute()
            Else
                If MsgBox("Cancelar Cadastro?", vbQuestion + vbDefaultButton2 + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub
            End If

            ' The grid is reloaded before Novo(2), so it filters by the product and branch that
            ' were on screen when the row was removed.
            Call Carrega_Grid()
            Call Novo(2)
            If txt_Produto.Enabled = True Then txt_Produto.Focus()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Validates the screen and saves it into TBL_CEREAIS_TABELAS_DESCONTOS through TbDescontos,
    ''' then reloads the saved row. Comando 0 also repositions the buttons through
    ''' Controla_Botoes(4).
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)
        Try
            ' The Save key and every save prompt pass this guard, so nothing is written unless the
            ' screen is in new or edit mode with the right permission.
            If btn_Salvar.Enabled = False Then Exit Sub
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' The kind is read before Formata_Campos, which may move an empty combo to index 0.
            ' Both -1 and 0 give False here, so a record with no kind chosen is saved as the
            ' GroupBox1 kind.
            Dim X_Cadastro As Boolean = cmbUtilizaTabelaDescontos.SelectedIndex = 1
            ' Every decimal box is made numeric first (blank becomes 0.00), so the CDbl and CDec
            ' conversions below do not meet empty text.
            Call Formata_Campos()

            ' Each failed check only marks its control. The decision comes all at once from
            ' Verifica_ErrorProvider below, so every missing field is marked together.
            If Not IsNumeric(txt_Produto.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            If Not IsNumeric(txt_Filial.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
            If X_Cadastro Then
                If Not IsNumeric(txtDesconto.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txtDesconto, "Código do Desconto é Obrigatório.")
                ' Equal degrees are accepted. Example: Grau 10.00 with Grau Final 8.00 marks
                ' txtGrauFinal, while 10.00 with 10.00 passes.
                If CDbl(txtGrauFinal.Text) < CDbl(txtGrau.Text) Then Call Provider_Erro(frm_Principal.ErrorProvider, txtGrauFinal, "O Grau Final deve ser Maior que o Grau Inicial.")
            End If

            ' Verifica_ErrorProvider gets the whole form and the shared ErrorProvider. That
            ' provider also carries marks set by this form's Validating handlers, such as an empty
            ' product flagged when its box lost focus.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' A record not yet saved gives 0. The value goes to the repository checks together
            ' with the values being saved.
            Dim Cd_Tabela As Integer = If(IsNumeric(lbl_Cod.Text), CInt(lbl_Cod.Text), 0)
            If X_Cadastro Then
                ' For a registered discount, the check covers the range from Grau to Grau Final of
                ' that product, branch, variety and discount. Val turns an empty variety into 0,
                ' and CDec reads the text that Formata_Campos formatted.
                If _tabelaDescontoRepositorio.ExisteIntervalo(CInt(txt_Produto.Text), CInt(txt_Filial.Text), CInt(Val(txtVariedade.Text)), CInt(txtDesconto.Text), CDec(txtGrau.Text), CDec(txtGrauFinal.Text), Cd_Tabela) Then
                    MsgBox("ATENÇÃO!" & vbNewLine & vbNewLine & "INTERVALO DE GRAU JÁ CADASTRADO PARA ESTE DESCONTO." & vbNewLine & vbNewLine &
                           "NÃO É PERMITIDO CADASTRAR INTERVALOS QUE SE SOBREPÕEM!", vbExclamation, My.Application.Info.Title)
                    txtGrau.Focus()
                    Exit Sub
                End If
            ElseIf _tabelaDescontoRepositorio.ExisteGrau(CInt(txt_Produto.Text), CInt(txt_Filial.Text), CInt(Val(txt_Variedade.Text)), CDec(txt_Grau.Text), Cd_Tabela) Then
                MsgBox("ATENÇÃO!" & vbNewLine & vbNewLine & "GRAU DE DESCONTO JÁ CADASTRADO PARA ESTE PRODUTO.", vbExclamation, My.Application.Info.Title)
                txt_Grau.Focus()
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."
            With TbDescontos
                ' A closed recordset, as at form Load or after Novo(2), is opened on CD_TABELA =
                ' 0. This only obtains an updatable rowset with the table's columns for AddNew.
                If .State = ADODB.ObjectStateEnum.adStateClosed Then
                    .Open("SELECT * FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE (CD_TABELA = 0)", , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                End If
                ' Without a numeric code, the row is new and records its creator. Otherwise the
                ' fields below overwrite the row that Localizar left current in TbDescontos.
                If IsNumeric(lbl_Cod.Text) = False Then
                    .AddNew()
                    .Fields("CD_USUARIO").Value = Codigo_Usuario
                End If
                .Fields("CD_USUARIOAT").Value = Codigo_Usuario
                .Fields("CD_MATERIAL").Value = txt_Produto.Text
                .Fields("CD_FILIAL").Value = txt_Filial.Text
                ' The combo index itself, 0 or 1, is stored as the flag. Localizar puts it
                ' straight back into SelectedIndex.
                .Fields("X_UTILIZA_TABELA_DESCONTOS").Value = cmbUtilizaTabelaDescontos.SelectedIndex
                ' The columns of the other kind are set to DBNull, so a row switched from one kind
                ' to the other keeps no stale values from its earlier kind.
                If X_Cadastro Then
                    .Fields("NR_GRAU").Value = CDbl(txtGrau.Text)
                    .Fields("NR_GRAU_FINAL").Value = CDbl(txtGrauFinal.Text)
                    .Fields("NR_TOLERANCIA").Value = CDbl(txtTolerancia.Text)
                    .Fields("VL_PERCENTUAL_DESCONTO").Value = CDbl(txtPerDesconto.Text)
                    .Fields("CD_DESCONTO").Value = txtDesconto.Text
                    ' Variety is optional: any non-numeric text, including empty, is stored as
                    ' DBNull.
                    .Fields("CD_VARIEDADE").Value = IIf(IsNumeric(txtVariedade.Text), txtVariedade.Text, DBNull.Value)
                    .Fields("NR_PR_DESCONTO_UMIDADE").Value = DBNull.Value
                    .Fields("NR_PR_DESCONTO_IMPUREZA").Value = DBNull.Value
                    .Fields("NR_PR_DESCONTO_SECAGEM").Value = DBNull.Value
                Else
                    .Fields("NR_GRAU").Value = CDbl(txt_Grau.Text)
                    .Fields("NR_PR_DESCONTO_UMIDADE").Value = CDbl(txt_Umidade.Text)
                    .Fields("NR_PR_DESCONTO_IMPUREZA").Value = CDbl(txt_Impureza.Text)
                    .Fields("NR_PR_DESCONTO_SECAGEM").Value = CDbl(txt_Secagem.Text)
                    .Fields("CD_VARIEDADE").Value = IIf(IsNumeric(txt_Variedade.Text), txt_Variedade.Text, DBNull.Value)
                    .Fields("NR_GRAU_FINAL").Value = DBNull.Value
                    .Fields("NR_TOLERANCIA").Value = DBNull.Value
                    .Fields("VL_PERCENTUAL_DESCONTO").Value = DBNull.Value
                    .Fields("CD_DESCONTO").Value = DBNull.Value
                End If
                .Fields("DT_ATUALIZACAO").Value = Busca_DataHora_Servidor(4)
                ' Update writes the pending row. An error before or during it reaches the Catch
                ' below, which cancels the pending changes.
                .Update()
            End With

            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."
            ' Controla_Botoes(4) runs here before lbl_Cod receives the identity of a new row.
            ' Because Novo left the previous snapshot at one element, this pass writes no change
            ' log with an empty code.
            If Comando = 0 Then Call Controla_Botoes(4)
            ' A new row's code is read back as the table's identity and shown in lbl_Cod.
            If IsNumeric(lbl_Cod.Text) = False Then lbl_Cod.Text = Busca_Identity("TBL_CEREAIS_TABELAS_DESCONTOS")

            ' The save ends by refreshing the grid and reloading the row from
            ' SEL_CEREAIS_TABELAS_DESCONTOS. The reload fills the description labels, dates and
            ' logins, and runs Controla_Botoes(4) once more.
            Call Carrega_Grid()
            Codigo_Pesquisado = lbl_Cod.Text
            Call Localizar()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' Discards the pending AddNew or field changes, so a later save on the same recordset
            ' does not carry them.
            TbDescontos.CancelUpdate()
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row whose code is in the shared Codigo_Pesquisado from the
    ''' SEL_CEREAIS_TABELAS_DESCONTOS view into the screen, then positions the buttons. It is called
    ''' by Cancelar, Gravar and a double click on the grid.
    ''' </summary>
    Private Sub Localizar()
        Try
            ' 0 means no code was chosen, so the screen is left untouched.
            If Codigo_Pesquisado = 0 Then Exit Sub
            Call Type_Cast(Me)
            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."
            Application.DoEvents()

            Dim Cmd As New ADODB.Command
            Cmd.ActiveConnection = CnBanco
            Cmd.CommandType = CommandTypeEnum.adCmdText
            Cmd.CommandText = "SELECT * FROM DBO.SEL_CEREAIS_TABELAS_DESCONTOS WHERE (CD_TABELA = ?)"
            Cmd.Parameters.Append(Cmd.CreateParameter("CD_TABELA", DataTypeEnum.adInteger, ParameterDirectionEnum.adParamInput, , CInt(Codigo_Pesquisado)))

            With TbDescontos
                ' The recordset stays open after loading, and Gravar writes an edit into the row
                ' opened here.
                If .State = ADODB.ObjectStateEnum.adStateOpen Then .Close()
                ' The client cursor set in Load gives a real RecordCount, which is checked just
                ' below.
                .Open(Cmd, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockPessimistic)
                ' The shared code is cleared right after use and before the empty check, so a
                ' missing row also leaves it at 0.
                Codigo_Pesquisado = 0
                ' When the code no longer exists, the screen stays as Type_Cast left it and the
                ' buttons are not repositioned.
                If .RecordCount = 0 Then Exit Sub

                lbl_Cod.Text = .Fields("CD_TABELA").Value
                ' Cod_Material and Cod_Filial are also set by the product and branch Validating
                ' handlers, so they follow whichever record or lookup came last.
                If IsNumeric(.Fields("CD_MATERIAL").Value) Then txt_Produto.Text = .Fields("CD_MATERIAL").Value : Cod_Material = txt_Produto.Text
                If IsNumeric(.Fields("CD_FILIAL").Value) Then txt_Filial.Text = .Fields("CD_FILIAL").Value : Cod_Filial = txt_Filial.Text
                ' Setting SelectedIndex fires SelectedIndexChanged, which switches the groups
                ' before their fields are filled.
                cmbUtilizaTabelaDescontos.SelectedIndex = Convert.ToInt32(.Fields("X_UTILIZA_TABELA_DESCONTOS").Value)
                ' Only the group of the stored kind is filled. The other group keeps what
                ' Type_Cast left in it.
                If cmbUtilizaTabelaDescontos.SelectedIndex = 1 Then
                    If IsNumeric(.Fields("CD_DESCONTO").Value) Then txtDesconto.Text = .Fields("CD_DESCONTO").Value
                    If IsNumeric(.Fields("NR_GRAU").Value) Then txtGrau.Text = .Fields("NR_GRAU").Value
                    If IsNumeric(.Fields("NR_GRAU_FINAL").Value) Then txtGrauFinal.Text = .Fields("NR_GRAU_FINAL").Value
                    If IsNumeric(.Fields("NR_TOLERANCIA").Value) Then txtTolerancia.Text = .Fields("NR_TOLERANCIA").Value
                    If IsNumeric(.Fields("VL_PERCENTUAL_DESCONTO").Value) Then txtPerDesconto.Text = .Fields("VL_PERCENTUAL_DESCONTO").Value
                    If IsNumeric(.Fields("CD_VARIEDADE").Value) Then txtVariedade.Text = .Fields("CD_VARIEDADE").Value
                    ' Description columns are checked with IsDBNull and numeric ones with
                    ' IsNumeric, so a NULL from the view is never assigned to a label or box.
                    If IsDBNull(.Fields("DS_DESCONTO").Value) = False Then lblDesconto.Text = .Fields("DS_DESCONTO").Value
                    If IsDBNull(.Fields("DS_VARIEDADE").Value) = False Then lblVariedade.Text = .Fields("DS_VARIEDADE").Value
                Else
                    If IsNumeric(.Fields("NR_GRAU").Value) Then txt_Grau.Text = .Fields("NR_GRAU").Value
                    If IsNumeric(.Fields("NR_PR_DESCONTO_UMIDADE").Value) Then txt_Umidade.Text = .Fields("NR_PR_DESCONTO_UMIDADE").Value
                    If IsNumeric(.Fields("NR_PR_DESCONTO_IMPUREZA").Value) Then txt_Impureza.Text = .Fields("NR_PR_DESCONTO_IMPUREZA").Value
                    If IsNumeric(.Fields("NR_PR_DESCONTO_SECAGEM").Value) Then txt_Secagem.Text = .Fields("NR_PR_DESCONTO_SECAGEM").Value
                    If IsNumeric(.Fields("CD_VARIEDADE").Value) Then txt_Variedade.Text = .Fields("CD_VARIEDADE").Value
                    If IsDBNull(.Fields("DS_VARIEDADE").Value) = False Then lbl_Variedade.Text = .Fields("DS_VARIEDADE").Value
                End If
                If IsDate(.Fields("DT_CADASTRO").Value) Then lbl_DtCadastro.Text = .Fields("DT_CADASTRO").Value
                If IsDate(.Fields("DT_ATUALIZACAO").Value) Then lbl_DtAtualizacao.Text = .Fields("DT_ATUALIZACAO").Value

                frm_Principal.st_Status.Text = "Aguarde... Atualizando Relacionamentos."
                Application.DoEvents()

                If IsDBNull(.Fields("DS_LOGIN").Value) = False Then lbl_Usuario.Text = .Fields("DS_LOGIN").Value
                If IsDBNull(.Fields("DS_LOGINAT").Value) = False Then lbl_UsuarioAt.Text = .Fields("DS_LOGINAT").Value
                If IsDBNull(.Fields("DS_MATERIAL").Value) = False Then lbl_Produto.Text = .Fields("DS_MATERIAL").Value
                If IsDBNull(.Fields("DS_FILIAL").Value) = False Then lbl_Filial.Text = .Fields("DS_FILIAL").Value
            End With

            ' Runs only after a row was found. It also takes the audit snapshot of the values just
            ' filled.
            Call Controla_Botoes(4)
            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Lists the grades of the product (and branch, when given) in the grid.</summary>
    Private Sub Carrega_Grid()
        Try
            ' Without a numeric product, no query runs and the grid keeps its previous rows.
            If Not IsNumeric(txt_Produto.Text) Then Exit Sub

            Dim Consulta_Sql As String = "SELECT CD_TABELA, NR_GRAU, NR_PR_DESCONTO_UMIDADE, NR_PR_DESCONTO_IMPUREZA, NR_PR_DESCONTO_SECAGEM, CD_DESCONTO, DS_DESCONTO, " &
                                         "VL_PERCENTUAL_DESCONTO, CD_VARIEDADE, NR_TOLERANCIA, NR_GRAU_FINAL FROM DBO.SEL_CEREAIS_TABELAS_DESCONTOS WHERE (CD_MATERIAL = ?)"
            ' Without a branch, the grid lists the product's grades in every branch.
            If IsNumeric(txt_Filial.Text) Then Consulta_Sql &= " AND (CD_FILIAL = ?)"
            ' Rows come grouped by discount code and, within each code, by ascending degree.
            Consulta_Sql &= " ORDER BY CD_DESCONTO, NR_GRAU"

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            ' Clearing the DataSet first keeps Fill from adding the new rows to the old ones.
            Ds_Pesquisa.Clear()
            ' The adapter builds its own OleDb connection from the connection string of the ADO
            ' connection CnBanco.
            Dt_Adapter = New OleDbDataAdapter(Consulta_Sql, CnBanco.ConnectionString)
            ' OleDb parameters are positional, so the product must be added before the branch, in
            ' the order of the ? marks. Example: product 15 with branch 2 gives "... WHERE
            ' (CD_MATERIAL = ?) AND (CD_FILIAL = ?) ORDER BY CD_DESCONTO, NR_GRAU" with the values
            ' 15 then 2.
            Dt_Adapter.SelectCommand.Parameters.AddWithValue("?", CLng(txt_Produto.Text))
            If IsNumeric(txt_Filial.Text) Then Dt_Adapter.SelectCommand.Parameters.AddWithValue("?", CLng(txt_Filial.Text))
            Dt_Adapter.Fill(Ds_Pesquisa, "TBL_CEREAIS_TABELAS_DESCONTOS")
            ' One BindingSource feeds both the navigator bar and the grid, so both move over the
            ' same rows.
            Bs_Pesquisa.DataSource = Ds_Pesquisa
            Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("TBL_CEREAIS_TABELAS_DESCONTOS").TableName
            Nav_Bar.BindingSource = Bs_Pesquisa
            dgvTabelaDescontos.DataSource = Bs_Pesquisa
            Call Loading_Fim()
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' Loading_Fim and the status reset are also called on failure, before the error is
            ' reported.
            Call Loading_Fim()
            frm_Principal.st_Status.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Normalises the eight decimal boxes of both groups and the kind combo. Each call formats
    ''' every box, not only the one that lost focus; it is called by each decimal box's Validating,
    ''' by Gravar and by Controla_Botoes.
    ''' </summary>
    Private Sub Formata_Campos()
        Try
            For Each Campo As TextBox In {txt_Grau, txt_Umidade, txt_Impureza, txt_Secagem, txtGrau, txtGrauFinal, txtTolerancia, txtPerDesconto}
                ' Anything non-numeric, including empty text, becomes 0 so the CDbl on the next
                ' step can convert it.
                If Not IsNumeric(Campo.Text) Then Campo.Text = 0
                ' "Standard" gives two decimals with the culture's group separator. For example,
                ' 1234.5 shows as "1,234.50" under an English culture.
                Campo.Text = Format(CDbl(Campo.Text), "Standard")
            Next
            ' With no choice yet, index 0 (the GroupBox1 kind) is set. The change fires
            ' SelectedIndexChanged, which switches the groups.
            If cmbUtilizaTabelaDescontos.SelectedIndex < 0 Then cmbUtilizaTabelaDescontos.SelectedIndex = 0

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>Copies every grade of the product and branch on screen to another product of the same branch.</summary>
    Private Sub Copiar_Registro()
        Try
            ' The copy needs both source keys, since the target is checked and copied within the
            ' same branch.
            If Not IsNumeric(txt_Produto.Text) Or Not IsNumeric(txt_Filial.Text) Then
                MsgBox("Selecione um Produto e uma Filial para poder Efetuar a Cópia do Registro!", MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            ' The product search returns its choice in the shared Codigo_Pesquisado. The code is
            ' cleared before the search so an earlier value cannot be taken as the choice.
            Codigo_Pesquisado = 0
            ' frm_Nome carries this form's name with the "_Produto_Desconto" suffix to the search
            ' form.
            frm_Nome = Me.Name & "_Produto_Desconto"
            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Cereais_Tabela_Descontos")
            Dim Cod_Destino As Long = Codigo_Pesquisado
            ' Cleared again right after reading, so later searches and Localizar do not pick up
            ' the target product code.
            Codigo_Pesquisado = 0
            If Cod_Destino = 0 Then Exit Sub

            ' Stops when ExisteTabela reports a table for the target product in this branch.
            If _tabelaDescontoRepositorio.ExisteTabela(CInt(Cod_Destino), CInt(txt_Filial.Text)) Then
                MsgBox("Já existe Tabela de Descontos Cadastrada para este produto!", vbInformation, My.Application.Info.Title)
                Exit Sub
            End If
            If MsgBox("Confirma Copiar Registro Atual?", vbQuestion + vbYesNo, My.Application.Info.Title) = vbNo Then Exit Sub

            frm_Principal.st_Status.Text = "Aguarde... Copiando Registro."
            Application.DoEvents()
            ' The source product, target product, branch and current user go to CopiarTabela.
            _tabelaDescontoRepositorio.CopiarTabela(CInt(txt_Produto.Text), CInt(Cod_Destino), CInt(txt_Filial.Text), CInt(Codigo_Usuario))

            ' The screen moves on to the target product's grades, with no row of the source product left open.
            Dim Cod_Filial_Copia As String = txt_Filial.Text
            Call Novo(2)
            ' Cleared so neither Validating handler below takes its box as unchanged and skips its
            ' lookup.
            txt_DescCampo = ""
            txt_Filial.Text = Cod_Filial_Copia
            ' The branch is validated before the product, and each found code reloads the grid.
            ' Because the product comes last, the grid ends on the target product in that branch.
            Call txt_Filial_Validating(Me, New CancelEventArgs)
            txt_Produto.Text = Cod_Destino
            Call txt_Produto_Validating(Me, New CancelEventArgs)
            MsgBox("Cópia Efetuada com Sucesso!", vbInformation + vbOKOnly, My.Application.Info.Title)
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>The generic search screen over a register; True when a row was chosen (its code in Codigo_Pesquisado).</summary>
    Private Function Pesquisa_Cadastro(Titulo As String, Tabela As String, Codigo As String, Descricao As String) As Boolean
        ' Cleared first, so the value returned reflects only this dialog.
        SelecionouRegistroPesquisa = False
        Dim Parametros As New ParametrosPesquisa
        Parametros.tituloFormulario = Titulo
        Parametros.AdicionarColunaGrid("Código", Codigo, False, 80, True, False, DataGridViewContentAlignment.NotSet)
        Parametros.AdicionarColunaGrid("Descrição", Descricao, True, 400, True, True, DataGridViewContentAlignment.NotSet)
        Parametros.tabelaPesquisa = Tabela
        ' The search SQL is concatenated from the table and column names, and each caller in this
        ' form passes fixed names. Example: the variety search gives "SELECT CD_VARIEDADE,
        ' DS_VARIEDADE FROM TBL_CEREAIS_VARIEDADES".
        Parametros.sqlPesquisa = "SELECT " & Codigo & ", " & Descricao & " FROM " & Tabela
        Dim Frm As New frmPesquisaPadraoPraticagem(Parametros)
        ' ShowDialog blocks until the search closes. The form is disposed right after, so only the
        ' shared flag and Codigo_Pesquisado carry the result.
        Frm.ShowDialog()
        Frm.Dispose()
        Return SelecionouRegistroPesquisa
    End Function

#End Region

#Region "Eventos do Form"

    ''' <summary>
    ''' The order matters here. Permissions must be in TbPermissoes before Novo(0) reaches
    ''' Controla_Botoes, which reads them.
    ''' </summary>
    Private Sub frm_Cereais_Tabela_Descontos_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Call Get_Permissao_User()
            Call Dicas_BarraMenu(Me, bar_Menu)
            Call Carrega_Imagens()
            Call Carrega_Configuracoes_Formulario(Me)
            Call Cria_TxtFoco(Me)
            ' The recordset gets the shared connection and a client cursor before any Open.
            ' Localizar relies on the client cursor for RecordCount.
            With TbDescontos
                .ActiveConnection = CnBanco
                .CursorLocation = CursorLocationEnum.adUseClient
            End With
            ' Only the designer columns are shown. The grid double click reads the cell of the
            ' column named CD_TABELA, so that column must stay in the grid.
            dgvTabelaDescontos.AutoGenerateColumns = False
            ' Starts the form on a blank new record.
            Call Novo(0)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Tabela_Descontos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Users without alter permission close with no prompt and no error check.
            If TbPermissoes.Fields("X_ALTERAR").Value = True Then
                If btn_Editar.Enabled = False Then
                    ' The prompt appears only while a new or edited record is open. Cancel is the
                    ' default button and keeps the form open.
                    Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", vbQuestion + vbYesNoCancel + vbDefaultButton3, My.Application.Info.Title)
                        Case vbCancel
                            e.Cancel = True
                            Exit Sub
                        Case vbYes
                            ' After a save attempt, closing still depends on the error check
                            ' below.
                            Call Gravar(0)
                        Case vbNo
                            frm_Principal.ErrorProvider.Clear()
                            ' The form is disposed here when the close comes from the main MDI
                            ' window closing.
                            If e.CloseReason = CloseReason.MdiFormClosing Then Me.Dispose()
                    End Select
                End If
                ' The close is cancelled when Verifica_ErrorProvider returns True, as after a
                ' Gravar that stopped on a missing product.
                e.Cancel = Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closes and drops both ADO recordsets, including the permissions recordset, before
    ''' Libera_Form.
    ''' </summary>
    Private Sub frm_Cereais_Tabela_Descontos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If TbDescontos.State = ADODB.ObjectStateEnum.adStateOpen Then TbDescontos.Close()
            TbDescontos = Nothing
            If TbPermissoes.State = ADODB.ObjectStateEnum.adStateOpen Then TbPermissoes.Close()
            TbPermissoes = Nothing
            Call Libera_Form(Me)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' This is the single entry for every command. Shortcut keys end here, and so do the toolbar
    ''' buttons through Envia_Tecla. The key codes come from the Cd_* values, and any key pressed
    ''' with Shift is ignored.
    ''' </summary>
    Private Sub frm_Cereais_Tabela_Descontos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Novo And e.Shift = False Then
                e.Handled = False
                Call Novo(0)
                If txt_Produto.Enabled = True Then txt_Produto.Focus()
            ElseIf e.KeyCode = Cd_Salvar And e.Shift = False Then
                e.Handled = False
                Call Gravar(0)
            ElseIf e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Carrega_Grid()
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
                ' Focus moves to the product box before Cancelar refills the screen.
                If txt_Produto.Enabled = True Then txt_Produto.Focus()
                Call Cancelar()
            ElseIf e.KeyCode = Cd_InfoTab And e.Shift = False Then
                e.Handled = False
                ' Shows table information for the base table and for its view.
                Call Informacao_Tabelas(Me, "TBL_CEREAIS_TABELAS_DESCONTOS", "SEL_CEREAIS_TABELAS_DESCONTOS")
            ElseIf e.KeyCode = Cd_Sair And e.Shift = False Then
                e.Handled = False
                Me.Close()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_Cereais_Tabela_Descontos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Call Enter_Tab(Me, e)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region "Barra de Botões"

    ''' <summary>Every toolbar button sends its user's shortcut key, so the button and the key take the KeyDown path.</summary>
    Private Sub Envia_Tecla(Tecla As Keys)
        Try
            ' The key name from Busca_Descricao_Tecla is wrapped in braces for SendKeys. SendKeys
            ' sends to the active window, so the command arrives while this form is active.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Tecla) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Novo_Click(sender As Object, e As EventArgs) Handles btn_Novo.Click
        Call Envia_Tecla(Cd_Novo)
    End Sub

    Private Sub btn_Editar_Click(sender As Object, e As EventArgs) Handles btn_Editar.Click
        Call Envia_Tecla(Cd_Editar)
    End Sub

    Private Sub btn_Excluir_Click(sender As Object, e As EventArgs) Handles btn_Excluir.Click
        Call Envia_Tecla(Cd_Excluir)
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        ' frm_Chamou is set to this form before the search key is sent.
        frm_Chamou = Me.Name
        Call Envia_Tecla(Cd_Pesquisar)
    End Sub

    Private Sub btn_Imprimir_Click(sender As Object, e As EventArgs) Handles btn_Imprimir.Click
        Call Envia_Tecla(Cd_Imprimir)
    End Sub

    Private Sub btn_Salvar_Click(sender As Object, e As EventArgs) Handles btn_Salvar.Click
        Call Envia_Tecla(Cd_Salvar)
    End Sub

    Private Sub btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Call Envia_Tecla(Cd_Cancelar)
    End Sub

    Private Sub btn_Ajuda_Click(sender As Object, e As EventArgs) Handles btn_Ajuda.Click
        Call Envia_Tecla(Cd_Ajuda)
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Call Envia_Tecla(Cd_InfoTab)
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Call Envia_Tecla(Cd_Sair)
    End Sub

    Private Sub btn_Historico_Alteracoes_Click(sender As Object, e As EventArgs) Handles btn_Historico_Alteracoes.Click
        ' History is available only for a saved record, and frm_Nome is set to this form's name
        ' before the log search opens.
        If IsNumeric(lbl_Cod.Text) Then
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If
    End Sub

    Private Sub btn_Copiar_Click(sender As Object, e As EventArgs) Handles btn_Copiar.Click
        Call Copiar_Registro()
    End Sub

#End Region

#Region "Produto e Filial"

    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
            ' After the product search, a numeric product goes through the same Validating path as
            ' typing, which loads its name and grid.
            If IsNumeric(txt_Produto.Text) Then
                ' Cleared so txt_Produto_Validating does not skip the lookup as unchanged.
                txt_DescCampo = ""
                Call txt_Produto_Validating(Me, New CancelEventArgs)
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Produto_GotFocus(sender As Object, e As EventArgs) Handles txt_Produto.GotFocus
        Call ComFocus(txt_Produto, "Código do Produto.", 0)
    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As EventArgs) Handles txt_Produto.LostFocus
        Call SemFocus(txt_Produto, 1)
    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produto.KeyDown
        ' The Cd_Campo_Pesq key in the box opens the same search as the button.
        If e.KeyCode = Cd_Campo_Pesq Then Call btn_Produto_Click(sender, e)
    End Sub

    Private Sub txt_Produto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Produto.KeyPress
        ' Each typed character is replaced by what Numeros returns for its character code.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Produto_Validating(sender As Object, e As CancelEventArgs) Handles txt_Produto.Validating
        Try
            ' An empty product clears the name label and marks the box, leaving the mark for
            ' Gravar's error check.
            If Trim(txt_Produto.Text) = "" Then
                lbl_Produto.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
                Exit Sub
            End If
            ' Text equal to txt_DescCampo counts as unchanged and skips both the database lookup
            ' and the grid reload.
            If txt_Produto.Text = txt_DescCampo Then Exit Sub
            ' For a found product, the shared Cod_Material and Desc_Material follow the box, and
            ' the grid lists the product's grades.
            If BuscaNomePesquisaSecundaria(txt_Produto.Text, "DBO.SEL_MATERIAIS", lbl_Produto, txt_Produto, "DS_MATERIAL", "CD_MATERIAL") Then
                Cod_Material = txt_Produto.Text
                Desc_Material = lbl_Produto.Text
                Call Carrega_Grid()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Try
            frm_Nome = Me.Name
            Call Centra_Pesquisa(frm_PesqFilial, "frm_Filial")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Filial_GotFocus(sender As Object, e As EventArgs) Handles txt_Filial.GotFocus
        Call ComFocus(txt_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As EventArgs) Handles txt_Filial.LostFocus
        Call SemFocus(txt_Filial, 1)
    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Filial.KeyDown
        If e.KeyCode = Cd_Campo_Pesq Then Call btn_Filial_Click(sender, e)
    End Sub

    Private Sub txt_Filial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        Try
            If Trim(txt_Filial.Text) = "" Then
                lbl_Filial.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Filial, "Código da Filial é Obrigatório.")
                Exit Sub
            End If
            ' Uses the same unchanged test as the product box.
            If txt_Filial.Text = txt_DescCampo Then Exit Sub
            ' For a found branch, Cod_Filial follows the box and the grid narrows to that branch.
            If BuscaNomePesquisaSecundaria(txt_Filial.Text, "DBO.TBL_EMPRESAS_FILIAIS", lbl_Filial, txt_Filial, "DS_FILIAL", "CD_FILIAL") Then
                Cod_Filial = txt_Filial.Text
                Call Carrega_Grid()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmbUtilizaTabelaDescontos_GotFocus(sender As Object, e As EventArgs) Handles cmbUtilizaTabelaDescontos.GotFocus
        Call ComFocus(cmbUtilizaTabelaDescontos, "Utiliza a Tabela do Cadastro de Descontos.", 0)
    End Sub

    Private Sub cmbUtilizaTabelaDescontos_LostFocus(sender As Object, e As EventArgs) Handles cmbUtilizaTabelaDescontos.LostFocus
        Call SemFocus(cmbUtilizaTabelaDescontos, 1)
    End Sub

    Private Sub cmbUtilizaTabelaDescontos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUtilizaTabelaDescontos.SelectedIndexChanged
        ' Each change of kind switches the groups at once, including the changes made by code in
        ' Localizar and Formata_Campos.
        Call Utiliza_Tabela_Descontos()
    End Sub

    Private Sub dgvTabelaDescontos_DoubleClick(sender As Object, e As EventArgs) Handles dgvTabelaDescontos.DoubleClick
        ' The grid edits programmatically only; Mono opens the clicked cell all the same, and a grid left editing shows
        ' no rows once it is filled again.
        dgvTabelaDescontos.CancelEdit()
        ' With no rows there is no CurrentRow to read.
        If dgvTabelaDescontos.RowCount > 0 Then
            ' The grid's code goes through Codigo_Pesquisado into Localizar, which loads that row
            ' in positioned state.
            Codigo_Pesquisado = dgvTabelaDescontos.CurrentRow.Cells("CD_TABELA").Value
            Call Localizar()
        End If
    End Sub

#End Region

#Region "Lançamento dos Descontos"

    Private Sub txt_Grau_GotFocus(sender As Object, e As EventArgs) Handles txt_Grau.GotFocus
        Call ComFocus(txt_Grau, "Grau de Desconto.", 0)
    End Sub

    Private Sub txt_Grau_LostFocus(sender As Object, e As EventArgs) Handles txt_Grau.LostFocus
        Call SemFocus(txt_Grau, 1)
    End Sub

    Private Sub txt_Grau_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Grau.KeyPress
        ' Each typed character is replaced by what NumerosD returns for its character code, so the
        ' decimal boxes use a filter of their own.
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Grau_Validating(sender As Object, e As CancelEventArgs) Handles txt_Grau.Validating
        ' Formats all eight decimal boxes, not just this one.
        Call Formata_Campos()
    End Sub

    Private Sub txt_Impureza_GotFocus(sender As Object, e As EventArgs) Handles txt_Impureza.GotFocus
        Call ComFocus(txt_Impureza, "Percentual de Desconto de Impureza.", 0)
    End Sub

    Private Sub txt_Impureza_LostFocus(sender As Object, e As EventArgs) Handles txt_Impureza.LostFocus
        Call SemFocus(txt_Impureza, 1)
    End Sub

    Private Sub txt_Impureza_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Impureza.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Impureza_Validating(sender As Object, e As CancelEventArgs) Handles txt_Impureza.Validating
        Call Formata_Campos()
    End Sub

    Private Sub txt_Umidade_GotFocus(sender As Object, e As EventArgs) Handles txt_Umidade.GotFocus
        Call ComFocus(txt_Umidade, "Percentual de Desconto de Umidade.", 0)
    End Sub

    Private Sub txt_Umidade_LostFocus(sender As Object, e As EventArgs) Handles txt_Umidade.LostFocus
        Call SemFocus(txt_Umidade, 1)
    End Sub

    Private Sub txt_Umidade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Umidade.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Umidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Umidade.Validating
        Call Formata_Campos()
    End Sub

    Private Sub txt_Secagem_GotFocus(sender As Object, e As EventArgs) Handles txt_Secagem.GotFocus
        Call ComFocus(txt_Secagem, "Percentual de Desconto de Secagem.", 0)
    End Sub

    Private Sub txt_Secagem_LostFocus(sender As Object, e As EventArgs) Handles txt_Secagem.LostFocus
        Call SemFocus(txt_Secagem, 1)
    End Sub

    Private Sub txt_Secagem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Secagem.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Secagem_Validating(sender As Object, e As CancelEventArgs) Handles txt_Secagem.Validating
        Call Formata_Campos()
    End Sub

    Private Sub btn_Variedade_Click(sender As Object, e As EventArgs) Handles btn_Variedade.Click
        If Pesquisa_Cadastro("Pesquisa de Variedades", "TBL_CEREAIS_VARIEDADES", "CD_VARIEDADE", "DS_VARIEDADE") Then
            ' On a pick, the chosen code is looked up in the variety table for txt_Variedade and
            ' lbl_Variedade of GroupBox1.
            Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "DBO.TBL_CEREAIS_VARIEDADES", lbl_Variedade, txt_Variedade, "DS_VARIEDADE", "CD_VARIEDADE", "", False)
        End If
    End Sub

    Private Sub txt_Variedade_GotFocus(sender As Object, e As EventArgs) Handles txt_Variedade.GotFocus
        Call ComFocus(txt_Variedade, "Código da Variedade.", 1)
    End Sub

    Private Sub txt_Variedade_LostFocus(sender As Object, e As EventArgs) Handles txt_Variedade.LostFocus
        Call SemFocus(txt_Variedade, 1)
    End Sub

    Private Sub txt_Variedade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Variedade.KeyDown
        If e.KeyCode = Cd_Campo_Pesq Then Call btn_Variedade_Click(sender, e)
    End Sub

    Private Sub txt_Variedade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Variedade.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Variedade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Variedade.Validating
        ' An empty variety is not marked as an error here, unlike product, branch and discount,
        ' which matches Gravar storing DBNull for it.
        If txt_Variedade.Text = txt_DescCampo Then Exit Sub
        Call BuscaNomePesquisaSecundaria(txt_Variedade.Text, "DBO.TBL_CEREAIS_VARIEDADES", lbl_Variedade, txt_Variedade, "DS_VARIEDADE", "CD_VARIEDADE", "", False)
    End Sub

#End Region

#Region "Lançamento dos Descontos Cadastrados"

    Private Sub btnDesconto_Click(sender As Object, e As EventArgs) Handles btnDesconto.Click
        If Pesquisa_Cadastro("Pesquisa de Descontos", "TBL_CEREAIS_DESCONTOS", "CD_DESCONTO", "DS_DESCONTO") Then
            ' The picked discount code goes into the same lookup used when the code is typed.
            Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "DBO.TBL_CEREAIS_DESCONTOS", lblDesconto, txtDesconto, "DS_DESCONTO", "CD_DESCONTO")
        End If
    End Sub

    ''' <summary>After the pick (Click runs first), the cursor goes back to the discount code.</summary>
    Private Sub btnDesconto_MouseClick(sender As Object, e As MouseEventArgs) Handles btnDesconto.MouseClick
        If txtDesconto.Enabled Then txtDesconto.Focus()
    End Sub

    Private Sub txtDesconto_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDesconto.KeyDown
        If e.KeyCode = Cd_Campo_Pesq Then Call btnDesconto_Click(sender, e)
    End Sub

    Private Sub txtDesconto_Validating(sender As Object, e As CancelEventArgs) Handles txtDesconto.Validating
        ' The unchanged test comes before the empty test, so an untouched empty box is not marked
        ' here. Gravar checks the code again.
        If txtDesconto.Text = txt_DescCampo Then Exit Sub
        If Trim(txtDesconto.Text) = "" Then
            lblDesconto.Text = ""
            Call Provider_Erro(frm_Principal.ErrorProvider, txtDesconto, "Código do Desconto é Obrigatório.")
        Else
            Call BuscaNomePesquisaSecundaria(txtDesconto.Text, "DBO.TBL_CEREAIS_DESCONTOS", lblDesconto, txtDesconto, "DS_DESCONTO", "CD_DESCONTO")
        End If
    End Sub

    Private Sub txtGrau_GotFocus(sender As Object, e As EventArgs) Handles txtGrau.GotFocus
        Call ComFocus(txtGrau, "Grau Inicial do Intervalo.", 0)
    End Sub

    Private Sub txtGrau_LostFocus(sender As Object, e As EventArgs) Handles txtGrau.LostFocus
        Call SemFocus(txtGrau, 1)
    End Sub

    Private Sub txtGrau_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGrau.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtGrau_Validating(sender As Object, e As CancelEventArgs) Handles txtGrau.Validating
        Call Formata_Campos()
        ' Keeps the range from being inverted by moving the final degree up. Example: Grau 5.00
        ' with Grau Final 3.00 makes Grau Final 5.00.
        If CDbl(txtGrauFinal.Text) < CDbl(txtGrau.Text) Then txtGrauFinal.Text = txtGrau.Text
    End Sub

    Private Sub txtGrauFinal_GotFocus(sender As Object, e As EventArgs) Handles txtGrauFinal.GotFocus
        Call ComFocus(txtGrauFinal, "Grau Final do Intervalo.", 0)
    End Sub

    Private Sub txtGrauFinal_LostFocus(sender As Object, e As EventArgs) Handles txtGrauFinal.LostFocus
        Call SemFocus(txtGrauFinal, 1)
    End Sub

    Private Sub txtGrauFinal_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGrauFinal.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtGrauFinal_Validating(sender As Object, e As CancelEventArgs) Handles txtGrauFinal.Validating
        Call Formata_Campos()
        ' Equal degrees are valid, so only a final degree strictly below the initial one is
        ' marked.
        If CDbl(txtGrauFinal.Text) < CDbl(txtGrau.Text) Then
            Call Provider_Erro(frm_Principal.ErrorProvider, txtGrauFinal, "O Grau Final deve ser Maior que o Grau Inicial.")
        Else
            ' For a valid range, the same helper that set the mark is called with an empty
            ' message.
            Call Provider_Erro(frm_Principal.ErrorProvider, txtGrauFinal, "")
        End If
    End Sub

    Private Sub txtTolerancia_GotFocus(sender As Object, e As EventArgs) Handles txtTolerancia.GotFocus
        Call ComFocus(txtTolerancia, "Tolerância do Desconto.", 0)
    End Sub

    Private Sub txtTolerancia_LostFocus(sender As Object, e As EventArgs) Handles txtTolerancia.LostFocus
        Call SemFocus(txtTolerancia, 1)
    End Sub

    Private Sub txtTolerancia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTolerancia.KeyPress
        e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtTolerancia_Validating(sender As Object, e As CancelEventArgs) Handles txtTolerancia.Validating
        Call Formata_Campos()
    End Sub

    Private Sub txtPerDesconto_GotFocus(sender As Object, e As EventArgs) Handles txtPerDesconto.GotFocus
        Call ComFocus(txtPerDesconto, "Percentual de Desconto.", 0)
    End Sub

    Private Sub txtPerDesconto_LostFocus(sender As Object, e As EventArgs) Handles txtPerDesconto.LostFocus
        Call SemFocus(txtPerDesconto, 1)
    End Sub

    Private Sub txtPerDesconto_Validating(sender As Object, e As CancelEventArgs) Handles txtPerDesconto.Validating
        Call Formata_Campos()
    End Sub

    Private Sub btnVariedade_Click(sender As Object, e As EventArgs) Handles btnVariedade.Click
        If Pesquisa_Cadastro("Pesquisa de Variedades", "TBL_CEREAIS_VARIEDADES", "CD_VARIEDADE", "DS_VARIEDADE") Then
            ' Same search as the GroupBox1 variety, but the result goes into txtVariedade and
            ' lblVariedade of GroupBox2.
            Call BuscaNomePesquisaSecundaria(Codigo_Pesquisado, "DBO.TBL_CEREAIS_VARIEDADES", lblVariedade, txtVariedade, "DS_VARIEDADE", "CD_VARIEDADE", "", False)
        End If
    End Sub

    Private Sub txtVariedade_GotFocus(sender As Object, e As EventArgs) Handles txtVariedade.GotFocus
        Call ComFocus(txtVariedade, "Código da Variedade.", 1)
    End Sub

    Private Sub txtVariedade_LostFocus(sender As Object, e As EventArgs) Handles txtVariedade.LostFocus
        Call SemFocus(txtVariedade, 1)
    End Sub

    Private Sub txtVariedade_KeyDown(sender As Object, e As KeyEventArgs) Handles txtVariedade.KeyDown
        If e.KeyCode = Cd_Campo_Pesq Then Call btnVariedade_Click(sender, e)
    End Sub

    Private Sub txtVariedade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVariedade.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtVariedade_Validating(sender As Object, e As CancelEventArgs) Handles txtVariedade.Validating
        ' Uses the same unchanged test as the GroupBox1 variety, and an empty code is allowed.
        If txtVariedade.Text = txt_DescCampo Then Exit Sub
        Call BuscaNomePesquisaSecundaria(txtVariedade.Text, "DBO.TBL_CEREAIS_VARIEDADES", lblVariedade, txtVariedade, "DS_VARIEDADE", "CD_VARIEDADE", "", False)
    End Sub

#End Region

End Class
