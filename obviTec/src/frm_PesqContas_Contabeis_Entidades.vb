''' <summary>
''' Lookup form that searches the chart-of-accounts view, shows the rows in a grid and, for some
''' callers, returns the chosen account code. When the form is shown, it loads settings and sets
''' both combo boxes from Variaveis.Codigo_Campo and Variaveis.X_Metodo. It then runs Pesquisar at
''' once. The search runs again on Enter in the text box, on the search key or button, or when the
''' match method changes. The calling form is read from Variaveis.frm_Chamou, which falls back to
''' Variaveis.frm_Nome; Selecionar and Pesquisar branch on that value, and closing the form clears
''' both.
''' </summary>
Public Class frm_PesqContas_Contabeis_Entidades
    ''' <summary>
    ''' Takes icons by position from the main form's image list; a failure here shows a plain
    ''' message box instead of going through Trata_Erros.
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
            ' Falls back to the form name when no caller was recorded, so the caller-specific
            ' branches below still have a value to compare against.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            Dim ds As New DataSet
            Dim bs As New BindingSource
            Dim myWhere As String
            Dim mySql As String
            Dim parametros As New List(Of System.Data.OleDb.OleDbParameter)

            ' Starts from a condition that is true for every positive code, so each filter can be
            ' appended with " AND (...)" without checking whether it is the first one.
            myWhere = "(CD_CONTA > 0)"
            ' Blank or whitespace-only text adds no field filter, so every account with CD_CONTA >
            ' 0 is listed, still subject to the caller filter below.
            If Trim(txt_Texto.Text) <> "" Then
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        ' User input goes in as positional ? parameters. OLE DB binds them by
                        ' order, not by name, so the Add calls must follow the order of the ?
                        ' marks. Example: a name search from frm_Clientes adds DS_CONTA first and
                        ' NR_CPFCNPJ second.
                        myWhere = myWhere & " AND (CD_CONTA = ?)"
                        parametros.Add(New System.Data.OleDb.OleDbParameter("CD_CONTA", txt_Texto.Text))
                    Case 1
                        If cmb_Metodo.SelectedIndex = 0 Then
                            myWhere = myWhere & " AND (DS_CONTA Like ?)"
                            ' Method index 0 is starts-with and anything else is contains. For
                            ' "CAIXA", the value becomes "CAIXA%" or "%CAIXA%".
                            parametros.Add(New System.Data.OleDb.OleDbParameter("DS_CONTA", txt_Texto.Text & "%"))
                        Else
                            myWhere = myWhere & " AND (DS_CONTA Like ?)"
                            parametros.Add(New System.Data.OleDb.OleDbParameter("DS_CONTA", "%" & txt_Texto.Text & "%"))
                        End If
                End Select
            End If
            ' For the client form, rows are limited to X_ATRIBUTO = 1 and a CPF/CNPJ containing
            ' the first ten characters of that form's document box. For example, "12345678000190"
            ' becomes "%1234567800%".
            If frm_Chamou = "frm_Clientes" Then
                myWhere = myWhere & " AND (NR_CPFCNPJ Like ?) AND (X_ATRIBUTO=1)"
                parametros.Add(New System.Data.OleDb.OleDbParameter("NR_CPFCNPJ", "%" & Mid(frm_Clientes.txt_NrCNPJ.Text, 1, 10) & "%"))
            End If

            ' The CASE labels X_ATRIBUTO 1 as CLIENTE and any other value, null included, as
            ' FORNECEDOR. The whole filter is wrapped in one pair of parentheses.
            mySql = "SELECT CD_EMPRESA, DS_EMPRESA, CASE X_ATRIBUTO " &
                                           "WHEN 1 then 'CLIENTE' " &
                                           "ELSE 'FORNECEDOR' " &
                                      "END AS DS_TIPO, CD_CONTA, DS_CONTA, DS_CLASSIFICACAO " &
                      "FROM DBO.SEL_CONTABIL_PLANO_CONTAS " &
                     "WHERE (" & myWhere & ") ORDER BY CD_CONTA"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            ' The adapter is built from the connection string alone, so Fill opens and closes its
            ' own connection.
            Dim da As New System.Data.OleDb.OleDbDataAdapter(mySql, CnBanco.ConnectionString)
            da.SelectCommand.Parameters.AddRange(parametros.ToArray())
            da.Fill(ds, "SEL_CONTABIL_PLANO_CONTAS")
            ' The grid and the navigation bar share one BindingSource, so moving through records
            ' on the bar moves the grid's current row.
            bs.DataSource = ds
            bs.DataMember = ds.Tables("SEL_CONTABIL_PLANO_CONTAS").TableName
            Nav_Bar.BindingSource = bs
            dgv_Pesquisa.DataSource = bs
            ' With no rows, the user is told to check the criteria. Otherwise focus goes to the
            ' grid so Enter or a double-click can select at once.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Call Loading_Fim()
            myWhere = String.Empty
            mySql = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' The loading indicator is also ended on failure, so it is not left running after an
            ' error.
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            Dim x As Integer = 0
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            ' Only the frm_Rel_Materiais caller goes through the grid rows; every caller ends with
            ' the form closing.
            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Materiais"
                    For x = 0 To dgv_Pesquisa.RowCount - 1
                        If dgv_Pesquisa.Rows.Item(x).Selected = True Then
                        End If
                    Next
            End Select
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub Selecionar()
        Try
            ' An empty grid leaves the form open. Otherwise the form closes whatever the caller,
            ' and only frm_Contabil_Plano_Contas receives the current row's CD_CONTA in
            ' Codigo_Pesquisado.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case Variaveis.frm_Chamou
                Case "frm_Contabil_Plano_Contas"
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_CONTA").Value
            End Select
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' With AutoGenerateColumns off, later DataSource assignments do not add columns for
            ' every field; only the grid's existing columns are kept.
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(txt_Texto, "", 0)
            ' The status hint follows the field chosen in cmb_Campos.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Conta Contábil."
                Case 1
                    st_Pesquisa.Text = "Nome da Conta Contábil."
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub frm_PesqContas_Contabeis_Entidades_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Clearing both caller fields keeps the next lookup form from inheriting this form's
            ' caller, since Pesquisar and Selecionar branch on them.
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub frm_PesqContas_Contabeis_Entidades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' The configured search key runs the search unless Shift is held; btn_Pesquisar
            ' reaches this path by sending that same key.
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqContas_Contabeis_Entidades_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' The key character code is compared with Keys values; Enter (13) and Escape (27)
            ' match their character codes. Enter is swallowed here and Escape closes the form.
            Select Case Asc(e.KeyChar)
                Case System.Windows.Forms.Keys.Enter
                    e.Handled = True
                Case System.Windows.Forms.Keys.Escape
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' In code mode, the character is passed to Numeros as its integer code and the
                    ' result converted back to a character, so Numeros decides what each keystroke
                    ' becomes. Name mode uses Letras instead.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' The search only runs again when there is text, because the method only affects a
            ' non-empty name filter.
            If Trim(txt_Texto.Text) <> "" Then Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The method combo is disabled for the code field, which is always matched
                    ' with equals. The text is cleared so a value typed for one field is not
                    ' searched in the other.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub frm_PesqContas_Contabeis_Entidades_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            ' The combo boxes are set before Pesquisar because it reads their indexes. Setting
            ' cmb_Campos can fire its handler, which clears the text, so the cmb_Metodo handler
            ' then skips its own search.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome
            cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            cmb_Metodo.SelectedIndex = Variaveis.X_Metodo
            Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try

    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The key name is wrapped in braces for SendKeys, so a click on the button follows the
            ' same handling as pressing the search key.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button selects the grid's current row through the same path as a double-click
            ' or Enter.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' A double-click selects the current row. No Try block is needed here because Selecionar
        ' handles its own errors.
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub
   Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
      Try
         ' Passes the base table name and the view queried by Pesquisar to Informacao_Tabelas.
         Call Informacao_Tabelas(Me, "TBL_CONTABIL_PLANO_CONTAS", "SEL_CONTABIL_PLANO_CONTAS")
      Catch ex As Exception
         Call Trata_Erros(ex.Message & vbCrLf & _
                          "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
      End Try
   End Sub
End Class
