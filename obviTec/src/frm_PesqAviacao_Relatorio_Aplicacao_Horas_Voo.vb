' A search form that queries a flight-hours view through OLE DB, shows the rows in a grid tied to
' a navigation bar, and passes the chosen row back to the form that opened it. When shown, it
' loads images and settings, records the caller in the shared Frm_Chamou, and restores the initial
' field and method choices from Codigo_Campo and X_Metodo. The key Cd_Pesquisar, Enter in the text
' box, a method change and the search button all lead to Pesquisar. Selecionar writes the choice
' to the caller based on Frm_Chamou, and closing the form clears the shared caller names.
Imports System.Reflection

Public Class frm_PesqAviacao_Relatorio_Aplicacao_Horas_Voo
    ''' <summary>
    ''' Images come from frm_Principal's shared list at fixed indexes. A failure here shows
    ''' Err.Description in a message box instead of going through Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            '
            Nav_Bar.ImageList = frm_Principal.img_Menus
            '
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
            Dim vCondicao As String
            Dim vSql As String
            Dim vDados As New DataSet
            Dim vNomeTabela As String
            Dim vBind As BindingSource
            Dim vDa As OleDb.OleDbDataAdapter
            Dim vParametro As String = Nothing
            '
            ' Pesquisa Populada
            '
            vNomeTabela = "SEL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO"
            vBind = New BindingSource
            '
            ' Monta a Condição da SQL
            '
            vCondicao = "(CD_ITEM > 0)"
            ' Empty or blank text leaves vParametro as Nothing, so every row with CD_ITEM > 0 is
            ' returned.
            If Trim(txt_Texto.Text) = "" Then
            Else
                ' A SelectedIndex outside 0 to 2, such as -1, adds no filter and no parameter.
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        vCondicao = vCondicao & " AND " & "(CD_ITEM = ?)"
                        ' The code field is an exact match, and the text is bound as a string, so
                        ' the provider does the conversion.
                        vParametro = txt_Texto.Text
                    Case 1
                        If cmb_Metodo.SelectedIndex = 0 Then
                            vCondicao = vCondicao & " AND " & "(HR_DECOLAGEM Like ?)"
                            vParametro = txt_Texto.Text & "%"
                        Else
                            vCondicao = vCondicao & " AND " & "(HR_DECOLAGEM Like ?)"
                            vParametro = "%" & txt_Texto.Text & "%"
                        End If
                    Case 2
                        If cmb_Metodo.SelectedIndex = 0 Then
                            vCondicao = vCondicao & " AND " & "(HR_POUSO Like ?)"
                            vParametro = txt_Texto.Text & "%"
                        Else
                            vCondicao = vCondicao & " AND " & "(HR_POUSO Like ?)"
                            vParametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            vSql = "SELECT CD_ITEM, HR_DECOLAGEM, HR_POUSO FROM DBO.SEL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO WHERE (" & vCondicao & ") ORDER BY CD_ITEM"
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Procedures.Loading_Inicia()
            ' The adapter is built from the connection string only, and Fill opens and closes its
            ' own connection.
            vDa = New OleDb.OleDbDataAdapter(vSql, ConexaoBd.CnBanco.ConnectionString)
            ' A parameter is added only when a "?" was appended, which keeps the placeholder and
            ' parameter counts equal.
            If vParametro IsNot Nothing Then
                vDa.SelectCommand.Parameters.AddWithValue("@Texto", vParametro)
            End If
            vDa.Fill(vDados, vNomeTabela)
            vBind.DataSource = vDados
            ' Setting DataMember to the filled table makes the grid show that table rather than
            ' the DataSet itself.
            vBind.DataMember = vDados.Tables(vNomeTabela).TableName
            ' The navigator and the grid share one BindingSource, so moving through records with
            ' one moves the current row in the other.
            Nav_Bar.BindingSource = vBind
            dgv_Pesquisa.DataSource = vBind
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Procedures.Loading_Fim()
            vCondicao = String.Empty
            vSql = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' The loading indicator and status text are reset on failure as well, so neither stays
            ' stuck after an error.
            Procedures.Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' When the grid has rows, this only updates the status text and closes the form, because the
    ''' Select Case has no branches.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '
            ' Código da Pesquisa
            '
            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Select Case Frm_Chamou
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the grid's current row and writes it to the caller named in Frm_Chamou. If no case
    ''' matches, nothing is written, but the form still closes.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then
                Exit Sub
            End If
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '
            ' Código da Pesquisa
            '
            Select Case Frm_Chamou
                Case "frm_Aviacao_Relatorio_Aplicacao_Horas_Voo"                               ' CÓDIGO
                    ' Column 0 is CD_ITEM, per the query's column order. It is stored in the
                    ' shared Codigo_Pesquisado for the caller to read.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case "frm_Cereais_Lavouras"
                    '
                    ' Transferi as demais informações
                    '
                    frm_Cereais_Lavouras.txt_Cultura.Text = dgv_Pesquisa.CurrentRow.Cells("CD_CULTURA").Value
                    frm_Cereais_Lavouras.lbl_Cultura.Text = dgv_Pesquisa.CurrentRow.Cells("DS_CULTURA").Value
                    ' Clears any error mark on the caller's culture field, then sends TAB so focus
                    ' leaves that field.
                    Procedures.Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Lavouras.txt_Cultura, "")
                    SendKeys.Send("{TAB}")
            End Select
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Called from Load, before any data is bound, so the alignment applies to the designer-defined
    ''' first column.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            ' Desabilita a Geração Automática de Colunas
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ' Along with the highlight, the status hint names the field currently being searched.
            ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0 : st_Pesquisa.Text = "Código da Voo."
                Case 1 : st_Pesquisa.Text = "Hora da Decolagem."
                Case 2 : st_Pesquisa.Text = "Hora do Pouso."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Aeronave_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Shown copies Frm_Nome into Frm_Chamou only when it is empty, so clearing both here
            ' keeps a later search form from inheriting this caller.
            Frm_Nome = String.Empty
            Frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_Horas_Voo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' e.Shift is a Boolean, and comparing it with 0 is True only when Shift is not held.
            ' "And" evaluates both sides.
            If (e.KeyCode = Cd_Pesquisar) And (e.Shift = 0) Then
                e.Handled = False
                Call Pesquisar()
                Exit Sub
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Aeronave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Asc of the pressed character matches Keys.Enter (13) and Keys.Escape (27), because
            ' those key codes equal their character codes. Enter is marked handled and Escape
            ' closes the form.
            Select Case Asc(e.KeyChar)
                Case Keys.Enter : e.Handled = True
                Case Keys.Escape : Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly, without going through Cd_Pesquisar.
            If e.KeyCode = Keys.Enter Then Call Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Field 0 (code) passes each character through Numeros and field 1 through Letras.
            ' Field 2 is not filtered.
            Select Case cmb_Campos.SelectedIndex
                Case 0 : e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 : e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the method searches again only when there is text to match.
            If Trim(txt_Texto.Text) = "" Then Exit Sub
            Call Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' The method is disabled for the code field because that filter is always an exact
            ' match and ignores the method.
            Select Case cmb_Campos.SelectedIndex
                Case 0 : cmb_Metodo.Enabled = False
                Case Else : cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text and refocusing the box makes GotFocus refresh the hint for the new
            ' field.
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            ' Tira o foco do Campo
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqAviacao_Aeronave_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Alinha_Header()
    End Sub
    Private Sub frm_PesqAviacao_Aeronave_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            Carrega_Imagens()
            Procedures.Dicas_BarraMenu(Me, Nav_Bar)
            Procedures.Carrega_Configuracoes_Formulario(Me)
            ' Frm_Chamou must be set before the combos change, since their handlers can lead to
            ' Selecionar later.
            If Frm_Chamou = "" Then Frm_Chamou = Frm_Nome
            ' Setting the index raises cmb_Campos_SelectedIndexChanged, which clears the text. So
            ' when the method is set next, its handler finds empty text and does not search.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' The braces form the SendKeys name of Cd_Pesquisar, so the click takes the same path
            ' as pressing that key in the form's KeyDown handler.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Despite its name, this button does a single selection through Selecionar.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' There is no Try here because Selecionar catches its own errors.
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the base table name and the view name that the search queries.
            Procedures.Informacao_Tabelas(Me, "TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO", "SEL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
