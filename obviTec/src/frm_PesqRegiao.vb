' Searches regions and hands the chosen one back to the form that opened this search. Pesquisar
' builds a filter from the field and match-method combos, runs a parameterized OleDb query on
' SEL_REGIAO, and binds the result through one BindingSource to both the navigator bar and the
' grid. Selecionar reads the grid's current row and, depending on Variaveis.frm_Chamou, writes the
' code to a shared variable or fills the client form's controls, then closes. The Shown handler
' restores the last field and method from Variaveis. Closing clears frm_Nome and frm_Chamou.
Imports System.Data.OleDb
Imports System.Reflection

Partial Public Class frm_PesqRegiao
    Private Sub Carrega_Imagens()
        Try
            ' Images are taken by position from the main form's shared image list, so these
            ' indexes depend on the order of that list.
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
            Dim filtro As String
            Dim consulta As String
            Dim dats As New DataSet
            Dim bind_src As New BindingSource
            Dim adat As OleDbDataAdapter
            Dim parametros As New List(Of String)
            ' When no caller has been recorded, frm_Nome is used instead, so Selecionar still has
            ' a name to dispatch on.
            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If
            ' This always-present condition keeps only codes above zero and lets each later clause
            ' be appended with " AND" without checking whether it is the first.
            filtro = "(CD_REGIAO > 0)"
            'separando por filtros
            If Trim(txt_Texto.Text) <> "" Then
                ' Controls are read through Me, the instance that is shown.
                Select Case Me.cmb_Campos.SelectedIndex
                    ' Field 0 matches the code exactly. Field 1 matches the description with LIKE:
                    ' method 0 is a prefix match ("NOR" becomes "NOR%"), and any other method
                    ' matches anywhere ("%NOR%"). Any other field index adds no clause, so every
                    ' region above zero is listed.
                    Case 0
                        filtro = filtro + " AND (CD_REGIAO = ?)"
                        parametros.Add(Me.txt_Texto.Text)
                    Case 1
                        If Me.cmb_Metodo.SelectedIndex = 0 Then
                            filtro = filtro + " AND (DS_REGIAO Like ?)"
                            parametros.Add(Me.txt_Texto.Text & "%")
                        Else
                            filtro = filtro + " AND (DS_REGIAO Like ?)"
                            parametros.Add("%" & Me.txt_Texto.Text & "%")
                        End If
                End Select
            End If
            'CONSULTANDO AGORA
            consulta = "SELECT CD_REGIAO, DS_REGIAO FROM DBO.SEL_REGIAO WHERE (" & filtro & ") ORDER BY CD_REGIAO"
            Me.sta_Info.Text = "Aguarde... Pesquisando Dados."

            Loading_Inicia()
            ' OleDb binds "?" placeholders by position, not by name, so values are added in the
            ' same order their clauses were appended. The typed text goes in as a parameter, not
            ' into the SQL string.
            adat = New OleDbDataAdapter(consulta, CnBanco.ConnectionString)
            For Each valor As String In parametros
                adat.SelectCommand.Parameters.AddWithValue("?", valor)
            Next
            adat.Fill(dats, "SEL_REGIAO")
            ' Sharing one BindingSource between Nav_Bar and the grid keeps the navigator's
            ' position in step with the grid's current row.
            bind_src.DataSource = dats
            bind_src.DataMember = dats.Tables("SEL_REGIAO").TableName
            Me.Nav_Bar.BindingSource = bind_src
            Me.dgv_Pesquisa.DataSource = bind_src
            ' An empty result only shows a message. Otherwise the grid gets focus, so Enter there
            ' goes straight to Selecionar.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                Me.dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            'Limpando as variáveis
            filtro = String.Empty
            consulta = String.Empty
            Me.sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' On failure the loading indicator and status text are reset so the form is not left
            ' showing "Aguarde".
            Loading_Fim()
            Me.sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            Dim intIndex As Integer = 0
            ' Returns when the grid is empty. Otherwise it dispatches on the caller's name and
            ' always closes the form at the end.
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            If Me.dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            Else
                Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            End If
            'Pesquisando o método a ser executado
            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Materiais"
                    For intIndex = 0 To Me.dgv_Pesquisa.RowCount - 1
                        If Me.dgv_Pesquisa.Rows(intIndex).Selected = True Then
                        End If
                    Next intIndex
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Selecionar()
        Try
            ' Selection uses CurrentRow, not the set of selected rows.
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            'Pesquisando o método a ser executado
            Select Case Variaveis.frm_Chamou
                ' A frm_Regiao caller receives only the code, through the shared
                ' Codigo_Pesquisado. Any caller not listed gets nothing written, but the form
                ' still closes.
                Case "frm_Regiao"
                    Codigo_Pesquisado = CLng(Me.dgv_Pesquisa.CurrentRow.Cells("CD_REGIAO").Value)
                Case "frm_Clientes"
                    ' The client form gets the code and the description. Its error-provider mark
                    ' on txt_Regiao is cleared with an empty message, and TAB is sent to move
                    ' focus past that field.
                    frm_Clientes.txt_Regiao.Text = CStr(Me.dgv_Pesquisa.CurrentRow.Cells("CD_REGIAO").Value)
                    frm_Clientes.lbl_Regiao.Text = CStr(Me.dgv_Pesquisa.CurrentRow.Cells("DS_REGIAO").Value)
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Clientes.txt_Regiao, "")
                    SendKeys.Send("{TAB}")
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Alinha_Header()
        Try
            'Alinhando ao centro o header da coluna ID do grid...
            Me.dgv_Pesquisa.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqRegiao_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing both names on close means the next search starts without a leftover caller.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Key code 13 is Enter.
            If e.KeyCode = 13 Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqRegiao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' e.Shift = 0 is true only when Shift is not held.
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqRegiao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter is marked handled so it goes no further. Esc closes the form.
            Select Case Asc(e.KeyChar)
                Case 13 'ENTER
                    e.Handled = True
                Case 27 'ESC
                    Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match method re-runs the search only when there is text to search for.
            If Trim(txt_Texto.Text) <> "" Then Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The match method applies only to the name field, so it is disabled for the
                    ' code field. The text is cleared because each field filters keystrokes
                    ' differently.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 'Codigo
                    ' Each keystroke is replaced by what Numeros (code field) or Letras (name
                    ' field) returns, so the accepted characters follow the chosen field.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 'Nome
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The status bar describes what the text box expects for the current field.
                    sta_Info.Text = "Código da Região."
                Case 1
                    sta_Info.Text = "Nome da Região."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqRegiao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Alinha_Header()
    End Sub
    Private Sub frm_PesqRegiao_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Carrega_Imagens()
            Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)
            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If
            ' Setting these indexes fires their SelectedIndexChanged handlers. Campos is set first
            ' and clears the text, so the Metodo handler then finds empty text and does not
            ' search.
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The button sends the configured search key, so the click reaches Pesquisar through
            ' the form's KeyDown handler rather than by a direct call.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' The multi-selection button runs the same single-row selection as a double-click or
            ' Enter.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try here, because Selecionar catches its own errors.
        Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' Enter in the grid selects the current row.
            If e.KeyCode = 13 Then Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Both the table name and the view name the search reads are passed.
            Informacao_Tabelas(Me, "TBL_REGIAO", "SEL_REGIAO")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
