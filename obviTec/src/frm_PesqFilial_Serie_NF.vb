''' <summary>
''' Searches the note series of the current company in the SEL_EMPRESAS_FILIAIS_SERIE_NOTAS view,
''' shows them in a grid and writes the chosen code and description back into the form that opened
''' the search. The shared value frm_Chamou decides where a selection goes. It is filled from
''' frm_Nome when empty, and FormClosed clears both so the next opener starts fresh. Pesquisar
''' builds a WHERE clause from cmb_Campos, cmb_Metodo and txt_Texto, binds at most one parameter and
''' feeds the result to both the grid and the navigation bar. Selecionar copies the current row to a
''' named target form, while the report routines walk the active MDI child's nested panels for
''' controls whose names equal txt_Relatorio and lbl_Relatorio.
''' </summary>
Public Class frm_PesqFilial_Serie_NF

    ''' <summary>
    ''' Name of the report form's text control that receives series codes; matched against control
    ''' names in both report routines.
    ''' </summary>
    Dim txt_Relatorio As String
    ''' <summary>
    ''' Name of the report form's control that receives the series description, or the fixed
    ''' multi-selection caption.
    ''' </summary>
    Dim lbl_Relatorio As String

    ''' <summary>
    ''' Icons are taken by fixed index from the main form's shared image list; an index out of range
    ''' raises, is reported, and leaves the later buttons without images.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub Pesquisar()
        Try
            Dim ws_Comando As String
            Dim ws_Sql_Comando As String
            Dim ws_Parametro As String = Nothing
            Dim ds As New DataSet
            Dim bs As New BindingSource
            Dim da As OleDb.OleDbDataAdapter

            ' Same fallback as in Shown, so a caller name is set even if a search runs before it.
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            ' Base filter keeps only positive series codes of the company in Codigo_Empresa; that
            ' value is concatenated into the text, not bound.
            ws_Comando = "(CD_SERIE > 0) AND " & _
                "(CD_EMPRESA = " & Codigo_Empresa & ")"

            ' Blank text adds no condition and lists every series of the company; ws_Parametro
            ' then stays Nothing and no parameter is bound.
            If Trim(txt_Texto.Text) <> "" Then
                ' Index 0 filters the exact series code, 1 the series description, 2 the branch
                ' name; any other index adds nothing.
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        ws_Comando = ws_Comando & _
                                     " AND " & _
                                     "(CD_SERIE = ?)"
                        ws_Parametro = txt_Texto.Text
                    Case 1
                        ' Method index 0 is a prefix match, e.g. "AB" becomes "AB%"; any other
                        ' index matches anywhere, "%AB%".
                        If cmb_Metodo.SelectedIndex = 0 Then
                            ws_Comando = ws_Comando & _
                                     " AND " & _
                                     "(DS_SERIE Like ?)"
                            ws_Parametro = txt_Texto.Text & "%"
                        Else
                            ws_Comando = ws_Comando & _
                                     " AND " & _
                                     "(DS_SERIE Like ?)"
                            ws_Parametro = "%" & txt_Texto.Text & "%"
                        End If
                    Case 2
                        If cmb_Metodo.SelectedIndex = 0 Then
                            ws_Comando = ws_Comando & _
                                     " AND " & _
                                     "(DS_FILIAL Like ?)"
                            ws_Parametro = txt_Texto.Text & "%"
                        Else
                            ws_Comando = ws_Comando & _
                                     " AND " & _
                                     "(DS_FILIAL Like ?)"
                            ws_Parametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If

            ' The whole filter is wrapped in parentheses and rows come ordered by series code.
            ws_Sql_Comando = "SELECT * FROM DBO.SEL_EMPRESAS_FILIAIS_SERIE_NOTAS WHERE (" & _
                             ws_Comando & ") ORDER BY CD_SERIE"

            st_Pesquisa.Text = "Aguarde... Pesquisando Dados."
            ' DoEvents lets the status text repaint before the blocking Fill.
            Application.DoEvents()

            Call Procedures.Loading_Inicia()

            ' The adapter gets only a connection string, so Fill opens and closes its own
            ' connection.
            da = New OleDb.OleDbDataAdapter(ws_Sql_Comando, CnBanco.ConnectionString)
            If ws_Parametro IsNot Nothing Then
                ' OleDb binds by position to the ? marker, so the "@Texto" name does not matter;
                ' the built SQL never holds more than one marker.
                da.SelectCommand.Parameters.AddWithValue("@Texto", ws_Parametro)
            End If
            da.Fill(ds, "SEL_EMPRESAS_FILIAIS_SERIE_NOTAS")
            ' One BindingSource drives both the navigation bar and the grid, so moving in either
            ' changes the current row of both.
            bs.DataSource = ds
            bs.DataMember = ds.Tables("SEL_EMPRESAS_FILIAIS_SERIE_NOTAS").TableName
            Me.Nav_Bar.BindingSource = bs
            Me.dgv_Pesquisa.DataSource = bs

            ' With no rows a message is shown; otherwise focus goes to the grid so Enter there
            ' selects a row.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Call Procedures.Loading_Fim()

            ws_Comando = String.Empty
            ws_Sql_Comando = String.Empty
            st_Pesquisa.Text = "Pronto."

        Catch ex As Exception
            ' The loading indicator is closed here too because the failure may come after
            ' Loading_Inicia.
            Call Procedures.Loading_Fim()
            st_Pesquisa.Text = "Pronto."
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' The Select Case holds no target, so with rows present this only sets the status and closes
    ''' the form; with an empty grid nothing happens.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount > 0 Then
                st_Pesquisa.Text = "Aguarde... Selecionando Dados."
                Select Case frm_Chamou
                    Case ""
                End Select
                Me.Close()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' With rows present, copies the current row to the target only when frm_Chamou names it; for
    ''' any other caller the form just closes.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount > 0 Then
                st_Pesquisa.Text = "Aguarde... Selecionando Dados."
                Select Case frm_Chamou
                    Case "frm_Cereais_Operacoes_Serie_Padrao_NF"
                        frm_Cereais_Operacoes.txt_Serie_Padrao_NF.Text = dgv_Pesquisa.CurrentRow.Cells("CD_SERIE").Value
                        frm_Cereais_Operacoes.lbl_Serie_Padrao_NF.Text = dgv_Pesquisa.CurrentRow.Cells("DS_SERIE").Value
                        ' Clears any error mark the provider shows on the filled text box.
                        Call Procedures.Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Operacoes.txt_Serie_Padrao_NF, "")
                        ' Queues a Tab keystroke for the window active when it is processed, so
                        ' focus moves on from the filled field.
                        SendKeys.Send("{TAB}")
                End Select
                Me.Close()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for callers whose name begins with "frm_Rel_"; Mid on a shorter name returns it
    ''' whole, which cannot match. The search reaches three levels: Panels directly on the active
    ''' MDI child, then GroupBoxes or Panels inside them, then their children; controls placed
    ''' elsewhere are not found. Members are late bound through Object.
    ''' </summary>
    Private Sub Selecionar_Relatorios()
        Try
            If Mid(frm_Chamou, 1, 8) = "frm_Rel_" Then

                For Each ctl As Object In frm_Principal.ActiveMdiChild.Controls
                    If TypeName(ctl) = "Panel" Then
                        For Each mdl As Object In ctl.Controls
                            If TypeName(mdl) = "GroupBox" Or
                               TypeName(mdl) = "Panel" Then
                                For Each lst As Object In mdl.Controls
                                    Select Case lst.Name
                                        Case txt_Relatorio
                                            lst.Text = dgv_Pesquisa.CurrentRow.Cells("CD_SERIE").Value
                                            Call Procedures.Provider_Erro(frm_Principal.ErrorProvider, lst, "")
                                        Case lbl_Relatorio
                                            lst.Text = dgv_Pesquisa.CurrentRow.Cells("DS_SERIE").Value
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next

            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Same three-level walk as Selecionar_Relatorios, but the code field receives every selected
    ''' row joined by ";", e.g. selected codes 3 and 7 give "3;7", and the label gets a fixed
    ''' caption.
    ''' </summary>
    Private Sub Multi_Selecao_Relatorios()
        Try
            If Mid(frm_Chamou, 1, 8) = "frm_Rel_" Then

                For Each ctl As Object In frm_Principal.ActiveMdiChild.Controls
                    If TypeName(ctl) = "Panel" Then
                        For Each mdl As Object In ctl.Controls
                            If TypeName(mdl) = "GroupBox" Or
                               TypeName(mdl) = "Panel" Then
                                For Each lst As Object In mdl.Controls
                                    Select Case lst.Name
                                        Case txt_Relatorio
                                            lst.Text = ""
                                            For x As Integer = 0 To dgv_Pesquisa.RowCount - 1
                                                If dgv_Pesquisa.Rows(x).Selected = True Then
                                                    lst.Text = lst.Text & dgv_Pesquisa.Rows(x).Cells("CD_SERIE").Value & ";"
                                                End If
                                            Next
                                            ' Drops the trailing ";". With no row selected the
                                            ' text is empty, the length argument becomes -1, Mid
                                            ' rejects it and the handler below runs.
                                            lst.Text = Mid(lst.Text, 1, Len(lst.Text) - 1)
                                            Call Procedures.Provider_Erro(frm_Principal.ErrorProvider, lst, "")
                                        Case lbl_Relatorio
                                            lst.Text = "SELEÇÃO MULTIPLA"
                                    End Select
                                Next
                            End If
                        Next
                    End If
                Next

            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Called on Load; the grid must already hold designer columns named CD_SERIE and
    ''' DS_ESPECIE_NF, or the lookup raises. Turning off AutoGenerateColumns keeps binding from
    ''' adding a column for every field of the view.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            Me.dgv_Pesquisa.Columns("CD_SERIE").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.Columns("DS_ESPECIE_NF").HeaderCell.Style.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ' The status bar shows a hint for the field chosen in cmb_Campos.
            Call Procedures.ComFocus(Me.txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Série."
                Case 1
                    st_Pesquisa.Text = "Nome da Série."
                Case 2
                    st_Pesquisa.Text = "Nome da Filial."
            End Select
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqFilial_Serie_NF_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing the shared names lets the next opening resolve its caller afresh.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqFilial_Serie_NF_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Cd_Pesquisar is the configured search key, accepted only without Shift; Handled set
            ' to 0 converts to False, so the key still passes on.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = 0
                Pesquisar()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqFilial_Serie_NF_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter (13) is swallowed at form level and Esc (27) closes the form.
            Select Case Asc(e.KeyChar)
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the search box runs the search directly.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' For the code field the character is passed as its code through
                    ' Funcoes.Numeros and converted back; other fields go through Funcoes.Letras.
                    e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))
                Case Else
                    e.KeyChar = Funcoes.Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' With blank text a method change does nothing; otherwise the search reruns so the
            ' grid matches the new method.
            If Trim(Me.txt_Texto.Text) = "" Then
            Else
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' Index 0 is an exact code match, so the method choice is disabled. The text is
            ' cleared because a value typed for one field may not fit the next.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    Me.cmb_Metodo.Enabled = False
                Case Else
                    Me.cmb_Metodo.Enabled = True
            End Select
            Me.txt_Texto.Text = ""
            Me.txt_Texto.Focus()
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        ' Not wrapped in a handler, unlike the other events.
        Call Procedures.SemFocus(Me.txt_Texto, 1)
    End Sub

    Private Sub frm_PesqFilial_Serie_NF_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Headers are aligned before any data is bound.
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqFilial_Serie_NF_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' Order matters: settings load first, then the caller fallback, then the combos from
            ' the shared Codigo_Campo and X_Metodo. Setting cmb_Campos fires its change event,
            ' which clears the text, so setting cmb_Metodo next finds blank text and does not
            ' search.
            Call Carrega_Imagens()
            Call Procedures.Dicas_BarraMenu(Me, Nav_Bar)
            Call Procedures.Carrega_Configuracoes_Formulario(Me)
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key instead of calling Pesquisar, so the button and the
            ' key share the form's KeyDown path.
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Calls the single-row Selecionar, not Multi_Selecao.
            Call Selecionar()
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' A double click selects the current row.
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name and the view name the search reads from.
            Call Procedures.Informacao_Tabelas(Me, "TBL_EMPRESAS_FILIAIS_SERIE_NOTAS", "SEL_EMPRESAS_FILIAIS_SERIE_NOTAS")
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbCr & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
