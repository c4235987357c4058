' A search window that queries the SEL_CEREAIS_PH view by code, material description or moisture
' grade, and lets the user pick a row to hand back to the form that opened it. On Shown it loads
' toolbar images and settings, works out the caller from frm_Chamou or frm_Nome, and applies the
' starting field and method selections, which can fire the combo handlers. Pesquisar builds a
' WHERE clause with at most one positional parameter, fills a DataSet and binds it to both the
' grid and the navigation bar. Selecionar reads the current grid row, writes it to a shared
' variable or straight into the caller's controls, then closes. FormClosed clears the shared
' caller names.
Imports System.Reflection
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frm_PesqMelhoria_PH
    ''Rotinas Para a Barra de Ferramentas Localizada no Topo da Janela
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ''Rotinas Para a Barra de Status da Janela
    Private Sub Pesquisar()
        Try
            Dim I_Cript As String
            Dim cComando As String
            Dim Ds_Consulta As New DataSet
            Dim Bd_Consulta As New BindingSource
            Dim Valor_Pesquisa As String = Nothing
            '''
            I_Cript = "(CD_PH > 0)"
            '''
            If Trim(txt_Texto.Text) <> "" Then
                ' Only these three cases add a placeholder. When the text is blank or
                ' SelectedIndex is outside 0 to 2, Valor_Pesquisa stays Nothing and no parameter
                ' is added below.
                Select Case cmb_Campos.SelectedIndex
                    Case 0                              ''Código
                        I_Cript = I_Cript & " AND (CD_PH = ?)"
                        Valor_Pesquisa = txt_Texto.Text
                    Case 1                              ''Produto
                        I_Cript = I_Cript & " AND (DS_MATERIAL Like ?)"
                        ' Method index 0 matches from the start, so typing SOJ gives SOJ%; any
                        ' other index matches anywhere and gives %SOJ%.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Valor_Pesquisa = txt_Texto.Text & "%"
                        Else
                            Valor_Pesquisa = "%" & txt_Texto.Text & "%"
                        End If
                    Case 2                              ''Grau de Umidade
                        I_Cript = I_Cript & " AND (NR_GRAU_UMIDADE Like ?)"
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Valor_Pesquisa = txt_Texto.Text & "%"
                        Else
                            Valor_Pesquisa = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            '''
            cComando = "SELECT CD_PH, CD_MATERIAL, DS_MATERIAL, NR_GRAU_UMIDADE FROM DBO.SEL_CEREAIS_PH WHERE (" & I_Cript & ") ORDER BY CD_PH"
            ''
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            ' OLE DB uses positional ? placeholders, so the @P1 name is only a label. The one
            ' parameter binds to the one ? in the clause. The adapter builds its own connection
            ' from CnBanco's connection string.
            Dim Da_Consulta As New OleDbDataAdapter(cComando, CnBanco.ConnectionString)
            If Valor_Pesquisa IsNot Nothing Then
                Da_Consulta.SelectCommand.Parameters.AddWithValue("@P1", Valor_Pesquisa)
            End If
            ' The table name given to Fill must match the one DataMember reads on the next lines,
            ' or the Tables lookup returns Nothing.
            Da_Consulta.Fill(Ds_Consulta, "SEL_CEREAIS_PH")
            Bd_Consulta.DataSource = Ds_Consulta
            Bd_Consulta.DataMember = Ds_Consulta.Tables("SEL_CEREAIS_PH").TableName
            ' One BindingSource feeds both the navigation bar and the grid, so they move through
            ' the same rows together.
            Nav_Bar.BindingSource = Bd_Consulta
            dgv_Pesquisa.DataSource = Bd_Consulta
            ''
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Call Loading_Fim()
            '''
            I_Cript = String.Empty
            cComando = String.Empty
            '''
            sta_Info.Text = "Pronto."
        Catch Ex As Exception
            ' Loading_Fim is called here as well as on the normal path, so the loading indicator
            ' started above does not stay visible after an error.
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns early when the grid is empty. Its Select Case on frm_Chamou has only an empty Case
    ''' Else, so for every caller it just closes the form.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            ''
            sta_Info.Text = "Aguarde... Selecionando Dados."
            ''
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            ''
            sta_Info.Text = "Aguarde... Selecionando Dados."
            ''
            Select Case frm_Chamou
                Case Else
            End Select
            ''
            Me.Close()
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Selecionar()
        Try
            ' The empty-grid check keeps CurrentRow from being read when the search returned
            ' nothing.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            ''
            sta_Info.Text = "Aguarde... Selecionando Dados."
            ''
            Select Case frm_Chamou
                Case "frm_Melhoria_PH"
                    ' For this caller only the value in the first column is kept, in the shared
                    ' Codigo_Pesquisado; no caller control is touched.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    ' The code and description are written by column name straight into the open
                    ' caller's controls. Provider_Erro is called with an empty message for the
                    ' text box, and a TAB keystroke is queued to move focus on.
                    With frm_Cereais_Movimento_Entrada_Saida
                        .txt_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("CD_PH").Value
                        .lbl_Carteira.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, .txt_Carteira, "")
                        SendKeys.Send("{TAB}")
                    End With
                ' Any other caller gets nothing written, but the form still closes.
                Case Else
            End Select
            ''
            Me.Close()
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Load, before Pesquisar binds anything. Turning off AutoGenerateColumns keeps the
    ''' grid to the columns it already has instead of adding one for each field of the query.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(txt_Texto, "", 0)
            ' The status hint follows the selected field, using the same indexes as Pesquisar.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Tabela."
                Case 1
                    st_Pesquisa.Text = "Nome do Material."
                Case 2
                    st_Pesquisa.Text = "Grau de Umidade."
            End Select
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMelhoria_PH_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing both shared names means the next search form opened resolves its caller
            ' again in its own Shown handler.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMelhoria_PH_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Cd_Pesquisar holds the configured search key, and Shift must not be held. The
            ' toolbar search button reaches Pesquisar through this handler by sending that key.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqMelhoria_PH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' The Enter character (13) is marked handled so it goes no further, and Escape
                ' (27) closes the form.
                Case 13 : e.Handled = True
                Case 27 : Me.Close()
            End Select
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly, whatever the configured search key is.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Each keystroke is passed through Numeros, Letras or NumerosD according to the
            ' selected field, and the character is replaced by what they return. Numeros and
            ' NumerosD work on character codes, hence the conversions to and from Int32.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
                Case 2
                    e.KeyChar = Convert.ToChar(NumerosD(Convert.ToInt32(e.KeyChar)))
            End Select
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match method only searches again when text is present. An empty box
            ' would otherwise list every row.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' A code search is always exact equality, so the method combo is disabled for index 0.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text stops a value typed for one field being used for another. Focusing
            ' the box triggers the GotFocus hint for the new field.
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMelhoria_PH_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs before Shown, so the header setup is in place before the combo selections can
        ' trigger a search.
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqMelhoria_PH_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            ''
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If
            ''
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key, wrapped in braces, instead of calling Pesquisar, so
            ' the click goes through the same KeyDown path as the keyboard shortcut.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button runs the single-row Selecionar, not Multi_Selecao.
            Call Selecionar()
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' A double-click selects the current row; unlike the other handlers there is no Try here,
        ' but Selecionar catches its own errors.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' Enter in the grid selects the current row, the same as a double-click.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the base table name and the view name that Pesquisar queries.
            Call Informacao_Tabelas(Me, "TBL_CEREAIS_PH", "SEL_CEREAIS_PH")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & Chr(13) & Chr(10) & "Natureza do Evento: " & MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
