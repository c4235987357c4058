' Searches DBO.SEL_AVIACAO_CULTURAS by code (CD_CULTURA) or description (DS_CULTURA), shows the
' rows in a grid and hands the chosen row back to the form that opened this one. Shown sets the
' field and method combos from Codigo_Campo and X_Metodo and records the caller in the shared
' frm_Chamou. Pesquisar builds a parameterised filter from txt_Texto and the two combos, fills a
' DataSet and binds it to both dgv_Pesquisa and Nav_Bar. Selecionar branches on frm_Chamou to
' decide where the chosen row goes, then closes the form. Closing clears frm_Nome and frm_Chamou,
' so the opener has to set one of them before each showing.
Imports ADODB
Imports System.Data.OleDb

Public Class frm_PesqAviacao_Culturas
    ''' <summary>
    ''' Takes the icons from frm_Principal.img_Menus by fixed index; if an index is out of range,
    ''' the images after it are not set and the error text appears in a message box.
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
    ''' <summary>
    ''' Filter example: with cmb_Campos at 1, cmb_Metodo at 0 and text "MI", the WHERE becomes
    ''' ((CD_CULTURA &gt; 0) AND (DS_CULTURA Like ?)) with parameter "MI%". With cmb_Metodo at 1 the
    ''' parameter is "%MI%". With blank text only CD_CULTURA &gt; 0 remains and no parameter is
    ''' added.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            Dim Sql_Texto, Sql_Pesquisa As String
            Dim Ds_Pesquisa As DataSet = New DataSet()
            Dim Bs_Pesquisa As BindingSource = New BindingSource()
            Dim Par_Texto As Object = Nothing

            '--------------------------------------------------------------------------------------
            ' SQL Padrão mais Colunas Adicionais do DataSet;
            '--------------------------------------------------------------------------------------
            Sql_Texto = "(CD_CULTURA > 0)"
            If Trim(txt_Texto.Text) <> "" Then
                ' If the index is neither 0 nor 1, no condition is added and Par_Texto stays
                ' Nothing, so every row with a positive code is returned.
                Select Case cmb_Campos.SelectedIndex
                    Case Is = 0
                        Sql_Texto = Sql_Texto & " AND (CD_CULTURA = ?)"
                        ' The typed text goes in as a parameter value. The OLE DB ? placeholder is
                        ' positional, so exactly one value must match the one placeholder.
                        Par_Texto = txt_Texto.Text
                    Case Is = 1
                        ' Index 0 puts the wildcard only at the end (starts with). Any other index
                        ' wraps the text in wildcards (contains).
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Sql_Texto = Sql_Texto & " AND (DS_CULTURA Like ?)"
                            Par_Texto = txt_Texto.Text & "%"
                        Else                         ' Contendo
                            Sql_Texto = Sql_Texto & " AND (DS_CULTURA Like ?)"
                            Par_Texto = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            '--------------------------------------------------------------------------------------
            Sql_Pesquisa = _
                "SELECT CD_CULTURA, " & _
                "DS_CULTURA " & _
                "FROM DBO.SEL_AVIACAO_CULTURAS " & _
                "WHERE (" & Sql_Texto & ") " & _
                "ORDER BY CD_CULTURA"
            '--------------------------------------------------------------------------------------
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()
            ' The adapter is built from the connection string of ConexaoBd.CnBanco, so Fill opens
            ' and closes its own connection.
            Dim Da_Pesquisa As New OleDbDataAdapter(Sql_Pesquisa, ConexaoBd.CnBanco.ConnectionString)
            If Par_Texto IsNot Nothing Then
                ' The parameter is added only when a condition with ? was appended. This keeps the
                ' number of placeholders and parameters equal.
                Da_Pesquisa.SelectCommand.Parameters.AddWithValue("?", Par_Texto)
            End If
            Da_Pesquisa.Fill(Ds_Pesquisa, "SEL_AVIACAO_CULTURAS")
            ' One BindingSource feeds both the navigator and the grid, so moving in either one
            ' changes the same current row.
            Bs_Pesquisa.DataSource = Ds_Pesquisa
            Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("SEL_AVIACAO_CULTURAS").TableName
            Nav_Bar.BindingSource = Bs_Pesquisa
            dgv_Pesquisa.DataSource = Bs_Pesquisa
            ' When nothing is found the user is told. Otherwise focus moves to the grid, where
            ' Enter or a double-click picks the row.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & vbCr & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            '------------------------------------------------------------------------------------------------------
            Sql_Texto = String.Empty
            Sql_Pesquisa = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' Loading_Fim and the status reset are repeated here so a failed query does not leave
            ' the form in its waiting state.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case Variaveis.frm_Chamou
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Acts on the grid's current row. The caller named in frm_Chamou decides where the value is
    ''' written; a caller not listed gets nothing, but the form still closes.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '-----------------------------------------------------------------------
            Select Case Variaveis.frm_Chamou
                Case Is = "frm_Aviacao_Cultura"
                    ' Cell 0 is CD_CULTURA because it is the first column in the SELECT.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case Is = "frm_Aviacao_Relatorio_Aplicacao"
                    ' Code and description are written straight into the report form's field and
                    ' label.
                    frm_Aviacao_Relatorio_Aplicacao.txt_Cultura.Text = dgv_Pesquisa.CurrentRow.Cells("CD_CULTURA").Value
                    frm_Aviacao_Relatorio_Aplicacao.lbl_Cultura.Text = dgv_Pesquisa.CurrentRow.Cells("DS_CULTURA").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Aviacao_Relatorio_Aplicacao.txt_Cultura, "")
                    ' SendKeys queues a Tab for the active window after the values are filled in.
                    SendKeys.Send("{TAB}")
            End Select
            '--------------------------------------------------------------------------------
            Me.Close()
            Exit Sub
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs from Load, before Shown fills the combos and before any search binds data.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The status label tells the user which field the typed text will be matched against.
    ''' </summary>
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case Is = 0
                    st_Pesquisa.Text = "Código da Cultura."
                Case Is = 1
                    st_Pesquisa.Text = "Nome da Cultura."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Culturas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing these shared values lets the next opener start with no stale caller. Shown
            ' falls back to frm_Nome only when frm_Chamou is empty.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Culturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' The key whose code equals Cd_Pesquisar, pressed without Shift, runs the search.
            If CInt(e.KeyCode) = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Culturas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                ' Enter (13) is marked handled and nothing more happens. Esc (27) closes the form.
                Case Is = 13
                    e.Handled = True
                Case Is = 27 ' Esc
                    Me.Close()
                Case Else
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly without going through the form-level
            ' shortcut.
            If e.KeyCode = Keys.Enter Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Each typed character is replaced by what Numeros returns (code field) or Letras
            ' returns (description field).
            Select Case cmb_Campos.SelectedIndex
                Case Is = 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case Is = 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing between starts-with and contains searches again, but only when there is
            ' text to match.
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
   
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' A code search uses an exact match, so the method combo is only enabled for the
            ' description field.
            Select Case cmb_Campos.SelectedIndex
                Case Is = 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text drops a value typed for the other field. Focusing the box fires
            ' GotFocus, which updates the hint label.
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Culturas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Alinha_Header()
    End Sub
    ''' <summary>
    ''' The order matters here. Setting cmb_Campos.SelectedIndex fires its change handler when the
    ''' index changes, which clears txt_Texto. That means the later cmb_Metodo change finds empty
    ''' text and does not start a search on opening.
    ''' </summary>
    Private Sub frm_PesqAviacao_Culturas_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            '-----------------------------------------------------------------------------------
            Carrega_Imagens()
            Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If
            cmb_Campos.SelectedIndex = Codigo_Campo
            ' X_Metodo is converted to an integer index; 0 means starts-with and any other value
            ' means contains.
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
            '-----------------------------------------------------------------------------------
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The search is sent as a keystroke: the key text from Busca_Descricao_Tecla is
            ' wrapped in braces, as SendKeys expects for named keys. The click then reaches
            ' Pesquisar through the form's KeyDown handler.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Picks the current row, the same as a double-click or Enter in the grid.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' There is no Try here; Selecionar catches its own errors.
        Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the table name and the search source name used by Pesquisar.
            Informacao_Tabelas(Me, "TBL_AVIACAO_CULTURAS", "SEL_AVIACAO_CULTURAS")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
