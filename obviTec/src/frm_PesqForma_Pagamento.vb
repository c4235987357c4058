' Builds a search window that lets the user find payment methods and hand the chosen one back to
' the form that opened it. The user picks a field (code or description) and a match method, and
' types text; Pesquisar turns these into a single-parameter OleDb query and binds the results to
' the grid and navigation bar through one shared BindingSource. Selecionar reads the current grid
' row and, depending on the caller name in frm_Chamou, stores the code in Codigo_Pesquisado or
' writes code and description into the caller's fields before closing. The shared variables
' frm_Nome and frm_Chamou are cleared on close, so the caller must set them again before each
' opening.
Imports System.Data.OleDb
Imports System.Reflection

Public Class frm_PesqForma_Pagamento

    Private Sub Carrega_Imagens()
        Try

            ' The navigation bar and buttons take their icons by index from the main form's image
            ' list, so these indices must match that list's order.
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)

        Catch Exc As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    Private Sub Pesquisar()

        Try

            ' Falls back to the opening form's name when no explicit caller was set; Selecionar
            ' relies on frm_Chamou to decide where the result goes.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            Dim objDataSet As New DataSet
            Dim objSql As String
            Dim objData As OleDbDataAdapter

            Dim objBindingSource As New BindingSource
            Dim obSelecao As String
            Dim objParametro As String = Nothing

            ' This always-true base condition lets every later filter be appended with " AND "
            ' without checking whether a clause already exists.
            obSelecao = "(SEL_FINANCEIRO_FORMAS_PAGAMENTO.CD_FORMA_PAGAMENTO > 0)"

            ' Blank text means no filter and no parameter, so every payment method is listed; only
            ' cmb_Campos indices 0 and 1 add a clause.
            If Trim(txt_Texto.Text) <> "" Then
                Select Case cmb_Campos.SelectedIndex
                    Case 0 ' Código

                        obSelecao = obSelecao & " AND " & _
                                    "(CD_FORMA_PAGAMENTO" & " = ?)"
                        ' The typed text is passed as a bound value rather than concatenated into
                        ' the SQL, and at most one "?" placeholder is ever produced.
                        objParametro = txt_Texto.Text

                    Case 1 ' Forma de Pagamento

                        ' Index 0 matches from the start and any other index matches anywhere:
                        ' typing "Din" gives "Din%" in the first case and "%Din%" in the second.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            obSelecao = obSelecao & " AND " & _
                                        "(DS_FORMA_PAGAMENTO Like ?)"
                            objParametro = txt_Texto.Text & "%"
                        Else
                            obSelecao = obSelecao & " AND " & _
                                        "(DS_FORMA_PAGAMENTO Like ?)"
                            objParametro = "%" & txt_Texto.Text & "%"
                        End If

                End Select

            End If

            ' Contract searches are limited to rows with X_ATIVO = 1; this clause has no
            ' placeholder, so the positional parameter still lines up.
            If frm_Nome = "frm_Contratos" Then
                obSelecao = obSelecao & " AND X_ATIVO = 1"
            End If

            ' Example with description search, prefix method and caller frm_Contratos: WHERE
            ' ((...CD_FORMA_PAGAMENTO > 0) AND (DS_FORMA_PAGAMENTO Like ?) AND X_ATIVO = 1),
            ' ordered by code.
            objSql = "SELECT CD_FORMA_PAGAMENTO, DS_FORMA_PAGAMENTO " & _
                     "FROM DBO.SEL_FINANCEIRO_FORMAS_PAGAMENTO" & " " & _
                     "WHERE (" & _
                      obSelecao & ")" & " " & _
                     "ORDER BY CD_FORMA_PAGAMENTO"


            'Exibe Mensagem Aguarde
            sta_Info.Text = "Aguarde... Pesquisando Dados."

            Call Loading_Inicia()

            ' Definir Onde Buscar os Dados
            objData = New OleDbDataAdapter(objSql, CnBanco.ConnectionString)
            ' OleDb parameters are positional, so the name "?" does not matter; the parameter is
            ' added only when a filter clause with a placeholder was built.
            If objParametro IsNot Nothing Then objData.SelectCommand.Parameters.AddWithValue("?", objParametro)
            ' Preencher o DataSet
            objData.Fill(objDataSet, "SEL_FINANCEIRO_FORMAS_PAGAMENTO")

            ' One BindingSource feeds both the navigation bar and the grid, so moving with either
            ' control changes the same current row that Selecionar reads.
            With objBindingSource
                .DataSource = objDataSet
                .DataMember = objDataSet.Tables("SEL_FINANCEIRO_FORMAS_PAGAMENTO").TableName
            End With

            Nav_Bar.BindingSource = objBindingSource
            dgv_Pesquisa.DataSource = objBindingSource

            ' An empty result keeps focus where it is and explains why; otherwise focus moves to
            ' the grid so Enter can select immediately.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Call Loading_Fim()

            obSelecao = String.Empty
            objSql = String.Empty

            sta_Info.Text = "Pronto."

        Catch Exc As Exception
            ' The loading indicator and status text are reset on failure too, so a failed query
            ' does not leave the form showing "Aguarde".
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub Multi_Selecao()

        Try

            ' With no rows there is nothing to select, so the form stays open.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            'Exibe Mensagem Aguarde... Selecionando Dados
            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Dim vForm As String = frm_Chamou
            Select Case vForm
                Case ""

            End Select

            Me.Close()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub Selecionar()

        Try

            ' Without rows CurrentRow would be Nothing, so the method returns before reading any
            ' cell.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            'Exibe Mensagem Aguarde... Selecionando Dados
            sta_Info.Text = "Aguarde... Selecionando Dados."

            Dim vForm As String = frm_Chamou
            Select Case vForm
                Case "frm_Forma_Pagamento"
                    ' Only the code is handed back here; the caller reads Codigo_Pesquisado after
                    ' this form closes.
                    Codigo_Pesquisado = CLng(dgv_Pesquisa.CurrentRow.Cells("CD_FORMA_PAGAMENTO").Value)

                Case "frm_Cereais_Movimento_Entrada_Saida"
                    ' The code and description go straight into the caller's controls, then its
                    ' error indicator on the code field is cleared, since a valid value is now
                    ' present.
                    frm_Cereais_Movimento_Entrada_Saida.txt_FrPagto.Text = CStr(dgv_Pesquisa.CurrentRow.Cells("CD_FORMA_PAGAMENTO").Value)
                    frm_Cereais_Movimento_Entrada_Saida.lbl_FrPagto.Text = CStr(dgv_Pesquisa.CurrentRow.Cells("DS_FORMA_PAGAMENTO").Value)
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_FrPagto, "")
                    ' Queues a Tab keystroke so focus advances past the filled field.
                    SendKeys.Send("{TAB}")

                Case "frm_Contratos"
                    frm_Contratos.txt_FrPagto.Text = CStr(dgv_Pesquisa.CurrentRow.Cells("CD_FORMA_PAGAMENTO").Value)
                    frm_Contratos.lbl_FrPagto.Text = CStr(dgv_Pesquisa.CurrentRow.Cells("DS_FORMA_PAGAMENTO").Value)
                    Call Provider_Erro(frm_Principal.ErrorProvider, frm_Contratos.txt_FrPagto, "")
                    SendKeys.Send("{TAB}")

            End Select

            ' For a caller name not listed above the form closes without passing anything back.
            Me.Close()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub Alinha_Header()

        Try

            'Alinhamento do Header da Grid ao Centro
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Set on Load, before the first bind in Pesquisar, so the grid keeps its designer
            ' columns instead of generating them from the query.
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_PesqForma_Pagamento_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' Clearing both shared names ensures the next opening does not inherit this caller,
            ' because Pesquisar and Shown only fill frm_Chamou when it is empty.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_PesqForma_Pagamento_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            ' Cd_Pesquisar is the configured search key; Shift+key is ignored. btn_Pesquisar sends
            ' this same key, so the button and the shortcut run one path.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub frm_PesqForma_Pagamento_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            Select Case Asc(e.KeyChar)

                ' Enter is marked handled at form level, while the text box and grid KeyDown
                ' handlers give Enter its meaning.
                Case 13 'Enter
                    e.Handled = True

                Case 27 'Esc 
                    Me.Close()

            End Select

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged

        Try

            ' Changing the match method re-runs the search only when there is text to match.
            If Trim(txt_Texto.Text) <> "" Then Call Pesquisar()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged

        Try

            Dim vIndice As Integer = cmb_Campos.SelectedIndex
            Select Case vIndice

                Case 0 ' Código 
                    ' Code search is an exact equality, so the match method does not apply and its
                    ' combo is disabled.
                    cmb_Metodo.Enabled = False

                Case Else
                    cmb_Metodo.Enabled = True

            End Select

            ' The text is cleared because input valid for one field may be invalid for the other.
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown

        Try

            If e.KeyCode = Keys.Enter Then Call Pesquisar()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress

        Try

            Dim vIndice As Integer = cmb_Campos.SelectedIndex
            Select Case vIndice

                Case 0 ' Código 
                    ' Each keystroke is passed through Numeros for code searches or Letras for
                    ' description searches, and the returned character replaces the one typed.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

                Case 1
                    e.KeyChar = Letras(e.KeyChar)

            End Select

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus

        Try

            Call ComFocus(txt_Texto, "", 0)

            Dim vIndice As Integer = cmb_Campos.SelectedIndex
            Select Case vIndice

                Case 0 ' Código 
                    ' The hint describes what the chosen field expects.
                    st_Pesquisa.Text = "Código da Forma de Pagamento."

                Case 1
                    st_Pesquisa.Text = "Nome da Forma de Pagamento."

            End Select

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_PesqForma_Pagamento_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqForma_Pagamento_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        Try

            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            ' Saved form settings are loaded before the combos are set, then the defaults
            ' Codigo_Campo and X_Metodo select field and method.
            Call Carrega_Configuracoes_Formulario(Me)

            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            ' Setting the index fires cmb_Campos_SelectedIndexChanged when the value changes,
            ' which clears the text; the following cmb_Metodo change then finds empty text and
            ' does not search.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus

        Try
            Call SemFocus(txt_Texto, 1)

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As System.EventArgs) Handles btn_Pesquisar.Click

        Try

            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As System.EventArgs) Handles btn_MultiSelecao.Click

        Try
            ' Runs the same single-row selection as a double-click or Enter on the grid.
            Call Selecionar()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As System.EventArgs) Handles btn_Sair.Click

        Try
            Me.Close()

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown

        Try

            Select Case e.KeyCode

                ' Enter on the grid selects the current row and closes the form.
                Case Keys.Enter, Keys.Return
                    Call Selecionar()

            End Select

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As System.EventArgs) Handles btn_Informacao.Click

        Try

            ' Passes both the table name and the view name used by the search query.
            Call Informacao_Tabelas(Me, "TBL_FINANCEIRO_FORMAS_PAGAMENTO", "SEL_FINANCEIRO_FORMAS_PAGAMENTO")

        Catch Exc As Exception
            Call Trata_Erros(Exc.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

End Class
