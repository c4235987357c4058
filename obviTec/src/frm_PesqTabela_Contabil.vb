''' <summary>
''' Search dialog for accounting tables: the user picks a field (code or name) and a match method,
''' types text, and Pesquisar builds a WHERE clause for the SEL_CONTABIL_TABELA_CONTABIL view,
''' limited to the current company or to rows with no company, and narrowed further by which form
''' opened the dialog. Each time the selected row changes, Pesquisar_Itens loads that row's
''' configuration lines into the lower grid. Selecionar hands the chosen code back through shared
''' variables and closes the form. The caller is identified through shared form-name variables,
''' which the FormClosed handler clears. The X_Pesquisou flag keeps selection events from loading
''' details while the result grid is being rebound.
''' </summary>
Public Class frm_PesqTabela_Contabil
    ''' <summary>
    ''' Stays False while Pesquisar rebinds the result grid, so SelectionChanged skips the detail
    ''' queries that binding would otherwise fire for intermediate rows.
    ''' </summary>
    Dim X_Pesquisou As Boolean = False
    Private Sub Carrega_Imagens()
        'Carrega os ícones nos ToolStripButtons.
        Try
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub Pesquisar()
        Try
            ' With no caller recorded, the form's own name is used, so the caller-specific filter
            ' below matches no case and adds nothing.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            Dim Complemento, SelectData As String
            'Pesquisa na tabela, os registros conforme determinado no filtro.
            Dim DataSet As New DataSet
            Dim Source As New BindingSource
            ' A False result from Get_Texto_Pesquisa aborts the search before any query is built.
            If Not Get_Texto_Pesquisa(Me.txt_Texto,
                              False) Then
                Exit Sub
            End If

            ' This base filter is always present: positive codes only, for the active company or
            ' for tables with no company.
            Complemento = $"(CD_TABELA_CONTABIL > 0) AND ((CD_EMPRESA = {Codigo_Empresa}) OR (CD_EMPRESA IS NULL))"

            ' Empty text keeps only the base and caller filters, so the search lists every table
            ' visible to the company.
            Select Case Trim(Me.txt_Texto.Text) = ""
                Case False
                    Select Case Me.cmb_Campos.SelectedIndex
                        Case 0 'CÓDIGO
                            Complemento = Complemento + " AND (" +
                                "CD_TABELA_CONTABIL =" + CStr(CLng(Val(Me.txt_Texto.Text))) + ")"
                        Case 1 'NOME
                            Select Case Me.cmb_Metodo.SelectedIndex
                                Case 0 'INICIANDO POR
                                    Complemento = Complemento + " AND (" +
                                    "DS_TABELA_CONTABIL Like '" + Replace(Me.txt_Texto.Text, "'", "''") + "%')"
                                Case Else 'CONTENDO
                                    Complemento = Complemento + " AND (" +
                                    "DS_TABELA_CONTABIL Like '%" + Replace(Me.txt_Texto.Text, "'", "''") + "%')"
                            End Select
                    End Select
            End Select

            ' The calling form decides which multiple-accounting usage methods may be listed:
            ' financial screens allow 0 or 2, invoice screens allow 0 or 1, and the
            ' multiple-accounting screen requires flag 1 with method 3.
            Select Case Variaveis.frm_Chamou
                Case "frm_Financeiro_Lancamentos_Diarios_Tabela_Contabil",
                     "frm_Financeiro_Titulos_AReceber_Tabela_Contabil",
                     "frm_Financeiro_Titulos_APagar_Tabela_Contabil",
                     "frm_Financeiro_Baixa_Titulos_Baixa_Tabela_Contabil",
                     "frm_Financeiro_Conta_Corrente_Transferencias_Tabela_Contabil",
                     "frmAcertoFinanceiroRecebimentosTabelaContabil",
                     "frmAcertoFinanceiroTitulosTerceirosTabelaContabil"
                    Complemento += " AND (NR_METODO_USO_MULTIPLA_CONTABILIZACAO = 0 OR NR_METODO_USO_MULTIPLA_CONTABILIZACAO = 2) "
                Case "frm_NotaFiscal_Entrada_Tabela_Contabil",
                     "frm_Outras_Notas_Tabela_Contabil",
                     "frm_Notas_Faturamento_Tabela_Contabil",
                     "frm_Notas_Faturamento_Itens_Tabela_Contabil",
                     "frm_Notas_Faturamento_Servicos_Tabela_Contabil",
                     "frm_Outras_Notas_Itens_Tabela_Contabil"
                    Complemento += " AND (NR_METODO_USO_MULTIPLA_CONTABILIZACAO = 0 OR NR_METODO_USO_MULTIPLA_CONTABILIZACAO = 1)"
                Case "frm_CME_ContabilizacaoTabelaContabilMultipla"
                    Complemento = $"{Complemento} AND X_MULTIPLA_CONTABILIZACAO = 1 AND NR_METODO_USO_MULTIPLA_CONTABILIZACAO = 3"
                Case "frmAcertoFinanceiroOperacoes"
                    Complemento += "AND NR_METODO_USO_MULTIPLA_CONTABILIZACAO IN (0,2) "
            End Select

            ' The filter built so far is passed through Filtro_Binding_Source_Pesquisa, and its
            ' result is what goes inside the WHERE parentheses.
            Complemento = Filtro_Binding_Source_Pesquisa(Complemento)
            SelectData = "SELECT * FROM DBO.SEL_CONTABIL_TABELA_CONTABIL WHERE" +
            " (" + Complemento + ") ORDER BY CD_TABELA_CONTABIL"

            Me.st_Pesquisa.Text = "Aguarde... Pesquisando Dados."
            ' Lets the status text repaint before the blocking query runs.
            Application.DoEvents()

            Call Loading_Inicia()

            ' Cleared before binding so SelectionChanged ignores the row changes caused by
            ' assigning the new DataSource.
            X_Pesquisou = False
            Call Set_Data_Pesquisa(SelectData, DataSet, "SEL_CONTABIL_TABELA_CONTABIL", 0)
            Source.DataSource = DataSet
            ' The table name must match the one passed to Set_Data_Pesquisa, or this lookup
            ' returns Nothing and the line throws.
            Source.DataMember = DataSet.Tables("SEL_CONTABIL_TABELA_CONTABIL").TableName


            ' The user's saved ordering is applied to the BindingSource before either control is
            ' bound to it.
            Call Ordenar_Dados_Configuracao_Usuario(Source)

            Me.Nav_Bar.BindingSource = Source
            Me.dgv_Pesquisa.DataSource = Source
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." + Chr(13) +
                       "Verifique seus Critérios de Pesquisa.",
                        vbInformation + vbOKOnly, My.Application.Info.Title)
                ' With no rows, Pesquisar_Itens queries code 0, which leaves the detail grid empty
                ' instead of showing the previous table's lines.
                Call Pesquisar_Itens()
            Else
                'Foca o resultado na pesquisa.
                Me.dgv_Pesquisa.Focus()

                ' Called explicitly because SelectionChanged was suppressed during binding; this
                ' loads the details for whichever row is current.
                Call Pesquisar_Itens()
            End If

            ' Only from here on do selection changes in the grid reload details.
            X_Pesquisou = True
            Call Loading_Fim()
            Complemento = String.Empty
            SelectData = String.Empty
            Me.st_Pesquisa.Text = "Pronto."
        Catch ex As Exception
            ' Restores the loading indicator and status on failure so the form is not left in the
            ' busy state.
            Call Loading_Fim()
            Me.st_Pesquisa.Text = "Pronto."
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the configuration lines for the current result row into dgv_Detalhamento. It is called
    ''' after a search, on grid click and on selection change.
    ''' </summary>
    Private Sub Pesquisar_Itens()
        Try
            Dim Complemento, SelectData As String
            Dim DataSet As New DataSet
            Dim Source As New BindingSource
            ' With no rows, code 0 is used, and CurrentRow is never read.
            If Me.dgv_Pesquisa.RowCount <= 0 Then
                Complemento = "(CD_TABELA_CONTABIL = 0)"
            Else
                Complemento = "(CD_TABELA_CONTABIL = " & Me.dgv_Pesquisa.CurrentRow.Cells("CD_TABELA_CONTABIL").Value & ")"
            End If

            ' AndAlso keeps CurrentRow from being read on an empty grid. Tables flagged for
            ' multiple accounting read their lines from a different view.
            If Me.dgv_Pesquisa.RowCount > 0 AndAlso Me.dgv_Pesquisa.CurrentRow.Cells("X_MULTIPLA_CONTABILIZACAO").Value = True Then
                ' The alias keeps the row source name the same as the other branch, so both
                ' branches load into the same DataSet table name.
                SelectData = "SELECT * FROM DBO.SEL_CONTABIL_TABELA_CONTABIL_CONFIGURACAO_MULTIPLA AS SEL_CONTABIL_TABELA_CONTABIL_CONFIGURACAO WHERE" +
                " (" + Complemento + ") ORDER BY CD_TABELA_CONTABIL"
            Else
                SelectData = "SELECT * FROM DBO.SEL_CONTABIL_TABELA_CONTABIL_CONFIGURACAO WHERE" +
                " (" + Complemento + ") ORDER BY CD_TABELA_CONTABIL"
            End If

            Me.st_Pesquisa.Text = "Aguarde... Carregando Itens Tabela Contábil."
            Application.DoEvents()

            Call Set_Data_Pesquisa(SelectData, DataSet, "SEL_CONTABIL_TABELA_CONTABIL_CONFIGURACAO", 0)
            Source.DataSource = DataSet
            Source.DataMember = DataSet.Tables("SEL_CONTABIL_TABELA_CONTABIL_CONFIGURACAO").TableName
            Me.dgv_Detalhamento.DataSource = Source

            Complemento = String.Empty
            SelectData = String.Empty
            Me.st_Pesquisa.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the choice to the caller only through shared variables: the flag marks that a
    ''' selection happened, and Codigo_Pesquisado holds the chosen code.
    ''' </summary>
    Private Sub Selecionar()
        Try
            ' Nothing is selected from an empty grid; the form stays open.
            If Me.dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            Me.st_Pesquisa.Text = "Aguarde... Selecionando Dados."
            SelecionouRegistroPesquisa = True
            Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells("CD_TABELA_CONTABIL").Value
            ' Closing raises FormClosed, which clears the shared caller names but leaves the
            ' selection values for the caller to read.
            Me.Close()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub Alinha_Header()
        Try
            Me.dgv_Pesquisa.Columns("CD_TABELA_CONTABIL").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Disabling auto-generation keeps the designer's columns when a DataSource is assigned
            ' later. Without it, the view's columns would be added as extra columns.
            Me.dgv_Pesquisa.AutoGenerateColumns = False

            Me.dgv_Detalhamento.Columns("CD_TABELA_CONTABIL_ITEM").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_ITEM").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_CONTA_CREDITO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_ORIGEM_CREDITO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_CONTA_DEBITO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_ORIGEM_DEBITO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.Columns("CD_HISTORICO_PADRAO").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Detalhamento.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the shared caller identity so the next search form opened does not inherit this
    ''' caller's filter.
    ''' </summary>
    Private Sub frm_PesqTabela_Contabil_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try

            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try

            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqTabela_Contabil_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            ' Cd_Pesquisar is a configurable key. The search runs only when Shift is not held.
            If e.KeyCode = Cd_Pesquisar And
           e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqTabela_Contabil_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            ' Swallowing Return stops the Enter key from also producing a character after it has
            ' already triggered a search or a selection.
            Select Case Asc(e.KeyChar)
                Case Keys.Return
                    e.Handled = True

                Case Keys.Escape
                    'Fecha o Formulário caso seja pressionado a tecla ESC.
                    Me.Close()
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try

            ' Changing the method re-runs the search only when there is text to match. Otherwise
            ' it would just repeat the unfiltered listing.
            If Trim(Me.txt_Texto.Text) = "" Then Exit Sub
            Call Pesquisar()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try

            ' Code search is always an exact match, so the method choice applies only to name
            ' search and is disabled for code.
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0 'CÓDIGO
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            ' The old text is cleared because text typed for one field may not suit the other, for
            ' example letters in a code search.
            Me.txt_Texto.Text = ""
            Me.txt_Texto.Focus()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try

            Select Case Me.cmb_Campos.SelectedIndex
                Case 0 'CÓDIGO
                    ' For code search, the typed character is passed by its character code to
                    ' Numeros, and the character that comes back replaces it. Name search runs the
                    ' character through Letras instead.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 'TABELA
                    e.KeyChar = Letras(e.KeyChar)
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub


    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try

            Call ComFocus(Me.txt_Texto, "", 0)
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0 'CÓDIGO
                    Me.sta_Info.Text = "Código da Tabela Contábil."
                Case 1 'TABELA
                    Me.sta_Info.Text = "Nome da Tabela Contábil."
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Header alignment runs on Load, before the form is shown and before any data is bound.
    ''' </summary>
    Private Sub frm_PesqTabela_Contabil_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqTabela_Contabil_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu((Me), Me.Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            ' Setting cmb_Campos first fires its change handler, which clears the text. The
            ' cmb_Metodo change then finds empty text and does not search, so the form opens
            ' without running a query.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = frm_Nome
            Me.cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            Me.cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)

            Exit Sub
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try

            Call SemFocus(Me.txt_Texto, 1)

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub


    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key so the click goes through the same KeyDown path as
            ' the keyboard shortcut.
            SendKeys.Send("{" + Busca_Descricao_Tecla(Cd_Pesquisar) + "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try

            Call Selecionar()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try

            Me.Close()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub dgv_Pesquisa_Click(sender As Object, e As EventArgs) Handles dgv_Pesquisa.Click
        ' Clicking the current row reloads its details even when the selection did not change.
        If Me.dgv_Pesquisa.RowCount > 0 Then
            Call Pesquisar_Itens()
        End If
    End Sub

    Private Sub dgv_Pesquisa_SelectionChanged(sender As Object, e As EventArgs) Handles dgv_Pesquisa.SelectionChanged
        If Me.dgv_Pesquisa.RowCount > 0 Then
            If X_Pesquisou = True Then
                Call Pesquisar_Itens()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking, the multi-select button and Enter in the grid all go through Selecionar.
    ''' </summary>
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try


            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try

            ' Passes both the base table name and the view name that this form queries.
            Call Informacao_Tabelas(Me, "TBL_CONTABIL_TABELA_CONTABIL", "SEL_CONTABIL_TABELA_CONTABIL")

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbNewLine + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
