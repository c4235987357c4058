''' <summary>
''' Searches material brands and hands the chosen one back to the form that opened the search.
''' Pesquisar builds a WHERE clause from the chosen field and match mode, fills a DataSet from
''' SEL_MATERIAIS_MARCA, and binds it to the grid and the navigation bar through one BindingSource.
''' Selecionar then uses Variaveis.frm_Chamou to decide where the current row goes, either to
''' Variaveis.Codigo_Pesquisado or directly into frm_Lotes. Shown presets the combos from
''' Variaveis.Codigo_Campo and Variaveis.X_Metodo, and FormClosed clears frm_Nome and frm_Chamou so
''' the next search starts with no caller set.
''' </summary>
Public Class frm_PesqMateriais_Marca

    ''' <summary>
    ''' Button icons are taken by index from the shared image list on frm_Principal, so these
    ''' indexes must match that list; any failure only shows the error text.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Pesquisar()
        Try
            ' Defaults the caller key to this form's own name when no caller set it, so Selecionar
            ' always has a value to switch on.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            Dim Condicao As String
            Dim Sql As String
            Dim Parametro As String = Nothing

            Dim Ds As New DataSet
            Dim BSrc As New BindingSource

            Dim Da As OleDb.OleDbDataAdapter

            ' The clause always starts with this test, so each field option can simply append "
            ' AND (...)"; when the text is empty or the field index is neither 0 nor 1, every
            ' brand with a positive code is listed.
            Condicao = "(CD_MARCA > 0)"

            If Trim(txt_Texto.Text) <> "" Then

                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        Condicao = Condicao + " AND (CD_MARCA = ?)"
                        Parametro = txt_Texto.Text
                    Case 1
                        ' Method index 0 means "starts with" and any other index means "contains":
                        ' typing ABC gives the parameter ABC% or %ABC%.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Condicao = Condicao + " AND (DS_MARCA Like ?)"
                            Parametro = txt_Texto.Text + "%"
                        Else
                            Condicao = Condicao + " AND (DS_MARCA Like ?)"
                            Parametro = "%" + txt_Texto.Text + "%"
                        End If

                End Select

            End If

            ' The typed text never enters the SQL string; each branch adds exactly one ?
            ' placeholder, which matches the single parameter added below.
            Sql = "SELECT CD_MARCA, " &
                "DS_MARCA " &
                 "FROM DBO.SEL_MATERIAIS_MARCA " &
                 "WHERE (" + Condicao + ") " &
                 "ORDER BY CD_MARCA"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()
            ' The adapter is built from the connection string rather than the open CnBanco object,
            ' and Fill opens and closes its own connection.
            Da = New OleDb.OleDbDataAdapter(Sql, CnBanco.ConnectionString)
            ' OleDb binds parameters by position, so the name @Texto is only a label for the
            ' single ? in Condicao.
            If Parametro IsNot Nothing Then Da.SelectCommand.Parameters.AddWithValue("@Texto", Parametro)
            Da.Fill(Ds, "SEL_MATERIAIS_MARCA")
            BSrc.DataSource = Ds
            ' DataMember must name the filled table, otherwise the BindingSource would point at
            ' the DataSet itself rather than at its rows.
            BSrc.DataMember = (Ds.Tables("SEL_MATERIAIS_MARCA").TableName)

            Nav_Bar.BindingSource = BSrc
            dgv_Pesquisa.DataSource = BSrc

            ' Focusing the grid when rows were found lets a following Enter go straight to
            ' dgv_Pesquisa_KeyDown and select the current row.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." + Chr(13) + "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            Condicao = String.Empty
            Sql = String.Empty

            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' The catch also stops the loading indicator and resets the status text, so a failed
            ' query does not leave the form showing "Aguarde".
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Multi_Selecao()
        Try
            Dim Row As Integer = 0

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '
            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Materiais"
                    For Row = 0 To dgv_Pesquisa.RowCount - 1
                        If dgv_Pesquisa.Rows(Row).Selected = True Then
                        End If
                    Next
            End Select

            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the grid's current row only, not every selected row; with an empty grid it returns
    ''' without closing the form.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '
            Select Case Variaveis.frm_Chamou
                Case "frm_Materiais_Marca"
                    ' Cells are read by column name, so the grid columns must be named CD_MARCA
                    ' and DS_MARCA, because AutoGenerateColumns is off and the grid will not
                    ' create them from the data.
                    Variaveis.Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_MARCA").Value
                Case "frm_Lotes"
                    ' For frm_Lotes the code and the name are written straight into that form's
                    ' controls, and its error marker on txt_Marca is cleared with an empty
                    ' message. Any other caller key sets nothing, and the form simply closes.
                    frm_Lotes.txt_Marca.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MARCA").Value
                    frm_Lotes.lbl_Marca.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MARCA").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Lotes.txt_Marca, "")
                    SendKeys.Send("{TAB}")
            End Select

            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' With automatic column generation off, binding in Pesquisar fills only the columns
            ' defined on the grid, which keeps their names and header layout.
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception

            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(txt_Texto, "", 0)

            ' The status hint follows the field being searched: index 0 is the brand code and
            ' index 1 is the brand name.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Marca."
                Case 1
                    st_Pesquisa.Text = "Nome da Marca."
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub


    Private Sub frm_PesqMateriais_Marca_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing these shared values lets the fallbacks in Pesquisar and Shown apply the
            ' next time a search form opens.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only the configured search key without Shift runs the search; btn_Pesquisar reaches
            ' this same path by sending that key.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqMateriais_Marca_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim Tecla As Integer
            Tecla = Asc(e.KeyChar)

            Select Case Tecla
                ' Enter is marked handled here, while Esc closes the form from any control that
                ' lets the keystroke reach this handler.
                Case 13 'Enter
                    e.Handled = True
                Case 27 'Esc
                    Me.Close()
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' KeyCode 13 is the Enter key, so pressing Enter in the text box runs the search.
            If e.KeyCode = 13 Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 ' NUMAERO
                    ' Each typed character is replaced by what the filter returns: Numeros
                    ' receives the character code for the code field, and Letras receives the
                    ' character for the name field.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 ' LETRAS E NUMEROS
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match mode only searches again when there is text to match.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                ' A code search is always an exact match, so the match-mode combo is disabled for
                ' field 0.
                Case 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            ' The text is cleared because text typed for the other field may not fit the new
            ' field's key filter.
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_Marca_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Header alignment and the column setting are applied at Load, before any data is bound.
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqMateriais_Marca_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            ' Setting SelectedIndex raises cmb_Campos_SelectedIndexChanged, which clears the text.
            ' The cmb_Metodo change that follows therefore finds empty text and does not start a
            ' search.
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The key name for Cd_Pesquisar is wrapped in braces for SendKeys, so the click goes
            ' through the same form KeyDown handling as a key press.
            SendKeys.Send("{" + Busca_Descricao_Tecla(Cd_Pesquisar) + "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' The multi-selection button runs the single-row Selecionar, so it passes on the
            ' current row only.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' A double-click selects the current row, the same way as Enter in the grid.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = 13 Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub


    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the base table name and the view name that Pesquisar queries.
            Call Informacao_Tabelas(Me, "TBL_MATERIAIS_MARCA", "SEL_MATERIAIS_MARCA")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
