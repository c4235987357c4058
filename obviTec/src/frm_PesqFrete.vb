' A lookup form for freight records: it queries TBL_FRETES by code or description, shows the rows
' in a grid, and passes the chosen row back to the form that opened it. The shared variable
' frm_Chamou decides where the selection goes. It falls back to frm_Nome when the form is shown,
' and both are cleared when the form closes. Searches run from the configured search key, Enter in
' the text box, the search button, or a change of match method. Double-click, Enter on the grid
' and the multi-selection button all end in Selecionar, which closes the form.
Imports nMivorioEmpresarial
Imports System.Data.OleDb

Public Class frm_PesqFrete
    ''' <summary>
    ''' Takes the button and navigation-bar icons by fixed index from the main form's image list; an
    ''' index outside that list throws, and the message is shown in a message box.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(03)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(07)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(08)
            btn_Sair.Image = frm_Principal.img_Menus.Images(09)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the whole result set on each call, with a new DataSet and BindingSource, and
    ''' rebinds both the grid and the navigation bar to them.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            Dim X_DataSet As New DataSet
            Dim X_BindSource As New BindingSource
            Dim WhereCondition, X_Select As String
            Dim Parametro As String = Nothing

            Dim DataAdapter As OleDbDataAdapter

            ' This always-true base condition lets the optional filter below be appended with "
            ' AND " without checking whether a condition already exists.
            WhereCondition = "(CD_FRETE > -1)"

            ' Blank or whitespace-only text adds no filter, so every freight row is returned,
            ' ordered by code.
            If Trim(txt_Texto.Text) <> "" Then
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        WhereCondition = WhereCondition + " AND " + "(CD_FRETE = ?)"
                        Parametro = txt_Texto.Text
                    Case 1
                        ' Method 0 matches the start of the description; any other method matches
                        ' anywhere. For example, text "ab" gives the parameter "ab%" or "%ab%"
                        ' against the same "(DS_FRETE Like ?)" condition.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            WhereCondition = WhereCondition + " AND " + "(DS_FRETE Like ?)"
                            Parametro = txt_Texto.Text + "%"
                        Else
                            WhereCondition = WhereCondition + " AND " + "(DS_FRETE Like ?)"
                            Parametro = "%" + txt_Texto.Text + "%"
                        End If
                End Select
            End If

            ' The SQL is built only from fixed fragments; the typed text reaches the database only
            ' as the parameter value. With text "ab" and method 1 the result is "... WHERE
            ' ((CD_FRETE > -1) AND (DS_FRETE Like ?)) ORDER BY CD_FRETE".
            X_Select = "SELECT CD_FRETE, DS_FRETE FROM DBO.TBL_FRETES WHERE (" + WhereCondition + ")" + " ORDER BY CD_FRETE"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()

            ' The adapter is built from the connection string, so Fill opens and closes its own
            ' connection rather than using an open one.
            DataAdapter = New OleDbDataAdapter(X_Select, CnBanco.ConnectionString)
            ' OleDb binds parameters by position, so the "?" name does not matter. A value is
            ' added exactly when a "?" was appended above, which keeps the placeholder and
            ' parameter counts equal.
            If Parametro IsNot Nothing Then DataAdapter.SelectCommand.Parameters.AddWithValue("?", Parametro)
            DataAdapter.Fill(X_DataSet, "TBL_FRETES")
            X_BindSource.DataSource = X_DataSet
            X_BindSource.DataMember = X_DataSet.Tables("TBL_FRETES").TableName
            Nav_Bar.BindingSource = X_BindSource
            dgv_Pesquisa.DataSource = X_BindSource


            ' The row count is read after binding, so it reflects the rows returned by this
            ' search.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            WhereCondition = String.Empty
            X_Select = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case ""
            End Select
            Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Sends the current grid row to the caller named in frm_Chamou. For "frm_Frete" it stores the
    ''' first column's value in Codigo_Pesquisado. For "frm_NotaFiscal_Entrada" it fills the freight
    ''' code and description fields on frm_Cereais_Movimento_Entrada_Saida. For any other caller it
    ''' writes nothing, but the form still closes.
    ''' </summary>
    Private Sub Selecionar()
        Try
            ' With no rows, CurrentRow has nothing to read, so the method returns without closing
            ' the form.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case "frm_Frete"
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case "frm_NotaFiscal_Entrada"
                    ' The cells are looked up by the column names CD_FRETE and DS_FRETE, so the
                    ' grid's columns must keep those names.
                    frm_Cereais_Movimento_Entrada_Saida.txt_Frete.Text = dgv_Pesquisa.CurrentRow.Cells("CD_FRETE").Value
                    frm_Cereais_Movimento_Entrada_Saida.lbl_Frete.Text = dgv_Pesquisa.CurrentRow.Cells("DS_FRETE").Value

                    ' Calls the error provider on the target text box with an empty message. A Tab
                    ' keystroke is then sent to the active window before this form closes.
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Frete, "")
                    SendKeys.Send("{TAB}")
            End Select
            Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs from Load, before any search binds data. Because AutoGenerateColumns is turned off, the
    ''' grid shows only its designed columns, not one per column of the query result.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Updates the status hint for the chosen search field each time the text box gains focus.
    ''' </summary>
    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Carteira."
                Case 1
                    st_Pesquisa.Text = "Nome da Carteira."
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the shared caller names, so the next opening of any lookup form does not inherit this
    ''' caller's routing.
    ''' </summary>
    Private Sub frm_PesqFrete_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            frm_Nome = ""
            frm_Chamou = ""
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFrete_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' The search key runs the search only when Shift is not held down.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqFrete_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Enter is marked handled at the form level; searching on Enter is done by the
                ' text box's KeyDown handler instead.
                Case 13 'Enter
                    e.Handled = True
                Case 27 'Esc
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Pesquisar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Each typed character is replaced by the value Numeros returns when searching by code, or by
    ''' the value Letras returns when searching by description.
    ''' </summary>
    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 'Codigo
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

                Case 1 'Descricao
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A new search runs only if there is already text, so changing the method on an empty box does
    ''' nothing.
    ''' </summary>
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 'CD_FRETE
                    ' A code search uses equality, not LIKE, so the match-method choice does not
                    ' apply and is disabled.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            ' Switching fields clears the old criteria, so text typed for one field is never
            ' searched against the other.
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFrete_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Alinha_Header()
    End Sub
    ''' <summary>
    ''' Carrega_Configuracoes_Formulario runs before the combo boxes are set. When cmb_Campos
    ''' changes, its handler clears the text box, so the cmb_Metodo change that follows finds no
    ''' text and does not search.
    ''' </summary>
    Private Sub frm_PesqFrete_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            ' If no caller was set, the last opened form name becomes the caller; Selecionar
            ' routes by this value.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            cmb_Campos.SelectedIndex = Codigo_Campo
            ' X_Metodo is converted to an integer, which becomes the match-method index.
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the key described for Cd_Pesquisar instead of calling Pesquisar directly, so
            ' the button follows whatever search key is configured.
            SendKeys.Send("{" + Busca_Descricao_Tecla(Cd_Pesquisar) + "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Uses the same single-row selection as double-click and Enter on the grid.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            ' Closing raises FormClosed, which clears frm_Nome and frm_Chamou.
            Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' There is no Try block here because Selecionar handles its own errors.
    ''' </summary>
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name TBL_FRETES to the shared table-information routine, with this
            ' form as owner.
            Call Informacao_Tabelas(Me, "TBL_FRETES", "")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + Chr(13) + Chr(10) + "Natureza do Evento: " + Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
