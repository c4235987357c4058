''' <summary>
''' A search dialog that lists classification codes and descriptions from the
''' SEL_ENTIDADES_CLASSIFICACAO view and hands the chosen row back to the form that opened it. On
''' Shown it loads icons and settings, sets frm_Chamou from frm_Nome if it is empty, and preselects
''' the field and method combos from Codigo_Campo and X_Metodo. Pesquisar turns txt_Texto and the
''' combos into a parameterized OleDb query and binds the result through one BindingSource to both
''' the grid and Nav_Bar. Selecionar branches on frm_Chamou, either storing the code in
''' Codigo_Pesquisado or filling fields on frm_Clientes, and then closes. Closing clears frm_Nome
''' and frm_Chamou.
''' </summary>
Public Class frm_PesqEntidades_Classificacao

    ''' <summary>
    ''' The indexes 3, 7, 11, 8 and 9 are positions in the main form's image list, so reordering
    ''' that list changes these icons. Failures here are shown in a plain message box instead of
    ''' going through Trata_Erros.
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
    ''' Builds the WHERE clause from the selected field and method, runs it against the view, and
    ''' rebinds the grid and navigation bar to a new DataSet each time.
    ''' </summary>
    Private Sub Pesquisar()
        Dim cCondicao As String
        Dim cSql As String
        Dim oData As DataSet
        Dim oBind As BindingSource
        Dim cParametro As String = Nothing

        Try
            oData = New DataSet
            oBind = New BindingSource

            ' This base condition is always present, so empty text returns every row with a
            ' positive code. Each filter is appended to it with AND.
            cCondicao = "(CD_CLASSIFICACAO > 0)"

            ' If the text is blank or whitespace, or cmb_Campos has an index other than 0 or 1, no
            ' filter is added and cParametro stays Nothing.
            If Trim(txt_Texto.Text) <> "" Then
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        cCondicao = cCondicao & " AND " & _
                                    "(CD_CLASSIFICACAO = ?)"
                        ' The typed value is sent as a parameter and is not concatenated into the
                        ' SQL. While this field is selected, each keystroke passes through Numeros
                        ' in txt_Texto_KeyPress.
                        cParametro = txt_Texto.Text
                    Case 1
                        ' Method index 0 is a prefix match: typing AB gives the parameter AB%. Any
                        ' other index gives a contains match, %AB%.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            cCondicao = cCondicao & " AND " & _
                                        "(DS_CLASSIFICACAO Like ?)"
                            cParametro = txt_Texto.Text & "%"
                        Else
                            cCondicao = cCondicao & " AND " & _
                                        "(DS_CLASSIFICACAO Like ?)"
                            cParametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If

            cSql = "SELECT CD_CLASSIFICACAO, " & _
                     "DS_CLASSIFICACAO " & _
                     "FROM DBO.SEL_ENTIDADES_CLASSIFICACAO " & _
                     "WHERE (" & cCondicao & ") " & _
                     "ORDER BY CD_CLASSIFICACAO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."

            Loading_Inicia()

            ' OleDb matches "?" markers by position, so the name passed to AddWithValue has no
            ' effect. At most one parameter is added, matching the single "?" that cCondicao can
            ' hold.
            Dim adpTabela As New OleDb.OleDbDataAdapter(cSql, CnBanco.ConnectionString)
            If cParametro IsNot Nothing Then
                adpTabela.SelectCommand.Parameters.AddWithValue("?", cParametro)
            End If
            ' The adapter was built from a connection string, so Fill opens and closes its own
            ' connection. The table name set here is the one looked up when DataMember is set
            ' below.
            adpTabela.Fill(oData, "SEL_ENTIDADES_CLASSIFICACAO")

            ' The grid and Nav_Bar share this BindingSource. Moving through Nav_Bar therefore
            ' moves the grid's CurrentRow, which Selecionar reads.
            oBind.DataSource = oData
            oBind.DataMember = oData.Tables("SEL_ENTIDADES_CLASSIFICACAO").TableName

            Nav_Bar.BindingSource = oBind
            dgv_Pesquisa.DataSource = oBind

            ' When rows are found, focus moves to the grid so that Enter or a double-click can
            ' pick one without using the mouse.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & _
                       "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            cCondicao = String.Empty
            cSql = String.Empty

            sta_Info.Text = "Pronto."

        Catch ex As Exception
            ' The loading indicator and the status text are reset before the error is reported, so
            ' a failed query does not leave the form showing a busy state.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' When the grid has rows, sets the status text and closes the form. The Select on frm_Chamou
    ''' has only an empty-string case, and that case has no body.
    ''' </summary>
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
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Works on the grid's current row. A frm_Chamou value that matches neither case closes the
    ''' form without passing any data back.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case "frm_Entidades_Classificacao"

                    ' Index 0 is CD_CLASSIFICACAO because the query selects that column first.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells.Item(0).Value

                Case "frm_Clientes"

                    ' Writes straight into the controls of the frm_Clientes default instance: the
                    ' code goes into the text box and the description into the label.
                    frm_Clientes.txt_Classificacao.Text = dgv_Pesquisa.CurrentRow.Cells.Item("CD_CLASSIFICACAO").Value
                    frm_Clientes.lbl_Classificacao.Text = dgv_Pesquisa.CurrentRow.Cells.Item("DS_CLASSIFICACAO").Value

                    ' An empty message clears any error indicator that was showing on the
                    ' classification field.
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Clientes.txt_Classificacao, "")

                    ' The TAB is queued for whichever window is active when it is processed, and
                    ' the Close below runs before that happens.
                    SendKeys.Send("{TAB}")

            End Select

            Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Runs from Load, before any search. Turning off AutoGenerateColumns then keeps the binding in
    ''' Pesquisar from adding a column for every DataTable field.
    ''' </summary>
    Private Sub Alinha_Header()

        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a hint in the status strip that matches the field currently selected.
    ''' </summary>
    Private Sub txt_Texto_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Tipo."
                Case 1
                    st_Pesquisa.Text = "Nome da Tipo."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing these shared names means the next opening of this form takes frm_Chamou from
    ''' frm_Nome again in Shown.
    ''' </summary>
    Private Sub frm_PesqEntidades_Classificacao_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frm_PesqEntidades_Classificacao_KeyDown(sender As System.Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Runs the search when the configured search key is pressed without Shift. e.Shift is
            ' a Boolean, so comparing it with 0 tests for False.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqEntidades_Classificacao_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' Character 13 (Enter) is marked handled at form level, and character 27 (Esc) closes
            ' the form.
            Select Case Asc(e.KeyChar)
                Case 13
                    e.Handled = True
                Case 27
                    Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Pressing Enter in the text box starts the search directly, without needing the
            ' configured search key.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Each typed character is replaced by what Numeros returns (for the code field, round-tripped
    ''' through its integer code) or by what Letras returns (for the description field).
    ''' </summary>
    Private Sub txt_Texto_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match method searches again only if there is text to match against.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' The method combo only affects description searches, so it is disabled for the code field.
    ''' Clearing the text keeps a description from being carried over into a numeric search. The
    ''' Focus call also triggers the status hint in GotFocus.
    ''' </summary>
    Private Sub cmb_Campos_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Texto.LostFocus
        Try

            ' Counterpart of the ComFocus call made in txt_Texto_GotFocus.
            Call SemFocus(txt_Texto, 1)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frm_PesqEntidades_Classificacao_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Call Alinha_Header()

    End Sub

    ''' <summary>
    ''' Order matters here. Setting cmb_Campos.SelectedIndex fires its handler, which clears and
    ''' focuses txt_Texto. Setting cmb_Metodo afterwards fires its handler, but it does not search
    ''' because the text is now empty.
    ''' </summary>
    Private Sub frm_PesqEntidades_Classificacao_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = X_Metodo
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                       "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured key's name as a SendKeys token. The button therefore goes
            ' through the form's KeyDown handler and shares one search path with the keyboard
            ' shortcut.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Selects only the single current row through Selecionar.
    ''' </summary>
    Private Sub btn_MultiSelecao_Click(sender As System.Object, e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            Call Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As System.Object, e As System.EventArgs) Handles btn_Sair.Click
        Try
            Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try block is needed here because Selecionar catches and reports its own exceptions.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object,
                                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' Enter on a grid row selects it and closes the form, the same as a double-click.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the base table name and the view name that Pesquisar queries.
            Call Informacao_Tabelas(Me, "TBL_ENTIDADES_CLASSIFICACAO", "SEL_ENTIDADES_CLASSIFICACAO")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & _
                   "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
