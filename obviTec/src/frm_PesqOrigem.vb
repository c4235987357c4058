' Search dialog that lists origin codes and descriptions from the SEL_ENTIDADES_ORIGENS view and
' hands the chosen row back to whichever form opened it. The caller is identified through the
' shared Variaveis.frm_Chamou value, which falls back to Variaveis.frm_Nome when empty. On Shown
' the form loads its images and settings and restores the field and method choices, and Enter or
' the configured search key then runs Pesquisar. Enter or a double-click on the grid runs
' Selecionar, which writes the result to shared variables or to frm_Clientes controls and closes
' the form. Closing clears both shared form names so the next search starts fresh.
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.FormBase

Public Class frm_PesqOrigem

    ''' <summary>
    ''' Takes fixed indexes from the main form's shared image list, so the button icons depend on
    ''' the order of images in frm_Principal.img_Menus.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    Private Sub Pesquisar()
        Try
            ' Makes sure Selecionar can still find the caller when only frm_Nome was set by the
            ' opening form.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            Dim Ds_Retorno As New DataSet()
            Dim Bs_Pesquisa As New BindingSource
            Dim Parametros As New List(Of OleDb.OleDbParameter)
            Dim St_aux1, sSql As String
            ' Every query keeps the base condition CD_ORIGEM > 0, so rows with a zero or negative
            ' code never appear; with empty search text this is the whole filter.
            St_aux1 = "(CD_ORIGEM > 0)"
            If Trim(txt_Texto.Text) <> "" Then
                ' OleDb uses positional ? markers, so each branch adds exactly one marker and one
                ' matching parameter; with text "AB" in the description field, method 0 binds
                ' "AB%" (starts with) and any other method binds "%AB%" (contains).
                Select Case cmb_Campos.SelectedIndex
                    Case 0  'CODIGO DA ORIGEM
                        St_aux1 = St_aux1 + " AND (CD_ORIGEM = ?)"
                        Parametros.Add(New OleDb.OleDbParameter("CD_ORIGEM", txt_Texto.Text))
                    Case 1
                        If cmb_Metodo.SelectedIndex = 0 Then
                            St_aux1 = St_aux1 + " AND (DS_ORIGEM Like ?)"
                            Parametros.Add(New OleDb.OleDbParameter("DS_ORIGEM", txt_Texto.Text & "%"))
                        Else
                            St_aux1 = St_aux1 + " AND (DS_ORIGEM Like ?)"
                            Parametros.Add(New OleDb.OleDbParameter("DS_ORIGEM", "%" & txt_Texto.Text & "%"))
                        End If
                End Select
            End If
            ' For the description case with "AB" the final text is SELECT CD_ORIGEM, DS_ORIGEM
            ' FROM DBO.SEL_ENTIDADES_ORIGENS WHERE ((CD_ORIGEM > 0) AND (DS_ORIGEM Like ?)) ORDER
            ' BY CD_ORIGEM.
            sSql = "SELECT CD_ORIGEM, DS_ORIGEM FROM DBO.SEL_ENTIDADES_ORIGENS" &
                " WHERE (" + St_aux1 + ") ORDER BY CD_ORIGEM"
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            ' The adapter is built from the connection string, and Fill opens and closes its own
            ' connection for this one query.
            Dim da As New OleDb.OleDbDataAdapter(sSql, CnBanco.ConnectionString)
            da.SelectCommand.Parameters.AddRange(Parametros.ToArray())
            da.Fill(Ds_Retorno, "SEL_ENTIDADES_ORIGENS")
            ' Both the navigator and the grid share one BindingSource, so moving with the
            ' navigation bar moves the grid's current row.
            Bs_Pesquisa.DataSource = Ds_Retorno
            Bs_Pesquisa.DataMember = Ds_Retorno.Tables("SEL_ENTIDADES_ORIGENS").TableName
            Nav_Bar.BindingSource = Bs_Pesquisa
            dgv_Pesquisa.DataSource = Bs_Pesquisa
            ' An empty result leaves the grid bound to a table with no rows and only shows a
            ' notice; focus moves to the grid only when rows exist.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Call Loading_Fim()
            St_aux1 = String.Empty
            sSql = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' Ends the loading indicator and resets the status text on failure too, so neither
            ' stays stuck after an error.
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Multi_Selecao()
        Try
            Dim elemento As Integer = 0
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Materiais"
                    For elemento = 0 To dgv_Pesquisa.RowCount - 1
                        If dgv_Pesquisa.Rows(elemento).Selected = True Then
                        End If
                    Next elemento
            End Select
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Selecionar()
        Try
            ' Without rows there is no CurrentRow to read, so the method leaves and the form stays
            ' open.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case Variaveis.frm_Chamou
                Case "frm_Origem"
                    ' The origin form reads the code from this shared variable after the dialog
                    ' closes.
                    Variaveis.Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_ORIGEM").Value
                Case "frm_Clientes"
                    ' Fills the client form's origin code and its description label directly from
                    ' the current grid row.
                    frm_Clientes.txt_Origem.Text = dgv_Pesquisa.CurrentRow.Cells("CD_ORIGEM").Value
                    frm_Clientes.lbl_Origem.Text = dgv_Pesquisa.CurrentRow.Cells("DS_ORIGEM").Value
                    ' Passes an empty message to the error-provider helper for the origin box now
                    ' that it holds a picked value.
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Clientes.txt_Origem, "")
                    ' Queues a Tab keystroke before the dialog closes.
                    SendKeys.Send("{TAB}")
            End Select
            ' Closes for any caller, including ones with no case above, which also fires
            ' FormClosed and clears the shared form names.
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub Alinha_Header()
        Try
            ' Centers the header of the first grid column and stops the grid from creating columns
            ' on its own.
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(txt_Texto, "", 0)
            ' Status bar hint follows the selected search field: index 0 is the code, index 1 the
            ' name.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    sta_Info.Text = "Código da Origem."
                Case 1
                    sta_Info.Text = "Nome da Origem."
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqOrigem_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Clearing these keeps a later search dialog from sending its result to a form that is
            ' no longer the caller.
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqOrigem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' The search key is configurable through Variaveis.Cd_Pesquisar, and Shift must not be
            ' held.
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqOrigem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Keys.Return (13) is marked handled to swallow the Enter character, and
                ' Keys.Escape (27) closes the dialog.
                Case Keys.Return
                    e.Handled = True
                Case Keys.Escape
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly without moving focus first.
            If e.KeyCode = Keys.Enter Then Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' For the code field each typed character goes through Numeros by its integer
                    ' code and back to a character; for the name field it goes through Letras.
                    ' Whatever they return replaces the typed key.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing between starts-with and contains searches again only when there is text to
            ' search for.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The method choice is disabled for the code field because a code search is
                    ' always an exact match.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            ' The old text is cleared because text typed for one field may not suit the other.
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqOrigem_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            ' When the index changes, this fires cmb_Campos_SelectedIndexChanged, which clears the
            ' text. Because it runs before cmb_Metodo is set, the method handler then sees empty
            ' text and no search runs on opening.
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key by its description in braces, so a click follows the
            ' same KeyDown path as pressing the key.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button runs the single-row selection, the same as Enter or a double-click on
            ' the grid.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Call Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No local handler is needed here because Selecionar catches its own errors.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name and the view name this dialog reads from to the shared
            ' information routine.
            Call Informacao_Tabelas(Me, "TBL_ENTIDADES_ORIGENS", "SEL_ENTIDADES_ORIGENS")
        Catch ex As Exception
            Call Trata_Erros(ex.Message + vbCrLf + "Natureza do Evento: " + Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
