' Lists the service rows (X_SERVICO = 1) of the current branch from SEL_MATERIAIS_PESQUISA and
' passes the chosen row back to the form that opened this one. Pesquisar builds a filtered SELECT,
' fills the form-level DataSet and binds it through one BindingSource to both the grid and the
' navigator bar. The caller is known only through Variaveis.frm_Chamou. Shown and Pesquisar fill
' it from frm_Nome when it is empty, and FormClosed clears both values. Selecionar and
' Multi_Selecao switch on that caller to decide which target controls receive values.
Option Explicit On

Imports System.Data.OleDb
Imports ADODB
Public Class frm_PesqServico

    ''' <summary>
    ''' Kept for the form's lifetime and cleared at the start of every search, so results never pile
    ''' up across searches; the table is looked up by the name "SEL_MATERIAIS_PESQUISA".
    ''' </summary>
    Dim Ds_Pesquisa As DataSet = New DataSet
    ''' <summary>
    ''' One binding source feeds both Nav_Bar and dgv_Pesquisa, so moving with the navigator and
    ''' moving in the grid change the same current row.
    ''' </summary>
    Dim Bs_Pesquisa As BindingSource = New BindingSource

    ''' <summary>
    ''' Icons are taken by fixed position from frm_Principal.img_Menus. An index missing from that
    ''' list raises, and the buttons after it are left without images.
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
        Dim Sql_Pesquisa As String
        Dim pSql = String.Empty
        Dim pParametro As String = Nothing
        Dim dbPesquisa As OleDbDataAdapter

        Try
            ' Fallback so that Selecionar still has a caller name to switch on when the search
            ' runs before frm_Chamou was set.
            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If

            'LIMPA AS TABELAS
            Ds_Pesquisa.Clear()

            '**************************************************
            pSql = "(CD_MATERIAL > 0) AND (X_SERVICO = 1)"
            ' The base filter always limits results to service rows of the current branch; the
            ' user's text can add at most one more condition.
            pSql = pSql & " AND (CD_FILIAL = " & Codigo_Filial & ")"

            ' Blank or whitespace-only text adds no condition, so every service row of the branch
            ' is listed.
            If Trim(txt_Texto.Text) <> "" Then

                Select Case cmb_Campos.SelectedIndex

                    Case 0

                        ' Exact match on the code. txt_Texto_KeyPress passes every typed character
                        ' through Numeros while this field is chosen.
                        pSql = pSql & " AND (CD_MATERIAL = ?)"
                        pParametro = txt_Texto.Text

                    Case 1

                        ' Index 0 is a prefix search and any other index is a contains search. For
                        ' example, "PUL" becomes "PUL%" in the first case and "%PUL%" in the
                        ' second.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            pSql = pSql & " AND (DS_MATERIAL Like ?)"
                            pParametro = txt_Texto.Text & "%"
                        Else
                            pSql = pSql & " AND (DS_MATERIAL Like ?)"
                            pParametro = "%" & txt_Texto.Text & "%"
                        End If

                End Select

            End If

            ' The filter is wrapped in one pair of parentheses, and results always come sorted by
            ' description.
            Sql_Pesquisa = "SELECT CD_MATERIAL, DS_MATERIAL, DS_ABREVIATURA, DS_MARCA, NR_ESTOQUE_DISPONIVEL, NR_PERCENTUAL_RED_ICMS, VL_VENDA, AL_IPI FROM DBO.SEL_MATERIAIS_PESQUISA WHERE (" & pSql & ") ORDER BY DS_MATERIAL"

            sta_Info.Text = "Aguarde... Pesquisando Dados."

            Loading_Inicia()

            dbPesquisa = New OleDbDataAdapter(Sql_Pesquisa, CnBanco.ConnectionString)
            ' OleDb binds "?" placeholders by position, so the name "@Texto" plays no part in
            ' matching. At most one placeholder is ever added, and when no field case matched, no
            ' placeholder and no parameter exist.
            If pParametro IsNot Nothing Then
                dbPesquisa.SelectCommand.Parameters.AddWithValue("@Texto", pParametro)
            End If
            ' The adapter opens and closes its own connection from the connection string.
            dbPesquisa.Fill(Ds_Pesquisa, "SEL_MATERIAIS_PESQUISA")
            Bs_Pesquisa.DataSource = Ds_Pesquisa
            Bs_Pesquisa.DataMember = Ds_Pesquisa.Tables("SEL_MATERIAIS_PESQUISA").TableName

            Nav_Bar.BindingSource = Bs_Pesquisa
            dgv_Pesquisa.DataSource = Bs_Pesquisa

            ' Focus moves to the grid only when rows came back, so the user can press Enter there
            ' to pick one.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            ' Loading_Fim runs on both the success path and the Catch path, so the loading
            ' indicator is closed either way.
            Loading_Fim()

            ''**************************************************

            pSql = String.Empty
            Sql_Pesquisa = String.Empty
            sta_Info.Text = "Pronto."

        Catch ex As Exception
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Works only for frm_Rel_Agricola. It joins cell 0 of every selected row with semicolons;
    ''' selecting codes 12 and 40 gives "12;40;".
    ''' </summary>
    Private Sub Multi_Selecao()
        Dim Cont As Integer = 0

        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Agricola"

                    frm_Rel_Agricola.txt_Produto.Text = ""

                    For Cont = 0 To dgv_Pesquisa.RowCount - 1

                        If dgv_Pesquisa.Rows(Cont).Selected = True Then
                            frm_Rel_Agricola.txt_Produto.Text = frm_Rel_Agricola.txt_Produto.Text & dgv_Pesquisa.Rows(Cont).Cells(0).Value & ";"
                            frm_Rel_Agricola.lbl_Produto.Text = "SELEÇÃO MULTIPLA"
                        End If

                    Next

                    ' Drops the trailing semicolon, turning "12;40;" into "12;40".
                    frm_Rel_Agricola.txt_Produto.Text = Mid(frm_Rel_Agricola.txt_Produto.Text, 1, Len(frm_Rel_Agricola.txt_Produto.Text) - 1)
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txt_Produto, "")
                    ' Queues a Tab keystroke, which goes to whichever window has focus once it is
                    ' processed.
                    SendKeys.Send("{TAB}")
            End Select

            ' Closes for every caller, matched or not; FormClosed then clears the routing
            ' variables.
            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Uses the grid's current row, not the selection, and reads cells by column name. The grid
    ''' must therefore have columns named CD_MATERIAL, DS_MATERIAL and VL_VENDA.
    ''' </summary>
    Private Sub Selecionar()
        Try
            'AO SELECIONAR PEGA OS SEGUINTES DADOS E TRANSPORTA PARA O FORMULÁRIO 
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou
                Case "frm_Materiais"

                    ' For frm_Materiais only the code is handed back, through
                    ' Variaveis.Codigo_Pesquisado.
                    Variaveis.Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value

                Case "frm_Aviacao_Relatorio_Aplicacao"

                    ' For this caller the code, description and sale value go straight into that
                    ' form's controls.
                    frm_Aviacao_Relatorio_Aplicacao.txt_Servico.Text = dgv_Pesquisa.CurrentRow.Cells("CD_MATERIAL").Value
                    frm_Aviacao_Relatorio_Aplicacao.lbl_Servico.Text = dgv_Pesquisa.CurrentRow.Cells("DS_MATERIAL").Value
                    frm_Aviacao_Relatorio_Aplicacao.txt_Valor_Unitario.Text = dgv_Pesquisa.CurrentRow.Cells("VL_VENDA").Value

                    Provider_Erro(frm_Principal.ErrorProvider, frm_Aviacao_Relatorio_Aplicacao.txt_Servico, "")
                    SendKeys.Send("{TAB}")

            End Select
            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub Alinha_Header()
        Try
            ' Columns are addressed by position here (0, 2, 4, 5), so reordering the grid's
            ' columns changes which headers get aligned.
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            dgv_Pesquisa.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            ' With auto-generation off, binding in Pesquisar adds no columns; only the columns
            ' defined on the grid are shown.
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)

            ' The status text names the field that the typed text will be matched against.
            Select Case cmb_Campos.SelectedIndex

                Case 0

                    st_Pesquisa.Text = "Código do Produto."

                Case 1

                    st_Pesquisa.Text = "Nome do Produto."

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing both values means the next time this form opens, it has no caller until
            ' Shown or Pesquisar copies frm_Nome.
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqServico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' The search key without Shift starts a search. btn_Pesquisar sends this same key, so
            ' the button and the key share this path.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Call Pesquisar()
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqMateriais_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            ' Enter (13) is marked handled at form level, and Esc (27) closes the form.
            Select Case Asc(e.KeyChar)

                Case 13

                    e.Handled = True

                Case 27

                    Me.Close()

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box runs the search directly.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex

                Case 0

                    ' Each keystroke is replaced by what Numeros returns for the code field or
                    ' what Letras returns for the name field.
                    e.KeyChar = System.Convert.ToChar(Numeros(System.Convert.ToInt32(e.KeyChar)))

                Case 1

                    e.KeyChar = Letras(e.KeyChar)

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Switching the match method reruns the search only when there is text to match.
            If Trim(txt_Texto.Text) <> "" Then Call Pesquisar()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged

        Try
            Select Case cmb_Campos.SelectedIndex

                Case 0

                    ' The method choice is disabled for the code field, since that field is always
                    ' matched exactly.
                    cmb_Metodo.Enabled = False

                Case Else

                    cmb_Metodo.Enabled = True

            End Select

            ' Changing the field clears the text, so a code typed for one field is never reused as
            ' a name.
            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqMateriais_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Headers are aligned and column auto-generation is turned off before the first bind in
        ' Pesquisar.
        Call Alinha_Header()

    End Sub

    Private Sub frm_PesqMateriais_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            If Variaveis.frm_Chamou = "" Then
                Variaveis.frm_Chamou = Variaveis.frm_Nome
            End If

            ' Setting this fires cmb_Campos_SelectedIndexChanged, which empties txt_Texto. The
            ' following cmb_Metodo change then finds no text and so does not start a search.
            cmb_Campos.SelectedIndex = Codigo_Campo

            cmb_Metodo.SelectedIndex = System.Convert.ToInt32(X_Metodo)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Turns the key code into its description and sends it in braces as a SendKeys
            ' keystroke, which the form's KeyDown handler then turns into a search.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button runs the single-row Selecionar path.
            Call Selecionar()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' A double-click on the grid picks the current row, the same as Enter in
        ' dgv_Pesquisa_KeyDown.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try

            ' Passes the table and view names behind this search to Informacao_Tabelas.
            Call Informacao_Tabelas(Me, "TBL_MATERIAIS_PESQUISA", "SEL_MATERIAIS_PESQUISA")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

End Class
