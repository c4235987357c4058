' Searches material groups and returns the chosen code to the form that opened it. The user picks
' a field (code or name) and a match method and types text; Pesquisar builds a filtered SELECT on
' SEL_MATERIAIS_GRUPO, fills a DataSet through OLE DB and binds it to the grid and the navigator.
' A double click, Enter in the grid or the selection button runs Selecionar, which copies the
' current row's CD_GRUPO into the shared Codigo_Pesquisado and closes the form. The shared
' frm_Chamou names the caller, falls back to frm_Nome and is cleared on close, so it has to be set
' again before each opening.
Imports ADODB

Public Class frm_PesqMateriais_Grupo
#Region "Variaveis"
#End Region
#Region "Procedimentos"
    ''' <summary>
    ''' Takes every button image by fixed index from the main form's image list; any failure, such
    ''' as a missing index, only shows a message box with Err.Description and does not go through
    ''' Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            'Aplica o ImageList do Menu_Principal aos Botões do BindingNavigator
            Nav_Bar.ImageList = frm_Principal.img_Menus

            'Atribui um Indice do ImageList a cada botão do BindingNavigator
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)

            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
    Private Sub Pesquisar()
        Try
            ' Gives frm_Chamou a caller name even if a search runs before Shown has filled it.
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            Dim CmdTexto, CmdCusta As String
            Dim Ds_Sql As New DataSet
            Dim Bm_Sql As New BindingSource
            Dim Vl_Parametro As String = Nothing

            ' The base condition lets each filter be appended with " AND". It also leaves out
            ' groups whose code is zero or negative.
            CmdCusta = "(CD_GRUPO > 0)"
            ' Blank or whitespace-only text adds no filter, so every group with a positive code is
            ' listed.
            If Trim(txt_Texto.Text) <> "" Then
                ' If neither field is selected (index -1), no filter is added and Vl_Parametro
                ' stays Nothing, so no parameter is bound.
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        'Código
                        CmdCusta = CmdCusta & " AND (CD_GRUPO = ?)"
                        Vl_Parametro = txt_Texto.Text
                    Case 1
                        'Grupo
                        If cmb_Metodo.SelectedIndex = 0 Then
                            CmdCusta = CmdCusta & " AND (DS_GRUPO Like ?)"
                            Vl_Parametro = txt_Texto.Text & "%"
                        Else
                            CmdCusta = CmdCusta & " AND (DS_GRUPO Like ?)"
                            Vl_Parametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            ' Searching the code 12, for example, gives "WHERE ((CD_GRUPO > 0) AND (CD_GRUPO = ?))
            ' ORDER BY CD_GRUPO" with "12" bound to the placeholder.
            CmdTexto = "SELECT CD_GRUPO, DS_GRUPO FROM DBO.SEL_MATERIAIS_GRUPO WHERE (" & CmdCusta & ") ORDER BY CD_GRUPO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()

            ' The adapter opens and closes its own connection during Fill, using only CnBanco's
            ' connection string. OLE DB binds "?" by position, so the parameter name does not
            ' matter.
            Dim Cm_Sql As New OleDb.OleDbDataAdapter(CmdTexto, CnBanco.ConnectionString)
            If Vl_Parametro IsNot Nothing Then
                Cm_Sql.SelectCommand.Parameters.AddWithValue("?", Vl_Parametro)
            End If
            Cm_Sql.Fill(Ds_Sql, "SEL_MATERIAIS_GRUPO")
            ' The navigator and the grid share one BindingSource, so the navigator position and
            ' the grid's CurrentRow stay in step. Selecionar reads that CurrentRow.
            Bm_Sql.DataSource = Ds_Sql
            Bm_Sql.DataMember = Ds_Sql.Tables("SEL_MATERIAIS_GRUPO").TableName
            Nav_Bar.BindingSource = Bm_Sql
            dgv_Pesquisa.DataSource = Bm_Sql

            ' An empty result only shows a message. Otherwise the grid takes focus, so Enter picks
            ' the highlighted row at once.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            CmdCusta = String.Empty
            CmdTexto = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' Ends the loading indicator and resets the status on failure too, so the form is not
            ' left in its busy state.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case frm_Chamou
                Case "frm_Rel_Agricola" 'Rel_Agricola
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Only the caller frm_Materiais_Grupo receives the code. For any other caller the form just
    ''' closes, leaving Codigo_Pesquisado unchanged.
    ''' </summary>
    Private Sub Selecionar()
        Try
            ' With an empty grid nothing happens, and the form stays open.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case frm_Chamou
                Case "frm_Materiais_Grupo"
                    ' The cell is looked up by the column name "CD_GRUPO", so a grid column with
                    ' that name must exist.
                    Codigo_Pesquisado = CLng(dgv_Pesquisa.CurrentRow.Cells.Item("CD_GRUPO").Value)
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs from Load, before any binding. Turning off AutoGenerateColumns means later binds fill
    ''' the grid's existing columns and add none for the data fields.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region
#Region "Eventos"
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)
            ' The status bar hints at what the selected field expects.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código do Grupo."
                Case 1
                    st_Pesquisa.Text = "Nome do Grupo."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqMateriais_Grupo_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing both shared names keeps the next opening of this form from inheriting this
            ' caller.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqMateriais_Grupo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Cd_Pesquisar is a configurable key code, and e.Shift = 0 requires Shift to be
            ' released. btn_Pesquisar sends this same key, so both paths search here.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqMateriais_Grupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' The character codes of Enter (13) and Escape (27) equal their Keys values, so Asc
            ' can be compared with them. Enter is swallowed, and Escape closes the form.
            Select Case Asc(e.KeyChar)
                Case Keys.Enter
                    e.Handled = True
                Case Keys.Escape
                    Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box starts the search; the form's KeyPress then swallows the Enter
            ' character.
            If e.KeyCode = Keys.Enter Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Each typed character is replaced by what Numeros (code field) or Letras (name field)
            ' returns for it.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' A new method only re-runs the search when there is text to match.
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' Codes match by equality, so the match method is disabled for them. The text is
            ' cleared because each field accepts a different set of characters. Focusing the box
            ' again refreshes the hint through GotFocus.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    'Código
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqMateriais_Grupo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Alinha_Header()
    End Sub
    Private Sub frm_PesqMateriais_Grupo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If
            ' Setting the field index fires cmb_Campos_SelectedIndexChanged, which clears the
            ' text. Setting the method next fires its handler, but the empty text keeps it from
            ' searching.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key as a keystroke, so the click follows the same path
            ' as pressing that key.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' The button picks only the current row, through the same path as a double click.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name and the view name that Pesquisar queries.
            Informacao_Tabelas(Me, "TBL_MATERIAIS_GRUPO", "SEL_MATERIAIS_GRUPO")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
#End Region
End Class
