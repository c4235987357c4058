Public Class frm_PesqEmpresa
    ''' <summary>
    ''' Name of the control on the calling report form that receives the selected company code or
    ''' codes. Selecionar sets it before Selecionar_Relatorios or Multi_Selecao_Relatorios look
    ''' controls up by name.
    ''' </summary>
    Dim txt_Relatorio As String
    ''' <summary>
    ''' Name of the matching control on the report form that receives the company description, or
    ''' the fixed multiple-selection text.
    ''' </summary>
    Dim lbl_Relatorio As String
    ''' <summary>
    ''' Takes the toolbar and navigation images from the shared image list on frm_Principal by fixed
    ''' position, so the indexes must follow the order of images in that list. Failures here go to
    ''' MsgBox rather than Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch erro As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a filtered SELECT on TBL_EMPRESAS and binds the result to the grid and the navigation
    ''' bar through one BindingSource, so both follow the same current row. It runs from the search
    ''' shortcut key, from Enter in the text box and from a change of search method.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            ' The base condition lets every later filter be appended as " AND ..." without
            ' checking whether it is the first clause.
            Dim txt_Where As String = "(TBL_EMPRESAS.CD_EMPRESA > 0)"
            Dim txt_Query As String
            Dim tbl_Pesquisa As New DataSet
            Dim bs_Pesquisa As New BindingSource
            Dim lst_Parametros As New List(Of String)
            ' Opened from frm_Empresa_Selecao, a user with a nonzero user code who is not an
            ' administrator sees only rows with X_ATIVA = 1. User code 0 or the administrator flag
            ' leaves the filter unchanged.
            Select Case frm_Chamou
                Case "frm_Empresa_Selecao"
                    If Codigo_Usuario = 0 OrElse XUsuarioAdministrador Then
                        txt_Where &= ""
                    Else
                        txt_Where &= " AND X_ATIVA = 1 "
                    End If
            End Select
            ' Blank or whitespace-only text adds no field filter, so every row allowed by the base
            ' condition is listed.
            If Trim(Me.txt_Texto.Text) <> "" Then
                ' Index 0 matches the code exactly and index 1 applies LIKE to the description.
                ' The typed text goes in as a parameter value, never into the SQL text.
                Select Case Me.cmb_Campos.SelectedIndex
                    Case 0 'Código
                        txt_Where &= " AND (CD_EMPRESA = ?)"
                        lst_Parametros.Add(Me.txt_Texto.Text)
                    Case 1 ' Descrição
                        ' Method index 0 is a prefix match and any other index is a contains
                        ' match. For example, "AGRO" becomes "AGRO%" and matches names starting
                        ' with AGRO, or becomes "%AGRO%" and matches AGRO anywhere in the name.
                        If Me.cmb_Metodo.SelectedIndex = 0 Then
                            txt_Where &= " AND (DS_EMPRESA Like ?)"
                            lst_Parametros.Add(Me.txt_Texto.Text & "%")
                        Else
                            txt_Where &= " AND (DS_EMPRESA Like ?)"
                            lst_Parametros.Add("%" & Me.txt_Texto.Text & "%")
                        End If
                End Select
            End If
            ' The whole filter is wrapped in parentheses, and rows come back in code order.
            txt_Query = "SELECT CD_EMPRESA, DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE (" & txt_Where & ") ORDER BY CD_EMPRESA"
            Me.sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Inicia is paired with Loading_Fim on both the success path and the catch
            ' path.
            Loading_Inicia()
            Dim adap_Codigo As System.Data.OleDb.OleDbDataAdapter
            adap_Codigo = New System.Data.OleDb.OleDbDataAdapter(txt_Query, CnBanco.ConnectionString)
            ' OLE DB ignores parameter names and binds them by position, so the list order must
            ' match the order of the ? marks in txt_Where.
            For Each txt_Parametro As String In lst_Parametros
                adap_Codigo.SelectCommand.Parameters.AddWithValue("?", txt_Parametro)
            Next
            ' The table is filled under the name TBL_EMPRESAS so that the DataMember lookup below
            ' finds it.
            adap_Codigo.Fill(tbl_Pesquisa, "TBL_EMPRESAS")
            bs_Pesquisa.DataSource = tbl_Pesquisa
            bs_Pesquisa.DataMember = tbl_Pesquisa.Tables("TBL_EMPRESAS").TableName
            Me.Nav_Bar.BindingSource = bs_Pesquisa
            Me.dgv_Pesquisa.DataSource = bs_Pesquisa

            ' RowCount is read after binding. With zero rows the user gets a message; otherwise
            ' focus moves to the grid so Enter or a double-click can select at once.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                Me.dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            txt_Where = String.Empty
            txt_Query = String.Empty
            Me.sta_Info.Text = "Pronto."
        Catch erro As Exception
            ' The catch path also closes the loading indicator and resets the status text, so the
            ' form is not left showing the waiting state.
            Loading_Fim()
            Me.sta_Info.Text = "Pronto."
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns without effect on an empty grid; otherwise it updates the status and closes the
    ''' form. Selecionar calls it just before Multi_Selecao_Relatorios.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            Me.sta_Info.Text = "Aguarde... Selecionando Dados."


            Select Case frm_Chamou

            End Select
            Me.Close()
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the chosen company to the form named in frm_Chamou, then closes. Each branch writes
    ''' directly into controls on that form or into shared variables such as Codigo_Pesquisado and
    ''' Codigo_Empresa.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            Me.sta_Info.Text = "Aguarde... Selecionando Dados."


            Select Case frm_Chamou
                Case "frm_Empresa"
                    ' For frm_Empresa only the code is passed back, through Codigo_Pesquisado.
                    Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                Case "frm_Empresa_Selecao"
                    frm_Empresa_Selecao.txt_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                    frm_Empresa_Selecao.lbl_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                    ' Besides filling the caller's text box and label, this branch also stores the
                    ' code in Codigo_Empresa.
                    Codigo_Empresa = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Empresa_Selecao.txt_Empresa, "")
                    ' SendKeys queues a Tab that is handled after this method returns, which moves
                    ' focus on from the field just filled.
                    SendKeys.Send("{TAB}")
                Case "frm_Cereais_Transferencia_Produtor_Transferencia"
                    frm_Cereais_Transferencia_Produtor.txt_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                    frm_Cereais_Transferencia_Produtor.lbl_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Transferencia_Produtor.txt_Empresa, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Rel_Agricola"
                    ' The control names are set before either path, because both report helpers
                    ' find the target controls by these names. With more than one selected row,
                    ' codes are written as a semicolon list; otherwise the current row is written
                    ' directly and then again through Selecionar_Relatorios.
                    txt_Relatorio = "txt_Empresa"
                    lbl_Relatorio = "lbl_Empresa"
                    If Me.dgv_Pesquisa.SelectedRows.Count > 1 Then
                        Multi_Selecao()
                        Multi_Selecao_Relatorios()
                    Else
                        frm_Rel_Agricola.txt_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                        frm_Rel_Agricola.lbl_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                        Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txt_Empresa, "")
                        Selecionar_Relatorios()
                        SendKeys.Send("{TAB}")
                    End If
                Case "frm_Rel_Aplicacao_Aerea"
                    txt_Relatorio = "txt_Empresa"
                    lbl_Relatorio = "lbl_Empresa"
                    If Me.dgv_Pesquisa.SelectedRows.Count > 1 Then
                        Multi_Selecao()
                        Multi_Selecao_Relatorios()
                    Else
                        frm_Rel_Aplicacao_Aerea.txt_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                        frm_Rel_Aplicacao_Aerea.lbl_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                        Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Aplicacao_Aerea.txt_Empresa, "")
                        Selecionar_Relatorios()
                        SendKeys.Send("{TAB}")
                    End If
                Case "frm_Cereais_Manutencao_Movimento_Entrada_Saida"
                    frm_Cereais_Manutencao_Movimento_Entrada_Saida.txt_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                    frm_Cereais_Manutencao_Movimento_Entrada_Saida.lbl_Empresa.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Manutencao_Movimento_Entrada_Saida.txt_Empresa, "")
                    SendKeys.Send("{TAB}")
                ' Any other caller gets the code in Codigo_Pesquisado. SelecionouRegistroPesquisa
                ' is set to True only in this branch.
                Case Else
                    Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                    SelecionouRegistroPesquisa = True
            End Select
            ' The form is closed after every branch that does not throw, and FormClosed then
            ' clears frm_Chamou.
            Me.Close()
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Acts only for callers whose name begins with "frm_Rel_", because Mid compares the first 8
    ''' characters. It walks the active MDI child of frm_Principal three levels deep (Panel, then
    ''' GroupBox, then the GroupBox's controls), so a target control anywhere else is not reached.
    ''' </summary>
    Private Sub Selecionar_Relatorios()
        Dim ctrl_Controle As Object
        Dim ctrl_Painel As Object
        Dim ctrl_GroupBox As Object
        Try
            If Mid(frm_Chamou, 1, 8) = "frm_Rel_" Then
                For Each ctrl_Controle In frm_Principal.ActiveMdiChild.Controls
                    If TypeName(ctrl_Controle) = "Panel" Then
                        For Each ctrl_Painel In ctrl_Controle.Controls
                            If TypeName(ctrl_Painel) = "GroupBox" Then
                                For Each ctrl_GroupBox In ctrl_Painel.Controls
                                    ' The controls are late-bound Object values, so Name and Text
                                    ' are resolved at run time. The text control gets the code and
                                    ' the label gets the description.
                                    Select Case ctrl_GroupBox.Name
                                        Case txt_Relatorio
                                            ctrl_GroupBox.Text = Me.dgv_Pesquisa.CurrentRow.Cells("CD_EMPRESA").Value
                                            Provider_Erro(frm_Principal.ErrorProvider, ctrl_GroupBox, "")
                                        Case lbl_Relatorio
                                            ctrl_GroupBox.Text = Me.dgv_Pesquisa.CurrentRow.Cells("DS_EMPRESA").Value
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same Panel, GroupBox, control walk as Selecionar_Relatorios. Here the text control
    ''' receives the codes of every selected row and the label receives fixed text.
    ''' </summary>
    Private Sub Multi_Selecao_Relatorios()
        Dim ctrl_Controle As Object
        Dim ctrl_Painel As Object
        Dim ctrl_GroupBox As Object
        Dim int_Contador As Integer
        Try
            If Mid(frm_Chamou, 1, 8) = "frm_Rel_" Then
                For Each ctrl_Controle In frm_Principal.ActiveMdiChild.Controls
                    If TypeName(ctrl_Controle) = "Panel" Then
                        For Each ctrl_Painel In ctrl_Controle.Controls
                            If TypeName(ctrl_Painel) = "GroupBox" Then
                                For Each ctrl_GroupBox In ctrl_Painel.Controls
                                    Select Case ctrl_GroupBox.Name
                                        Case txt_Relatorio
                                            ctrl_GroupBox.Text = ""
                                            ' Rows are visited in grid order, not in the order
                                            ' they were selected. For example, with the rows for
                                            ' codes 3, 7 and 12 selected, the text builds up to
                                            ' "3;7;12;".
                                            For int_Contador = 0 To dgv_Pesquisa.RowCount - 1
                                                If dgv_Pesquisa.Rows(int_Contador).Selected = True Then
                                                    ctrl_GroupBox.Text = ctrl_GroupBox.Text & dgv_Pesquisa.Rows(int_Contador).Cells("CD_EMPRESA").Value & ";"
                                                End If
                                            Next
                                            ' Keeps all but the last character, dropping the
                                            ' trailing semicolon, so "3;7;12;" becomes "3;7;12".
                                            ' Selecionar reaches this only when more than one row
                                            ' is selected.
                                            ctrl_GroupBox.Text = Mid(ctrl_GroupBox.Text, 1, Len(ctrl_GroupBox.Text) - 1)
                                            Provider_Erro(frm_Principal.ErrorProvider, ctrl_GroupBox, "")
                                        Case lbl_Relatorio
                                            ctrl_GroupBox.Text = "SELEÇÃO MULTIPLA"
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Centers the first column's header and turns off automatic column generation for later
    ''' bindings.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Clears the shared caller names so the next search form opened does not inherit this one's
    ''' caller. Shown falls back to frm_Nome only when frm_Chamou is empty.
    ''' </summary>
    Private Sub frm_PesqEmpresa_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The key stored in Cd_Pesquisar runs the search only when Shift is not held. btn_Pesquisar
    ''' sends this same key, so the button and the shortcut share one path.
    ''' </summary>
    Private Sub frm_PesqEmpresa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Cd_Pesquisar
                    If e.Shift = False Then
                        ' Leaving Handled False lets the key continue on to the focused control.
                        e.Handled = False
                        Pesquisar()
                    End If
            End Select
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqEmpresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter (13) is marked handled at form level, and Escape (27) closes the form the same
            ' way btn_Sair does.
            Select Case Asc(e.KeyChar)
                Case 13 : e.Handled = True
                Case 27 : Me.Close()
            End Select
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Changing the search method repeats the search only when there is text to search for.
    ''' </summary>
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' A code search is always an exact match, so the method combo is disabled for it. The old text
    ''' is cleared because it may not suit the newly chosen field.
    ''' </summary>
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 ' Codigo
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Return
                    Call Pesquisar()
            End Select
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0 ' Numeros
                    ' The typed character is replaced by what Numeros returns for a code search or
                    ' Letras returns for a description search. Numeros works on the character
                    ' code, which is converted back with Convert.ToChar.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 ' Letras
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ' ComFocus runs on entry and SemFocus on exit. The status hint names the field that
            ' will be searched.
            ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0 'Código  
                    Me.st_Pesquisa.Text = "Código da Empresa."
                Case 1 ' Descrição
                    Me.st_Pesquisa.Text = "Nome da Empresa."
            End Select
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Images, menu tips and saved form settings are loaded first, then the caller is resolved,
    ''' then the stored field and method are applied. When setting cmb_Campos changes its index, its
    ''' handler runs and clears the text, so the following cmb_Metodo change does not start a
    ''' search.
    ''' </summary>
    Private Sub frm_PesqEmpresa_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)

            ' A form opened without a caller name takes it from frm_Nome.
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            Me.cmb_Campos.SelectedIndex = Codigo_Campo
            Me.cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(txt_Texto, 1)
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same Selecionar as a double-click or Enter in the grid. Whether the multiple path
    ''' is taken depends only on how many grid rows are selected.
    ''' </summary>
    Private Sub btn_MultiSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            Call Selecionar()
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' No Try block is needed here, because Selecionar handles its own errors.
    ''' </summary>
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub
    ''' <summary>
    ''' Enter in the grid selects the current row, or every selected row for report callers.
    ''' </summary>
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' tecla enter
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The key name from Busca_Descricao_Tecla is wrapped in braces as SendKeys expects, so
            ' the form's KeyDown handler runs Pesquisar as if the key had been pressed.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_Informacao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name TBL_EMPRESAS and the name SEL_EMPRESAS to Informacao_Tabelas
            ' together with this form.
            Informacao_Tabelas(Me, "TBL_EMPRESAS", "SEL_EMPRESAS")
        Catch erro As Exception
            Trata_Erros(erro.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
