''' <summary>
''' A configurable search dialog: the ParametrosPesquisa passed to the constructor supplies the
''' title, grid columns, searchable fields, base SQL and table name, and every search and key filter
''' reads from it. When first shown, the form copies those columns and fields into its own grid and
''' field combo. Pesquisar builds a WHERE clause from the chosen field, match method and typed text,
''' runs the query and binds the result to the grid and navigator through one BindingSource.
''' Selecting rows writes first-column values into shared variables and sets
''' SelecionouRegistroPesquisa before closing, so the caller reads the choice after the dialog is
''' gone.
''' </summary>
Public Class frmPesquisaPadraoPraticagem
    ''' <summary>
    ''' Set only in the constructor and dereferenced without a check (first at the title
    ''' assignment), so constructing the form with Nothing throws there.
    ''' </summary>
    Private configuracoesPesquisa As ParametrosPesquisa
    ''' <summary>
    ''' Only the multi-select path appends to this, joining codes with ";"; nothing in the form
    ''' clears it first.
    ''' </summary>
    Public codigoSelecionados As String

#Region "Eventos"

    ''' <summary>
    ''' Receives keys before the focused control because KeyPreview is set in the constructor;
    ''' ExecutarAcaoTeclaAtalho ignores any key pressed with Shift.
    ''' </summary>
    Private Sub frmPesquisaPraticagemArmador_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        'Tratamento das Teclas de atalho
        Call ExecutarAcaoTeclaAtalho(e.KeyCode, e.Shift)

    End Sub

    Private Sub frmPesquisaPraticagemArmador_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' Keys.Escape converts to character 27, so Escape closes the dialog from any control, and
        ' only other characters go to Enter_Tab.
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            Me.Close()
        Else
            Call Enter_Tab(Me, e) 'Controle do Enter
        End If

    End Sub

    ''' <summary>
    ''' Loading runs on Shown, after the constructor has stored configuracoesPesquisa, which
    ''' CarregarFormulario reads throughout.
    ''' </summary>
    Private Sub frmPesquisaPraticagemArmador_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.CarregarFormulario()
    End Sub

    Sub New(parametosPesquisa As ParametrosPesquisa)

        'Essa chamada é necessária para o Windows Form Designer.
        InitializeComponent()

        ' Stored before anything else reads it, since the title, the handlers and
        ' CarregarFormulario all depend on this field.
        configuracoesPesquisa = parametosPesquisa

        ShowInTaskbar = False
        MinimizeBox = False
        WindowState = FormWindowState.Maximized
        AutoScroll = True
        KeyPreview = True

        Me.Text = configuracoesPesquisa.tituloFormulario

        Dim tabOrderManager As New nMivorio.TabOrder.TabOrderManager(Me)
        ' A failure in automatic tab ordering is only reported through Trata_Erros; the dialog is
        ' still constructed and usable.
        Try        'Define uma Ordem de Tabulação Automática
            tabOrderManager.SetTabOrder(nMivorio.TabOrder.TabOrderManager.TabScheme.NoEnterTarget)
        Catch ex As Exception
            Trata_Erros(String.Format("{0}{1}Natureza Do Evento: {2}", ex.Message, vbNewLine, System.Reflection.MethodBase.GetCurrentMethod().Name), Me.Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Informacao()
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Selecionar()
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Pesquisar()
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    Private Sub CamposNumerico_KeyPress(sender As Object, e As KeyPressEventArgs)
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        ' The method combo is enabled only for fields that allow a LIKE search; the text is
        ' cleared so a value typed for the old field is not searched under the new field's rules.
        cmb_Metodo.Enabled = configuracoesPesquisa.GetMetodoPesquisaCampo(cmb_Campos.SelectedIndex)
        txt_Texto.Text = ""
        txt_Texto.Focus()
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        ' Changing the match method re-runs the search at once, but only when there is text to
        ' filter by.
        If Not String.IsNullOrEmpty(txt_Texto.Text.Trim) Then
            Pesquisar()
        End If
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Call ComFocus(txt_Texto, "", 0)
        sta_Info.Text = cmb_Campos.Text
    End Sub

    Private Sub CamposPesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown

        If e.KeyCode = Keys.Enter Then
            Pesquisar()
        End If

    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress

        ' The first two letters of the table column pick the character filter: DS uses Letras, NR
        ' uses Numeros and VL uses NumerosD; any other prefix, such as DT, accepts every key.
        ' Substring(0, 2) needs column names of at least two characters.
        If configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Substring(0, 2) = "DS" Then
            e.KeyChar = Letras(e.KeyChar)
        ElseIf configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Substring(0, 2) = "NR" Then
            e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
        ElseIf configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Substring(0, 2) = "VL" Then
            e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
        End If

    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Call SemFocus(txt_Texto, 1)
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown

        If e.KeyCode = Keys.Enter Then
            Selecionar()
        End If

    End Sub

#End Region

#Region "Funções"

    Private Sub CarregarFormulario()

        Try

            CarregarIconeBotoes()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            ConfigurarGrid()
            If String.IsNullOrEmpty(frm_Chamou) Then
                frm_Chamou = frm_Nome
            End If

            ' The grid is not AutoSize: it fills the dialog (.NET ignores AutoSize there), and on Mono an AutoSize grid
            ' whose columns or rows did not fit grew as it painted, and painted again as the dialog shrank it, endlessly.
            dgv_Pesquisa.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

            ' Each column is appended, then addressed by campo.Index, so this relies on
            ' dgv_Pesquisa having no columns beforehand. The typed loop variable makes any source
            ' column that is not a DataGridViewTextBoxColumn throw.
            For Each campo As DataGridViewTextBoxColumn In configuracoesPesquisa.GetGrid.Columns

                dgv_Pesquisa.Columns.Add(campo.Name, campo.HeaderText)

                ' With AutoGenerateColumns turned off in ConfigurarGrid, DataPropertyName is the
                ' only link between a grid column and a column of the result table.
                dgv_Pesquisa.Columns(campo.Index).DataPropertyName = campo.DataPropertyName
                dgv_Pesquisa.Columns(campo.Index).AutoSizeMode = campo.AutoSizeMode
                dgv_Pesquisa.Columns(campo.Index).Width = campo.Width

                dgv_Pesquisa.Columns(campo.Index).DefaultCellStyle.Alignment = campo.DefaultCellStyle.Alignment
                dgv_Pesquisa.Columns(campo.Index).HeaderCell.Style.Alignment = campo.HeaderCell.Style.Alignment

            Next

            For Each objeto In configuracoesPesquisa.GetComboBoxPesquisa.Items
                cmb_Campos.Items.Add(objeto)
            Next

            ' Setting SelectedIndex raises the change handlers: the field change clears txt_Texto,
            ' so the method change that follows finds no text and starts no search.
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
            dgv_Pesquisa.MultiSelect = configuracoesPesquisa.habilitaMultSelecao

        Catch ex As Exception
            Trata_Erros(String.Format("{0}{1}Natureza do Evento: {2}", ex.Message, vbNewLine, System.Reflection.MethodBase.GetCurrentMethod().Name), Me.Name)
        End Try

    End Sub

    Private Sub CarregarIconeBotoes()
        Nav_Bar.ImageList = frm_Principal.img_Menus
        ' The indexes are fixed positions in the main form's shared image list.
        btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
        btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
        btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
        btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
        btn_Sair.Image = frm_Principal.img_Menus.Images(9)
    End Sub

    Private Sub ConfigurarGrid()
        dgv_Pesquisa.AutoGenerateColumns = False
    End Sub

    Private Sub ExecutarAcaoTeclaAtalho(KeyCode As Keys, Shift As Boolean)

        If Shift = False Then
            Select Case KeyCode
                ' Only these three configured keys act; every other unshifted key does nothing
                ' here.
                Case Cd_InfoTab
                    Call Informacao()
                Case Cd_Pesquisar
                    Call Pesquisar()
                Case Cd_Sair
                    Me.Close()
            End Select
        End If

    End Sub

    Private Sub Informacao()
        Call Informacao_Tabelas(Me, configuracoesPesquisa.tabelaPesquisa, "")
    End Sub

    Private Sub Pesquisar()

        Try
            ' A False result from Get_Texto_Pesquisa ends the search before any SQL is built.
            If Not Get_Texto_Pesquisa(txt_Texto, False) Then
                Exit Sub
            End If

            Dim filtro_Sql As String = ""

            ' With empty text no filter is built, so the base query runs unfiltered apart from
            ' filtroSqlPesquisa.
            If Not String.IsNullOrEmpty(txt_Texto.Text.Trim) Then
                If configuracoesPesquisa.GetMetodoPesquisaCampo(cmb_Campos.SelectedIndex) Then
                    ' Method index 0 matches from the start and index 1 anywhere; for field
                    ' DS_NOME, method 1 and text O'Neil this gives " WHERE (DS_NOME LIKE
                    ' '%O''Neil%')", with the quote doubled.
                    filtro_Sql = $" WHERE ({configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex)} LIKE '{IIf(cmb_Metodo.SelectedIndex = 0, "", "%")}{txt_Texto.Text.Replace("'", "''")}%')"
                Else
                    If configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Substring(0, 2) = "DT" Then
                        filtro_Sql = $" WHERE ({configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex)} = (CONVERT(DATETIME, '{txt_Texto.Text.Replace("'", "''")}')))"
                    Else
                        ' For VL columns, or any column containing NR_, a decimal comma becomes a
                        ' point, so 12,5 becomes '12.5'; other fields use the text as typed.
                        filtro_Sql = $" WHERE ({configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex)} = '{If(configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Substring(0, 2) = "VL" OrElse configuracoesPesquisa.GetCampoTabela(cmb_Campos.SelectedIndex).Contains("NR_"), txt_Texto.Text.Replace(",", "."), txt_Texto.Text).Replace("'", "''")}')"
                    End If
                End If
            End If

            If cmb_Metodo.SelectedIndex = 1 Then
                filtro_Sql = Monta_Filtro_Like(filtro_Sql, txt_Texto)
            End If
            Dim stringSqlFull As String = configuracoesPesquisa.sqlPesquisa & filtro_Sql

            If configuracoesPesquisa.filtroSqlPesquisa <> "" Then
                ' With no user filter and filtroSqlPesquisa X = 1, this appends " WHERE  X = 1 ";
                ' after a user filter it appends " AND  X = 1 " instead.
                stringSqlFull = stringSqlFull & String.Format("{0} {1} ", If(filtro_Sql = "", " WHERE ", " AND "), configuracoesPesquisa.filtroSqlPesquisa)
            End If

            ' GROUP BY and ORDER BY go last, after every WHERE part, and each is left out when its
            ' setting is empty.
            stringSqlFull = stringSqlFull & String.Format(" {0}  {1} ", If(configuracoesPesquisa.groupBy = "", "", String.Format("GROUP BY {0}", configuracoesPesquisa.groupBy)), If(configuracoesPesquisa.orderBy <> "", String.Format("ORDER BY {0}", configuracoesPesquisa.orderBy), ""))

            st_Pesquisa.Text = "Aguarde... Pesquisando Dados."
            ' Lets the status text paint before the query blocks the UI thread.
            Application.DoEvents()

            Loading_Inicia()
            Dim Data As New DataSet

            Call Set_Data_Pesquisa(stringSqlFull.ToString, Data, configuracoesPesquisa.tabelaPesquisa, 0L)
            ' DataMember must be the same table name that Set_Data_Pesquisa filled, or the grid
            ' binds to no rows.
            Dim bdgnav As New BindingSource With {
                .DataSource = Data,
                .DataMember = configuracoesPesquisa.tabelaPesquisa
            }

            ' Navigator and grid share one BindingSource, so moving in either moves the current
            ' row in both.
            Nav_Bar.BindingSource = bdgnav
            dgv_Pesquisa.DataSource = bdgnav

            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox($"Nenhum Registro Localizado.{vbNewLine}Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()
            st_Pesquisa.Text = "Pronto."

        Catch ex As Exception
            ' Ends the loading indicator and resets the status on failure too, so neither stays
            ' stuck after an error.
            Loading_Fim()
            st_Pesquisa.Text = "Pronto."
            Trata_Erros(String.Format("{0}{1}Natureza do Evento: {2}", ex.Message, vbNewLine, System.Reflection.MethodBase.GetCurrentMethod().Name), Me.Name)
        End Try

    End Sub

    Private Sub Selecionar()
        Try
            ' With no rows there is nothing to select, and the dialog stays open.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            st_Pesquisa.Text = "Aguarde... Selecionando Dados."

            If configuracoesPesquisa.habilitaMultSelecao Then
                ' Rows is a non-generic collection, hence the Cast before the conversion; the
                ' selected rows come out in grid order, not in the order they were clicked.
                Dim linhasSelecionadas = dgv_Pesquisa.Rows.
                    Cast(Of Object).
                    Select(Function(linha) CType(linha, DataGridViewRow)).
                    Where(Function(linha) linha.Selected).
                    Select(Function(linha) linha)

                For i = 0 To linhasSelecionadas.Count - 1
                    ' The code is always read from the first cell; with selected rows holding 5, 8
                    ' and 13 this builds "5;8;13", with no separator after the last.
                    Me.codigoSelecionados &= $"{linhasSelecionadas(i).Cells(0).Value.ToString}{If(i = linhasSelecionadas.Count - 1, "", ";")}"
                    ' Assigned on every pass, so after the loop it holds the complete joined
                    ' string.
                    Codigos_Pesquisados = codigoSelecionados
                Next

            Else
                ' Single selection reads the current row; its string form also goes to
                ' Codigos_Pesquisados, so callers can read that variable in either mode.
                Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Codigos_Pesquisados = Convert.ToString(Codigo_Pesquisado)
            End If

            ' The flag is set before Close so the caller can read it once the form is gone.
            SelecionouRegistroPesquisa = True
            Me.Close()

        Catch ex As Exception
            ' On an error the flag is not set and the dialog stays open.
            Trata_Erros(String.Format("{0}{1}Natureza do Evento: {2}", ex.Message, vbNewLine, System.Reflection.MethodBase.GetCurrentMethod().Name), Me.Name)
        End Try

    End Sub

#End Region

End Class
