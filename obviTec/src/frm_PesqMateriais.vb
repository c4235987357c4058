''' <summary>
''' Lets the user look up materials for the current branch by code or by name and hand the chosen
''' ones back to the form that opened it. Pesquisar builds a parameterized filter over
''' SEL_MATERIAIS_PESQUISA and fills a DataSet, which a BindingSource exposes to both the grid and
''' the navigator. A double-click, Enter or the selection button runs Selecionar, which branches on
''' the shared Variaveis.frm_Chamou. It either writes the code and description into the caller's
''' txt_Produto and lbl_Produto, or stores the codes in shared Variaveis fields, and then closes.
''' frm_Chamou falls back to Variaveis.frm_Nome and both are cleared on close, so the opener must
''' set one of them before showing this form.
''' </summary>
Public Class frm_PesqMateriais

    ''' <summary>
    ''' Names of the code and description controls on a report form; Selecionar sets both before
    ''' calling the report helpers, which match child controls against them by Name.
    ''' </summary>
    Dim txt_Relatorio As String
    Dim lbl_Relatorio As String
    ''' <summary>
    ''' Kept for the life of the form and cleared at the start of each search, so the grid's binding
    ''' always points at the same table object.
    ''' </summary>
    Dim Ds_Pesquisa As New DataSet
    Dim Bs_Pesquisa As New BindingSource


    ''' <summary>
    ''' Images are taken by fixed index from the main form's shared image list, so reordering that
    ''' list changes these buttons; a failure here shows a plain message box rather than going
    ''' through Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus

            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause as text with "?" placeholders for user input, collecting the values
    ''' in Parametros in the same order as their placeholders. It then runs the query through a new
    ''' OleDb adapter and rebinds the result to the navigator and the grid.
    ''' </summary>
    Private Sub Pesquisar()
        Try

            ' When the caller did not set frm_Chamou, its own name is used instead, so the
            ' caller-specific filter below still applies.
            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If

            ' Clear removes the rows but keeps the table, so Fill below reloads into the same
            ' SEL_MATERIAIS_PESQUISA table instead of appending to the previous results.
            Ds_Pesquisa.Clear()
            'Crio a instrução SQL
            Dim SelComando As String = "(CD_MATERIAL > 0)"
            Dim Parametros As New List(Of Object)

            ' The branch code is concatenated directly, so every search is limited to the current
            ' branch even when the text box is empty.
            SelComando &= " AND (CD_FILIAL = " & Variaveis.Codigo_Filial & ")"

            ' A blank or space-only text adds no criterion, so the search returns every material
            ' of the branch.
            If Trim(txt_Texto.Text) <> "" Then
                ' Index 0 is an exact code match and index 1 a name match; for a name, cmb_Metodo
                ' index 0 searches by prefix and any other index by substring, e.g. "SOJA" becomes
                ' "SOJA%" or "%SOJA%".
                Select Case cmb_Campos.SelectedIndex
                    Case 0 'Codigo
                        SelComando &= " AND (CD_MATERIAL = ?)"
                        Parametros.Add(txt_Texto.Text)
                    Case 1 'Nome
                        If cmb_Metodo.SelectedIndex = 0 Then
                            SelComando &= " AND (DS_MATERIAL Like ?)"
                            Parametros.Add(txt_Texto.Text & "%")
                        Else
                            SelComando &= " AND (DS_MATERIAL Like ?)"
                            Parametros.Add("%" & txt_Texto.Text & "%")
                        End If
                End Select
            End If

            ' Only these three callers add X_ATIVO = 1 and see active materials only; every other
            ' caller also sees inactive ones. All branches produce the same column list and
            ' ordering, e.g. "SELECT … WHERE ((CD_MATERIAL > 0) AND (CD_FILIAL = 3) AND (X_ATIVO =
            ' 1)) ORDER BY DS_MATERIAL".
            Select Case Variaveis.frm_Chamou
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    SelComando = SelComando & " AND (X_ATIVO = 1)"
                    SelComando = "SELECT CD_MATERIAL, DS_MATERIAL, DS_ABREVIATURA, DS_MARCA, NR_ESTOQUE_DISPONIVEL, NR_PERCENTUAL_RED_ICMS, VL_VENDA, AL_IPI FROM DBO.SEL_MATERIAIS_PESQUISA WHERE (" & SelComando & ") ORDER BY DS_MATERIAL"
                Case "frm_Cereais_Variacao_Precos"
                    SelComando = SelComando & " AND (X_ATIVO = 1)"
                    SelComando = "SELECT CD_MATERIAL, DS_MATERIAL, DS_ABREVIATURA, DS_MARCA, NR_ESTOQUE_DISPONIVEL, NR_PERCENTUAL_RED_ICMS, VL_VENDA, AL_IPI FROM DBO.SEL_MATERIAIS_PESQUISA WHERE (" & SelComando & ") ORDER BY DS_MATERIAL"
                Case "frm_Cereais_Variacao_Precos_Variacao_Preco"
                    SelComando = SelComando & " AND (X_ATIVO = 1)"
                    SelComando = "SELECT CD_MATERIAL, DS_MATERIAL, DS_ABREVIATURA, DS_MARCA, NR_ESTOQUE_DISPONIVEL, NR_PERCENTUAL_RED_ICMS, VL_VENDA, AL_IPI FROM DBO.SEL_MATERIAIS_PESQUISA WHERE (" & SelComando & ") ORDER BY DS_MATERIAL"
                Case Else
                    SelComando = "SELECT CD_MATERIAL, DS_MATERIAL, DS_ABREVIATURA, DS_MARCA, NR_ESTOQUE_DISPONIVEL, NR_PERCENTUAL_RED_ICMS, VL_VENDA, AL_IPI FROM DBO.SEL_MATERIAIS_PESQUISA WHERE (" & SelComando & ") ORDER BY DS_MATERIAL"
            End Select

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()

            ' The adapter is built from the connection string, not the shared connection object,
            ' so it opens and closes its own connection for this Fill.
            Dim Da_Pesquisa As New OleDb.OleDbDataAdapter(SelComando, ConexaoBd.CnBanco.ConnectionString)
            ' OleDb binds "?" placeholders by position and ignores the parameter name, so the
            ' values must be added in the order they were appended to SelComando.
            For Each Parametro As Object In Parametros
                Da_Pesquisa.SelectCommand.Parameters.AddWithValue("?", Parametro)
            Next
            Da_Pesquisa.Fill(Ds_Pesquisa, "SEL_MATERIAIS_PESQUISA")
            Bs_Pesquisa.DataSource = Ds_Pesquisa
            Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("SEL_MATERIAIS_PESQUISA").TableName
            Nav_Bar.BindingSource = Bs_Pesquisa
            dgv_Pesquisa.DataSource = Bs_Pesquisa

            ' RowCount is read after the grid is bound, so zero means the query returned nothing;
            ' otherwise focus moves to the grid so Enter can pick a row at once.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            SelComando = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' The loading indicator and status text are reset on failure as well, so the form is
            ' not left showing the busy state.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns several selected rows at once. For frm_Rel_Agricola it writes the codes into that
    ''' form directly; for any other caller it sets Codigo_Pesquisado to -1 and stores the codes in
    ''' Codigos_Pesquisados. It ends by closing this form.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            Dim I As Integer = 0

            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Agricola"
                    frm_Rel_Agricola.txt_Produto.Text = ""
                    ' Walks every row in grid order and appends the first cell of each selected
                    ' one followed by ";"; that cell is CD_MATERIAL because it is the first column
                    ' in the query.
                    For I = 0 To dgv_Pesquisa.RowCount - 1 Step 1
                        If (dgv_Pesquisa.Rows(I).Selected = True) Then
                            frm_Rel_Agricola.txt_Produto.Text = frm_Rel_Agricola.txt_Produto.Text & dgv_Pesquisa.Rows(I).Cells(0).Value & ";"
                            frm_Rel_Agricola.lbl_Produto.Text = "SELEÇÃO MULTIPLA"
                        End If
                    Next

                    ' Drops the trailing separator, e.g. codes 12 and 40 give "12;40;" and then
                    ' "12;40".
                    frm_Rel_Agricola.txt_Produto.Text = Mid(frm_Rel_Agricola.txt_Produto.Text, 1, Len(frm_Rel_Agricola.txt_Produto.Text) - 1)
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case Else
                    ' -1 marks the result as a multiple selection; the codes themselves travel as
                    ' a ";"-joined list of integers, e.g. "12;40".
                    Variaveis.Codigo_Pesquisado = -1
                    Variaveis.SelecionouRegistroPesquisa = True
                    Variaveis.Codigos_Pesquisados = String.Join(";",
                        dgv_Pesquisa.Rows.Cast(Of DataGridViewRow).
                        Where(Function(x) x.Selected = True).
                        Select(Function(x) CType(x.Cells("CD_MATERIAL").Value, Integer)).
                        ToList())
            End Select

            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hands the grid's current row back to the caller named in frm_Chamou and closes the form. It
    ''' returns early when the grid is empty, so CurrentRow is not read without data.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou
                ' These callers read Variaveis.Codigo_Pesquisado themselves after this form
                ' closes, so only the code is stored.
                Case "frm_Materiais", "frm_Cereais_Tabela_Descontos_Produto_Desconto", "frm_Cereais_Variacao_Precos_Variacao_Preco"
                    Variaveis.Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                Case "frm_Cereais_Tabela_Descontos"
                    ' Writes the code and description straight into the caller's controls, clears
                    ' any error flagged on the code box, and queues a Tab keystroke.
                    frm_Cereais_Tabela_Descontos.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Cereais_Tabela_Descontos.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Tabela_Descontos.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Contratos"
                    frm_Contratos.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Contratos.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Contratos.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    frm_Cereais_Movimento_Entrada_Saida.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Cereais_Movimento_Entrada_Saida.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Melhoria_PH"
                    frm_Melhoria_PH.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Melhoria_PH.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Melhoria_PH.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Aviacao_Relatorio_Aplicacao"
                    frm_Aviacao_Relatorio_Aplicacao.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Aviacao_Relatorio_Aplicacao.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Aviacao_Relatorio_Aplicacao.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                ' The caller name differs from the form that receives the values; this key writes
                ' into frm_Cereais_Transferencia_Produtor.
                Case "frm_Cereais_Transferencia_Produtor_Transferencia"
                    frm_Cereais_Transferencia_Produtor.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Cereais_Transferencia_Produtor.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Transferencia_Produtor.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Cereais_Variacao_Precos"
                    frm_Cereais_Variacao_Precos.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Cereais_Variacao_Precos.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Variacao_Precos.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Cereais_Variedades"
                    frm_Cereais_Variedades.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Cereais_Variedades.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Variedades.txt_Produto, "")
                    SendKeys.Send("{TAB}")
                ' Report callers accept several rows. With more than one row selected,
                ' Multi_Selecao fills the caller and closes this form, then
                ' Multi_Selecao_Relatorios fills the matching controls of the active MDI child.
                ' With one row, the direct write is followed by the control search.
                Case "frm_Rel_Agricola"
                    txt_Relatorio = "txt_Produto"
                    lbl_Relatorio = "lbl_Produto"
                    If (dgv_Pesquisa.SelectedRows.Count > 1) Then
                        Multi_Selecao()
                        Multi_Selecao_Relatorios()
                    Else
                        frm_Rel_Agricola.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                        frm_Rel_Agricola.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                        Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txt_Produto, "")
                        Selecionar_Relatorios()
                        SendKeys.Send("{TAB}")
                    End If
                Case "frm_Rel_Aplicacao_Aerea"
                    txt_Relatorio = "txt_Produto"
                    lbl_Relatorio = "lbl_Produto"
                    If (dgv_Pesquisa.SelectedRows.Count > 1) Then
                        Multi_Selecao()
                        Multi_Selecao_Relatorios()
                    Else
                        frm_Rel_Aplicacao_Aerea.txt_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                        frm_Rel_Aplicacao_Aerea.lbl_Produto.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                        Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Aplicacao_Aerea.txt_Produto, "")
                        Selecionar_Relatorios()
                        SendKeys.Send("{TAB}")
                    End If
                ' This caller always goes through Multi_Selecao, so even a single row comes back
                ' with Codigo_Pesquisado set to -1 and its code in Codigos_Pesquisados.
                Case "FrmContratoRcvPendente"
                    Multi_Selecao()
                ' Any other caller gets the flag, the current row's code, and the list of every
                ' selected code, which has a single entry when only one row is selected.
                Case Else
                    Variaveis.SelecionouRegistroPesquisa = True
                    Variaveis.Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    Variaveis.Codigos_Pesquisados = String.Join(";",
                        dgv_Pesquisa.Rows.Cast(Of DataGridViewRow).
                        Where(Function(x) x.Selected = True).
                        Select(Function(x) CType(x.Cells("CD_MATERIAL").Value, Integer)).
                        ToList())
            End Select

            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs at Load before any search, so these indices refer to grid columns that already exist on
    ''' the form: 0 code, 2 abbreviation, 4 stock and 5 ICMS reduction. Turning off
    ''' AutoGenerateColumns stops the binding from adding a column for each field of the result.
    ''' </summary>
    Private Sub Alinha_Header()
        Try

            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Pesquisa.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ' Shows in the status bar which field the typed text will be matched against.
            ComFocus(Me.txt_Texto, "", 0)

            Select Case cmb_Campos.SelectedIndex
                Case 0 'Codigo
                    st_Pesquisa.Text = "Código do Produto."
                Case 1 'Nome
                    st_Pesquisa.Text = "Nome do Produto."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills a report form found at run time: only when frm_Chamou starts with the 8 characters
    ''' "frm_Rel_", it searches the active MDI child's Panels, then their GroupBoxes, then those
    ''' boxes' children. Controls whose Name matches txt_Relatorio or lbl_Relatorio receive the code
    ''' or description; controls outside that exact three-level nesting are not reached.
    ''' </summary>
    Private Sub Selecionar_Relatorios()
        Try
            Dim Controle_Janela As Object
            Dim Painels As Object
            Dim Groups As Object

            'Verifico se é um relatório, caso seja inseto o código no Txt escolhido!

            If (Mid(Variaveis.frm_Chamou, 1, 8) = "frm_Rel_") Then
                ' Controls are handled as Object, so Name and Text are resolved late at run time.
                For Each Controle_Janela In frm_Principal.ActiveMdiChild.Controls
                    If (TypeName(Controle_Janela) = "Panel") Then
                        For Each Painels In Controle_Janela.Controls
                            If (TypeName(Painels) = "GroupBox") Then
                                For Each Groups In Painels.Controls
                                    Select Case Groups.Name
                                        Case txt_Relatorio
                                            Groups.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                                            Provider_Erro(frm_Principal.ErrorProvider, Groups, "")
                                        Case lbl_Relatorio
                                            Groups.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same control search as Selecionar_Relatorios, but the code box receives every selected code
    ''' joined by ";" and the label receives the fixed text for a multiple selection.
    ''' </summary>
    Private Sub Multi_Selecao_Relatorios()
        Try
            Dim Controle_Janela As Object
            Dim Painels As Object
            Dim Groups As Object
            Dim I As Integer

            'Verifico se é um relatório, caso seja inseto o código no Txt escolhido!
            If (Mid(Variaveis.frm_Chamou, 1, 8) = "frm_Rel_") Then
                For Each Controle_Janela In frm_Principal.ActiveMdiChild.Controls
                    If (TypeName(Controle_Janela) = "Panel") Then
                        For Each Painels In Controle_Janela.Controls
                            If (TypeName(Painels) = "GroupBox") Then
                                For Each Groups In Painels.Controls
                                    Select Case Groups.Name
                                        Case txt_Relatorio
                                            Groups.Text = ""
                                            For I = 0 To dgv_Pesquisa.RowCount - 1 Step 1
                                                If (dgv_Pesquisa.Rows(I).Selected = True) Then
                                                    ' Rows are read in grid order, so the codes appear
                                                    ' in display order, not in the order they were
                                                    ' clicked.
                                                    Groups.Text = Groups.Text & dgv_Pesquisa.Rows(I).Cells("CD_MATERIAL").Value & ";"
                                                End If
                                            Next
                                            ' Removes the final ";" left by the loop, e.g. "5;9;"
                                            ' becomes "5;9".
                                            Groups.Text = Mid(Groups.Text, 1, Len(Groups.Text) - 1)
                                            Provider_Erro(frm_Principal.ErrorProvider, Groups, "")
                                        Case lbl_Relatorio
                                            Groups.Text = "SELEÇÃO MULTIPLA"
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing both shared names means the next opening of this form depends only on what its new
    ''' caller sets.
    ''' </summary>
    Private Sub frm_PesqMateriais_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' The configured search key starts a search only without Shift; Handled stays False,
            ' so the key still reaches the focused control.
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqMateriais_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Const Esc = 27
            Const Enter = 13

            ' Enter is swallowed at form level so it does nothing beyond the KeyDown handlers, and
            ' Esc closes the form without selecting anything.
            Select Case Asc(e.KeyChar)
                Case Enter
                    e.Handled = True
                Case Esc
                    Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches, while Enter in the grid selects, so the same key
            ' acts on whichever control has focus.
            If e.KeyCode = Keys.Enter Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 'Codigo
                    ' The key passes through the shared Numeros or Letras helpers for the current
                    ' field, and the character they return replaces the typed one.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing between prefix and substring matching repeats the search only when there is
            ' already text to match.
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' The method combo only affects name searches, so it is disabled for code searches;
            ' the text is cleared because it may not fit the new field.
            Select Case cmb_Campos.SelectedIndex
                Case 0 'Codigo
                    cmb_Metodo.Enabled = False
                Case Else 'Nome
                    cmb_Metodo.Enabled = True
            End Select

            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(Me.txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Alinha_Header()
    End Sub

    ''' <summary>
    ''' Setup runs at Shown, after Load has aligned the headers: images, menu tips, saved form
    ''' settings, then the caller name fallback.
    ''' </summary>
    Private Sub frm_PesqMateriais_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Carrega_Imagens()
            Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)

            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If

            ' Only field indices 0 and 1 exist, so larger values are clamped, e.g. 3 becomes 1.
            If (Variaveis.Codigo_Campo > 1) Then
                Variaveis.Codigo_Campo = 1
            End If

            ' Setting SelectedIndex raises cmb_Campos_SelectedIndexChanged, which clears and
            ' focuses the text box; the method change that follows therefore finds no text and
            ' does not search.
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The button sends the configured search key by its description, so clicking it goes
            ' through the form's KeyDown handler like a key press.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' The button goes through Selecionar like a double-click or Enter in the grid;
            ' multiple rows are only handled for the callers that check the selection.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the base table and the view this form queries to the shared table-information
            ' helper.
            Informacao_Tabelas(Me, "TBL_MATERIAIS", "SEL_MATERIAIS_PESQUISA")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
