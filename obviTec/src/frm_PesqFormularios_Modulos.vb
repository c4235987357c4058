' Searches the modules table and hands the chosen module back to the form that opened this one. On
' Shown the form loads its images and settings, works out the caller from the shared frm_Chamou or
' frm_Nome, and preselects the field and method combos from Codigo_Campo and X_Metodo. Pesquisar
' builds a WHERE clause with at most one positional OleDb parameter, fills a DataSet and binds it
' to both the grid and the navigator through one BindingSource. Selecionar reads the grid's
' current row and, depending on frm_Chamou, writes the result to Codigo_Pesquisado or into
' frm_Formularios before closing. FormClosed clears frm_Nome and frm_Chamou.
Imports ADODB
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbDataAdapter
Imports System.Management


Public Class frm_PesqFormularios_Modulos

#Region "Declaração de Listas dos Objetos na Tela"
    ''' <summary>
    ''' Takes its icons from frm_Principal's shared image list by fixed position. If that list holds
    ''' fewer images than an index used here, the error is shown with MsgBox rather than
    ''' Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try

            Nav_Bar.ImageList = frm_Principal.img_Menus                                 'Menu Principal
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(03)         'Pesquisar
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(07)             'Ajuda
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)      'Multi Selecao
            btn_Informacao.Image = frm_Principal.img_Menus.Images(08)        'Informação
            btn_Sair.Image = frm_Principal.img_Menus.Images(09)              'Sair

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

#End Region

#Region "Declaração de Subs & Functions"
    Private Sub Pesquisar()
        Try
            'Validação
            If frm_Chamou = "" Then
                ' Falls back to frm_Nome when no caller was recorded. The Shown handler applies
                ' the same fallback, so both paths agree before Selecionar tests frm_Chamou.
                frm_Chamou = frm_Nome
            End If

            Dim Filtro As String
            Dim Sql As String
            ' Stays Nothing when the text is blank or the field index is neither 0 nor 1. In that
            ' case no parameter is added, which keeps the number of "?" placeholders equal to the
            ' number of parameters.
            Dim Valor_Filtro As String = Nothing
            Dim DataSet_Pesquisa As New DataSet
            Dim Tabela As New BindingSource

            ' A base condition lets each branch append " AND ..." without checking whether it
            ' comes first. It also excludes modules whose code is zero or negative.
            Filtro = "(CD_MODULO > 0)"

            If Trim(txt_Texto.Text) <> "" Then

                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        'Busca por Codigo
                        Filtro = Filtro & " AND (CD_MODULO = ?)"
                        ' The code is sent as text. The KeyPress handler filters keys for this
                        ' field index, and any conversion to a number is left to the provider.
                        Valor_Filtro = txt_Texto.Text
                    Case 1


                        ' Index 0 means "starts with": typing "Est" gives "Est%". Any other index
                        ' gives "%Est%", which matches anywhere in the name. Both branches use the
                        ' same placeholder.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Filtro = Filtro & " AND (DS_MODULO Like ?)"
                            Valor_Filtro = txt_Texto.Text & "%"
                        Else
                            Filtro = Filtro & " AND (DS_MODULO Like ?)"
                            Valor_Filtro = "%" & txt_Texto.Text & "%"
                        End If

                End Select
            End If

            ' User text never enters the SQL string itself, only the "?" placeholder inside Filtro
            ' does.
            Sql = "SELECT " &
                   "CD_MODULO, " &
                   "DS_MODULO " &
                   "FROM DBO.TBL_FORMULARIOS_MODULOS " &
                   "WHERE (" &
                   "" & Filtro & ") " &
                   "ORDER BY CD_MODULO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()

            ' The adapter is built from CnBanco's connection string, not the connection object.
            ' Fill opens and closes that connection itself.
            Dim Comando As New OleDbDataAdapter(Sql, CnBanco.ConnectionString)

            If Valor_Filtro IsNot Nothing Then
                ' OleDb binds parameters by position, so the "?" name has no effect. What matters
                ' is that the parameter matches the single placeholder in Filtro.
                Comando.SelectCommand.Parameters.AddWithValue("?", Valor_Filtro)
            End If

            Comando.Fill(DataSet_Pesquisa, "TBL_FORMULARIOS_MODULOS")

            ' One BindingSource is shared by the grid and Nav_Bar, so moving with the navigator
            ' changes the grid's CurrentRow, which Selecionar reads.
            Tabela.DataSource = DataSet_Pesquisa
            Tabela.DataMember = DataSet_Pesquisa.Tables("TBL_FORMULARIOS_MODULOS").TableName

            Nav_Bar.BindingSource = Tabela
            dgv_Pesquisa.DataSource = Tabela

            ' With zero rows the message box appears, and Loading_Fim still runs once it is
            ' dismissed.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & vbCr & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            Filtro = String.Empty
            Sql = String.Empty

            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' Ends the loading indicator and resets the status text, so a failed query does not
            ' leave the form showing the "please wait" text.
            Loading_Fim()
            sta_Info.Text = "Pronto."

            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            Dim Contador As Integer = 0

            ' The form closes only when the grid has rows. With an empty grid it stays open.
            If dgv_Pesquisa.RowCount > 0 Then

                sta_Info.Text = "Aguarde... Selecionando Dados."

                ' Seleciona o Valor do Codigo
                Select Case frm_Chamou
                    Case "frm_Rel_Materiais"

                        For Contador = 0 To dgv_Pesquisa.RowCount - 1

                            If dgv_Pesquisa.Rows(Contador).Selected = True Then
                            End If

                        Next

                End Select

                Close()

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub Selecionar()
        Try
            ' Without this guard CurrentRow would be Nothing on an empty grid.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case "frm_Formularios_Modulos"
                    ' Codigo_Pesquisado is shared state that the calling form reads after this
                    ' form closes.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_MODULO").Value
                Case "frm_Formularios"
                    ' Writes straight into the default instance of frm_Formularios: the code goes
                    ' to txt_Modulo and the description to lbl_Modulo.
                    frm_Formularios.txt_Modulo.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MODULO").Value
                    frm_Formularios.lbl_Modulo.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MODULO").Value

                    ' Clears the error indicator on txt_Modulo by passing an empty message. The
                    ' TAB is queued through SendKeys and reaches whichever window is active when
                    ' it is processed.
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Formularios.txt_Modulo, "")
                    SendKeys.Send("{TAB}")

            End Select
            ' Closes for any caller, including names not listed above, which receive nothing.
            Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try
    End Sub
    Private Sub Alinha_Header()
        Try
            ' Column 0 must already exist from the designer. Because automatic columns are turned
            ' off, Selecionar's Cells("CD_MODULO") and Cells("DS_MODULO") depend on designer
            ' columns with those names.
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Eventos do Formulario"
    Private Sub frm_PesqFormularios_Modulos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Resets the shared caller state so the next search form does not inherit this caller.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFormularios_Modulos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Cd_Pesquisar is the shared search shortcut, and Shift+key is excluded. btn_Pesquisar
            ' sends the same key, so the button and the shortcut share this path.
            If (e.KeyCode = Cd_Pesquisar) And (e.Shift = False) Then
                e.Handled = False
                Pesquisar()
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, MyBase.Name)
        End Try
    End Sub
    Private Sub frm_PesqFormularios_Modulos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter is swallowed here, while Escape closes the form from any control.
            Select Case Asc(e.KeyChar)
                Case System.Windows.Forms.Keys.Enter
                    e.Handled = True
                Case System.Windows.Forms.Keys.Escape
                    Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the method re-runs the search only when there is text to search for.
            If Trim(txt_Texto.Text) <> "" Then Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' A search by code is always an exact match, so the method combo only applies
                    ' to the name field. Clearing the text below keeps a value typed for one field
                    ' from being searched against the other.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                Pesquisar()

            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex

                Case 0

                    ' Numeros receives the key's character code, and its result, converted back to
                    ' a Char, replaces the typed key. For index 1, Letras does the same with the
                    ' character itself.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

                Case 1

                    e.KeyChar = Letras(e.KeyChar)

            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ' ComFocus here pairs with SemFocus in LostFocus. The status bar text follows the
            ' chosen field.
            ComFocus(txt_Texto, "", 0)

            Select Case cmb_Campos.SelectedIndex

                Case 0

                    sta_Info.Text = "Código do Módulo."

                Case 1

                    sta_Info.Text = "Nome do Módulo."

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqFormularios_Modulos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs at Load, before Shown, so column settings are in place before any search binds
        ' data.
        Alinha_Header()
    End Sub

    Private Sub frm_PesqFormularios_Modulos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Carrega_Imagens()
            Dicas_BarraMenu(Me, Nav_Bar)

            Carrega_Configuracoes_Formulario(Me)

            'Validação
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            ' Field is set before method: the field handler clears txt_Texto, so the method
            ' handler then finds blank text and does not search. Either handler runs only if the
            ' index actually changes.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Wraps the key's description in braces for SendKeys. For a key described as F5 this
            ' sends "{F5}", which the form's KeyDown then handles as a search.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, MyBase.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button takes the single-row path through Selecionar.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try here, because Selecionar traps its own errors.
        Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As System.Object, e As System.EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name and a second object name for Informacao_Tabelas to show
            ' details about.
            Informacao_Tabelas(Me, "TBL_FORMULARIOS_MODULOS", "SEL_FORMULARIOS_MODULOS")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, MyBase.Name)
        End Try
    End Sub
#End Region

End Class
