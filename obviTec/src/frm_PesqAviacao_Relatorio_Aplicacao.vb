' Search dialog for aviation application reports. The user picks a field in cmb_Campos and a match
' mode in cmb_Metodo, then types text. Pesquisar builds a parameterized filter over
' SEL_AVIACAO_RELATORIO_APLICACAO, fills a DataSet through OleDb and binds it to both the grid and
' the navigation bar. Selecionar hands the chosen row back according to Variaveis.frm_Chamou, the
' calling form's name, which Shown fills from Variaveis.frm_Nome when empty and FormClosed clears.
' Keyboard shortcuts and toolbar buttons all lead into Pesquisar or Selecionar.
Imports System.Windows.Forms

Public Class frm_PesqAviacao_Relatorio_Aplicacao

#Region "Procedimentos"

    ''' <summary>
    ''' Takes the toolbar icons by fixed position from frm_Principal.img_Menus. If the list is
    ''' shorter than an index used here, the assignment throws and the remaining buttons keep no
    ''' image; the error is shown through Err.Description instead of Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch Excpt As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the WHERE clause from the selected field and method, runs it, and binds the result.
    ''' Blank text (after Trim) or a field index outside 0–11 leaves only the base condition, so
    ''' every report with a positive code is listed.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            Dim Filtro As String
            Dim Sql As String

            'ADO
            Dim oDs As New DataSet
            Dim BindSrc As New BindingSource

            ' The base condition is always true for stored reports and lets every field-specific
            ' condition be appended with a leading " AND" without checking whether something came
            ' before it.
            Filtro = "(CD_RELATORIO > 0)"

            ' Trim is used only to decide whether to filter; the parameter later receives the
            ' untrimmed text, so surrounding spaces take part in the comparison.
            If Trim(Me.txt_Texto.Text) <> "" Then
                Select Case Me.cmb_Campos.SelectedIndex
                    Case Is = 0 'Codigo
                        ' Code and report number use exact equality, which is why
                        ' cmb_Campos_SelectedIndexChanged disables cmb_Metodo for index 0.
                        Filtro = Filtro & " AND (CD_RELATORIO = ?)"
                    Case Is = 1 'Numero do Relatorios
                        Filtro = Filtro & " AND (NR_RELATORIO_APLICACAO = ?)"
                    Case Is = 2 'Descricao do Cliente
                        ' Method index 0 matches from the start, any other index matches anywhere.
                        ' Example: text "AGRO" with method 0 gives DS_CLIENTE Like 'AGRO%'; with
                        ' method 1 it gives Like '%AGRO%'.
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DS_CLIENTE Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DS_CLIENTE Like '%' + ? + '%')"
                        End If
                    Case 3
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DS_FILIAL Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DS_FILIAL Like '%' + ? + '%')"
                        End If
                    Case 4
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DS_CULTURA Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DS_CULTURA Like '%' + ? + '%')"
                        End If
                    Case 5
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DS_MODELO Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DS_MODELO Like '%' + ? + '%')"
                        End If
                    ' Hour, date, total and value columns are also compared with Like, so the
                    ' typed text is matched against however the server renders those values as
                    ' text.
                    Case 6
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (HR_INICIAL_HORIMETRO Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (HR_INICIAL_HORIMETRO Like '%' + ? + '%')"
                        End If
                    Case 7
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (HR_FINAL_HORIMETRO Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (HR_FINAL_HORIMETRO Like '%' + ? + '%')"
                        End If
                    Case 8
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DS_PISTA_USO Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DS_PISTA_USO Like '%' + ? + '%')"
                        End If
                    Case 9
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (DT_LANCAMENTO Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (DT_LANCAMENTO Like '%' + ? + '%')"
                        End If
                    Case 10
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (NR_TOTAL_HORAS Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (NR_TOTAL_HORAS Like '%' + ? + '%')"
                        End If
                    Case 11
                        If Me.cmb_Metodo.SelectedIndex = 0 Then 'Inicia Em
                            Filtro = Filtro & " AND (VL_TOTAL Like ? + '%')"
                        Else
                            Filtro = Filtro & " AND (VL_TOTAL Like '%' + ? + '%')"
                        End If
                End Select
            End If

            ' Filtro is wrapped in its own parentheses so the appended AND terms stay grouped
            ' inside the WHERE. Ordering by code keeps the grid and navigation bar in ascending
            ' report order.
            Sql = "SELECT CD_RELATORIO, NR_RELATORIO_APLICACAO, DS_CLIENTE, DS_CULTURA, DS_MODELO, DS_FILIAL ,HR_INICIAL_HORIMETRO,HR_FINAL_HORIMETRO, DS_PISTA_USO, DT_LANCAMENTO, " & _
                            "NR_TOTAL_HORAS, VL_TOTAL " & _
                            " FROM DBO.SEL_AVIACAO_RELATORIO_APLICACAO " & _
                            "WHERE (" & Filtro & ") " & _
                            "ORDER BY CD_RELATORIO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Inicia is paired with Loading_Fim both on the normal path and in the Catch,
            ' so the indicator is closed even when the query fails.
            Call Loading_Inicia()

            Dim oDa As New OleDb.OleDbDataAdapter(Sql, CnBanco.ConnectionString)
            ' Each filter branch adds at most one placeholder, so a single value is enough. OleDb
            ' binds placeholders by position, so the "?" name passed to AddWithValue does not
            ' affect the binding.
            If Filtro.Contains("?") Then
                oDa.SelectCommand.Parameters.AddWithValue("?", Me.txt_Texto.Text)
            End If

            ' The table name given here must match the one read back in the DataMember assignment
            ' below, or that lookup returns Nothing and the binding step throws into the Catch.
            oDa.Fill(oDs, "SEL_AVIACAO_RELATORIO_APLICACAO")

            'ADO
            BindSrc.DataSource = oDs
            BindSrc.DataMember = oDs.Tables("SEL_AVIACAO_RELATORIO_APLICACAO").TableName
            ' The navigation bar and the grid share one BindingSource, so moving with the bar
            ' changes the grid's current row, which Selecionar reads.
            Me.Nav_Bar.BindingSource = BindSrc
            Me.dgv_Pesquisa.DataSource = BindSrc

            ' RowCount is read right after binding, so it reflects the rows just fetched. An empty
            ' result only shows the message and leaves the empty grid bound.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                Me.dgv_Pesquisa.Focus()
            End If

            Call Loading_Fim()

            Filtro = String.Empty
            Sql = String.Empty
            sta_Info.Text = "Pronto."

        Catch Exc As Exception
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(Exc.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Checks for rows and closes the form, but transfers no data.
    ''' </summary>
    Private Sub Multi_Selecao()

        Try
            If Me.dgv_Pesquisa.RowCount > 0 Then
                sta_Info.Text = "Aguarde... Selecionando Dados."

                If Me.dgv_Pesquisa.RowCount > 0 Then
                    sta_Info.Text = "Aguarde... Selecionando Dados."

                    With Variaveis.frm_Chamou
                    End With

                    Me.Close()
                End If
            End If
        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns the current grid row to whichever form opened the search, chosen by the name stored
    ''' in Variaveis.frm_Chamou. An unmatched name transfers nothing, but the form still closes as
    ''' long as the grid has rows.
    ''' </summary>
    Private Sub Selecionar()
        Dim _Focus As String

        Try
            If Me.dgv_Pesquisa.RowCount > 0 Then
                sta_Info.Text = "Aguarde... Selecionando Dados."

                _Focus = Variaveis.frm_Chamou

                Select Case _Focus
                    Case Is = "frm_Aviacao_Relatorio_Aplicacao"
                        ' Cell 0 is the first grid column, not necessarily CD_RELATORIO, because
                        ' Alinha_Header turns off column auto-generation.
                        Variaveis.Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells.Item(0).Value

                    Case Is = "frm_Aviacao_Relatorio_Aplicacao_Horas_Voo"
                        ' For the flight-hours form, the fields are written straight into that
                        ' form's controls by column name. Its error marker on ed_Relatorio is then
                        ' cleared, and a TAB keystroke is queued.
                        frm_Aviacao_Relatorio_Aplicacao_Hora_Voo.ed_Relatorio.Text = Me.dgv_Pesquisa.CurrentRow.Cells.Item("CD_RELATORIO").Value
                        frm_Aviacao_Relatorio_Aplicacao_Hora_Voo.lbl_ID.Text = Me.dgv_Pesquisa.CurrentRow.Cells.Item("DS_MODELO").Value
                        Call Provider_Erro(frm_Principal.ErrorProvider, frm_Aviacao_Relatorio_Aplicacao_Hora_Voo.ed_Relatorio, "")
                        SendKeys.Send("{TAB}")
                End Select

                Me.Close()
            End If
        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Must run before the first Pesquisar. With AutoGenerateColumns False, binding fills only the
    ''' columns defined in the designer instead of adding one per selected field.
    ''' </summary>
    Private Sub Alinha_Header()

        Try
            Me.dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus

        Try
            Call ComFocus(Me.txt_Texto, "", 0)

            ' Shows a caption for the chosen field in the status strip while the text box has
            ' focus. The captions follow cmb_Campos indexes 0–11; other indexes leave the previous
            ' caption.
            Select Case Me.cmb_Campos.SelectedIndex
                Case Is = 0
                    Me.st_Pesquisa.Text = "Código da Relatório."
                Case Is = 1
                    Me.st_Pesquisa.Text = "Cliente."
                Case Is = 2
                    Me.st_Pesquisa.Text = "Número Relatório."
                Case Is = 3
                    Me.st_Pesquisa.Text = "Filial."
                Case Is = 4
                    Me.st_Pesquisa.Text = "Cultura."
                Case Is = 5
                    Me.st_Pesquisa.Text = "Aeronave."
                Case Is = 6
                    Me.st_Pesquisa.Text = "Hora Incial Horimetro."
                Case Is = 7
                    Me.st_Pesquisa.Text = "Hora Final Horimetro."
                Case Is = 8
                    Me.st_Pesquisa.Text = "Pista Uso."
                Case Is = 9
                    Me.st_Pesquisa.Text = "Data Lançamento."
                Case Is = 10
                    Me.st_Pesquisa.Text = "Número Total Horas."
                Case Is = 11
                    Me.st_Pesquisa.Text = "Valor Total."
            End Select

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

#End Region

    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            ' Clearing both names means the next search form opened starts with no leftover
            ' caller. Shown then falls back to frm_Nome.
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Try
            ' Only the configured search key without Shift triggers a search. Shift combinations
            ' fall through untouched.
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        Try
            ' Asc gives the character code, so it compares with Keys.Enter (13) and Keys.Escape
            ' (27). Enter is marked handled so it goes no further as a character, and Escape
            ' closes the dialog.
            Select Case Asc(e.KeyChar)
                Case Is = Keys.Enter
                    e.Handled = True
                Case Is = Keys.Escape
                    Me.Close()
            End Select

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Enter in the text box starts a search directly, independent of the configured search key.
    ''' </summary>
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress

        Try
            ' Key filtering applies only to cmb_Campos indexes 0 and 1. Index 0 routes the key
            ' code through Numeros and index 1 through Letras; other fields accept any key.
            Select Case Me.cmb_Campos.SelectedIndex
                Case Is = 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case Is = 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Changing the match mode re-runs the search only when there is text, so an empty box does not
    ''' list everything again.
    ''' </summary>
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged

        Try
            If Trim(Me.txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged

        Try
            ' Index 0 is the exact-match code field, so the method combo is meaningless there and
            ' is disabled. Clearing the text stops a value typed for one field from being searched
            ' against another.
            Select Case Me.cmb_Campos.SelectedIndex
                Case Is = 0
                    Me.cmb_Metodo.Enabled = False
                Case Else
                    Me.cmb_Metodo.Enabled = True
            End Select
            Me.txt_Texto.Text = ""
            Me.txt_Texto.Focus()

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus

        Try
            Call SemFocus(Me.txt_Texto, 1)
        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Column setup is done at Load so it is in place before Shown restores the selections.
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqAviacao_Relatorio_Aplicacao_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Try
            ' Order matters. Images and configuration load first; then the caller name is
            ' resolved; then the saved field and method are restored from Variaveis.
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Me.Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If
            ' Setting the field index raises cmb_Campos_SelectedIndexChanged when the index
            ' changes, which empties txt_Texto. The following method change therefore finds no
            ' text and starts no search.
            Me.cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            ' X_Metodo is converted to an integer, so a value that does not convert, or an index
            ' beyond the combo's items, throws into the Catch.
            Me.cmb_Metodo.SelectedIndex = Convert.ToInt32(Variaveis.X_Metodo)
        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click

        Try
            ' The button sends the configured search key as a keystroke, so a click is meant to go
            ' through the same KeyDown path as the keyboard shortcut. Busca_Descricao_Tecla
            ' supplies the key's name for SendKeys.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click

        Try
            ' The multi-selection button runs the single-row Selecionar path.
            Call Selecionar()

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click

        Try
            Me.Close()

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try here; Selecionar handles its own errors.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown

        Try
            ' Enter in the grid selects the current row, the keyboard equivalent of a
            ' double-click.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If

        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click

        Try
            ' Passes both the table name and the view name used by Pesquisar.
            Call Informacao_Tabelas(Me, "TBL_AVIACAO_RELATORIO_APLICACAO", "SEL_AVIACAO_RELATORIO_APLICACAO")
        Catch Excpt As Exception
            Call Trata_Erros(Excpt.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try

    End Sub

End Class
