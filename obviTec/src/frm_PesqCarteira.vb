' Searches rows of the SEL_FINANCEIRO_CARTEIRA view and hands the chosen row back to whichever
' form opened this lookup. Module-level state drives the flow: frm_Nome and frm_Chamou identify
' the caller, Codigo_Campo and X_Metodo preset the search field and match mode, and
' Codigo_Pesquisado or the caller's own text boxes receive the result. Shown loads images and
' settings and fills frm_Chamou from frm_Nome when it is empty. Pesquisar fills the grid with a
' parameterized query, and Selecionar writes the current row back and closes. FormClosed clears
' frm_Nome and frm_Chamou so the next lookup starts fresh.
Imports System.Reflection
Imports ADODB
Imports System.Data.OleDb

Public Class frm_PesqCarteira

    ''' <summary>
    ''' Takes button images from frm_Principal.img_Menus by fixed index; an index outside the list
    ''' throws, the message box shows the error, and the remaining assignments are skipped.
    ''' </summary>
    Private Sub Carrega_Imagens()

        Try

            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a WHERE clause from the chosen field and match mode, fills a new DataSet, and binds
    ''' it to both the grid and the navigator.
    ''' </summary>
    Private Sub Pesquisar()

        Try

            Dim DsCarteira As New DataSet
            Dim DaCarteira As OleDbDataAdapter
            Dim BsCarteira As BindingSource
            Dim SQAux, Sql As String
            Dim Parametro As String = Nothing

            BsCarteira = New BindingSource

            ' Because this base condition is always present, later filters can simply be appended
            ' with AND; it also leaves out rows whose code is zero or negative.
            SQAux = "(CD_CARTEIRA > 0)"

            If Trim(txt_Texto.Text) <> "" Then

                ' Example: field 1, mode 0 and text "AB" give "(CD_CARTEIRA > 0) AND (DS_CARTEIRA
                ' Like ?)" with parameter "AB%", while any other mode gives "%AB%". Any other
                ' index, such as -1, adds no filter, leaves Parametro as Nothing, and lists all
                ' rows.
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        SQAux = SQAux & " AND (CD_CARTEIRA = ?)"
                        ' The text goes through unchanged, and only the KeyPress filter on
                        ' txt_Texto limits what can be typed here.
                        Parametro = txt_Texto.Text
                    Case 1
                        If cmb_Metodo.SelectedIndex = 0 Then
                            SQAux = SQAux & " AND (DS_CARTEIRA Like ?)"
                            Parametro = txt_Texto.Text & "%"
                        Else
                            SQAux = SQAux & " AND (DS_CARTEIRA Like ?)"
                            Parametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select

            End If

            ' Only these two callers restrict the list to rows with X_ATIVO = 1.
            If frm_Nome = "frm_Contratos" Or frm_Nome = "FrmContratoRcvParcelas" Then
                SQAux = SQAux & " AND X_ATIVO = 1"
            End If

            Sql = "SELECT CD_CARTEIRA, DS_CARTEIRA FROM DBO.SEL_FINANCEIRO_CARTEIRA WHERE (" & SQAux & ") ORDER BY CD_CARTEIRA"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()

            ' OleDb binds placeholders by position, so the parameter name "?" does not matter; the
            ' query holds at most one placeholder.
            DaCarteira = New OleDbDataAdapter(Sql, CnBanco.ConnectionString)
            If Parametro IsNot Nothing Then DaCarteira.SelectCommand.Parameters.AddWithValue("?", Parametro)
            DaCarteira.Fill(DsCarteira, "SEL_FINANCEIRO_CARTEIRA")
            ' The navigator and grid share one BindingSource, so moving with the navigator moves
            ' the grid's current row.
            BsCarteira.DataSource = DsCarteira
            BsCarteira.DataMember = DsCarteira.Tables("SEL_FINANCEIRO_CARTEIRA").TableName
            Nav_Bar.BindingSource = BsCarteira
            dgv_Pesquisa.DataSource = BsCarteira

            ' When nothing is found, a message is shown and focus stays where it was; otherwise
            ' focus moves to the grid so Enter can select a row.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            SQAux = String.Empty
            Sql = String.Empty
            sta_Info.Text = "Pronto."

        Catch ex As Exception
            ' The loading indicator is ended here as well, so a failed query does not leave it
            ' running.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Leaves when the grid is empty; otherwise it closes the form without passing any value to the
    ''' caller.
    ''' </summary>
    Private Sub Multi_Selecao()


        Try

            Dim Formulario As String

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Formulario = frm_Chamou

            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current grid row to the caller named in frm_Chamou and then closes the form. A
    ''' caller not listed here gets nothing, but the form still closes.
    ''' </summary>
    Private Sub Selecionar()


        Try

            Dim Formulario As String

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Formulario = frm_Chamou

            Select Case Formulario
                Case "frm_Carteira"
                    ' Column 0 is CD_CARTEIRA, the first column selected by the query.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    frm_Cereais_Movimento_Entrada_Saida.txt_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("CD_CARTEIRA").Value
                    frm_Cereais_Movimento_Entrada_Saida.lbl_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("DS_CARTEIRA").Value
                    ' Clears any error mark on the caller's code box, and the queued TAB is sent
                    ' while this form is still closing.
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Carteira, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Contratos"
                    frm_Contratos.txt_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("CD_CARTEIRA").Value
                    frm_Contratos.lbl_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("DS_CARTEIRA").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Contratos.txt_Carteira, "")
                    SendKeys.Send("{TAB}")
            End Select

            Me.Close()


        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Runs on Load, before any data is bound, so later binding shows only the designer's columns.
    ''' Columns(0) throws if the grid has no columns, and that error goes to Trata_Erros.
    ''' </summary>
    Private Sub Alinha_Header()

        Try

            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    'Saber quando o controle recebeu o focu
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus

        Try

            Call ComFocus(txt_Texto, "", 0)

            ' Tells the user in the status bar which field the typed text will be matched against.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Carteira."
                Case 1
                    st_Pesquisa.Text = "Nome da Carteira."
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub frm_PesqCarteira_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Clearing both names makes the next opening rebuild frm_Chamou from a fresh frm_Nome
            ' in Shown.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub frm_PesqCarteira_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            Select Case e.KeyCode
                ' Cd_Pesquisar is a configurable key, and btn_Pesquisar sends that same key, so
                ' the button and the key share this path; holding Shift skips the search.
                Case Cd_Pesquisar
                    If e.Shift = 0 Then
                        e.Handled = False
                        Call Pesquisar()
                    End If
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try

    End Sub

    Private Sub frm_PesqCarteira_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            Select Case Asc(e.KeyChar)
                ' Enter is swallowed at form level, and Esc closes the lookup without selecting
                ' anything.
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown

        Try

            Select Case e.KeyCode
                ' Enter in the text box runs the search directly, without waiting for the search
                ' key.
                Case 13
                    Call Pesquisar()
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress

        Try

            ' Each typed character is filtered by Numeros for the code field or by Letras for the
            ' description field.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged

        Try

            ' Changing the match mode searches again only when there is text to match.
            If Trim(txt_Texto.Text) = "" Then Exit Sub

            Call Pesquisar()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged

        Try

            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The match mode applies only to the description search, so it is disabled
                    ' while searching by code.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            ' Clearing the text keeps an old value from being searched under the new field, and
            ' focusing raises GotFocus, which refreshes the status hint.
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    'Saber quando tira o focu do controle
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus

        Try

            Call SemFocus(txt_Texto, 1)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub frm_PesqCarteira_Load(sender As Object, e As EventArgs) Handles Me.Load

        Call Alinha_Header()

    End Sub

    Private Sub frm_PesqCarteira_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Try

            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            ' A caller that set only frm_Nome is still treated as the caller by Selecionar.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            'Carrega as informações para os campos
            cmb_Campos.SelectedIndex = Codigo_Campo
            ' The field is set first because its change handler clears txt_Texto, so the mode
            ' change that follows finds no text and does not start a search. An index outside a
            ' list's items throws and goes to Trata_Erros.
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click

        Try

            ' Sends the configured search key so the form's KeyDown handler performs the search.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch ex As System.Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_MultiSelecao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click

        Try

            ' Runs the same single-row selection as a double-click or Enter on the grid.
            Call Selecionar()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sair.Click

        Try

            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick

        ' Has no Try of its own, but Selecionar catches its own errors.
        Selecionar()

    End Sub

    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown

        Try

            Select Case e.KeyCode
                ' Enter on the grid selects the current row.
                Case 13
                    Call Selecionar()
            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click

        Try

            ' Passes both the table name and the view name that this lookup reads.
            Informacao_Tabelas(Me, "TBL_FINANCEIRO_CARTEIRA", "SEL_FINANCEIRO_CARTEIRA")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

End Class
