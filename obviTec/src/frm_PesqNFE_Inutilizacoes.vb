' Queries the view DBO.SEL_NFE_INUTILIZADAS for NF-e invalidation records, filtered by code or by
' model text, and shows the rows in a grid paged by a navigator bar. It hands the chosen record's
' code back to the form that opened it. All talk with that caller goes through the shared
' Variaveis module: frm_Chamou and frm_Nome identify the caller, Codigo_Campo and X_Metodo preset
' the combos on Shown, and Codigo_Pesquisado receives the result. Closing the form by any path
' clears frm_Chamou and frm_Nome, so the caller reads Codigo_Pesquisado, not those names,
' afterwards.
Imports System.Data.OleDb
Public Class frm_PesqNFE_Inutilizacoes

#Region " Declaração de Variáeis Globais "
#End Region

#Region " Carrega Imagens da Barra de Menus "
    ''' <summary>
    ''' Borrows the main form's image list, so the navigator and these buttons share its icons.
    ''' Images are picked by position, so reordering that list changes the icons here. Errors show
    ''' in a plain message box instead of going through Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try

            Me.Nav_Bar.ImageList = My.Forms.frm_Principal.img_Menus

            Me.btn_Pesquisar.Image = My.Forms.frm_Principal.img_Menus.Images.Item(3)
            Me.btn_Ajuda.Image = My.Forms.frm_Principal.img_Menus.Images.Item(7)
            Me.btn_MultiSelecao.Image = My.Forms.frm_Principal.img_Menus.Images.Item(11)
            Me.btn_Informacao.Image = My.Forms.frm_Principal.img_Menus.Images.Item(8)
            Me.btn_Sair.Image = My.Forms.frm_Principal.img_Menus.Images.Item(9)

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region

#Region " Rotina de Pesquisa "
    ''' <summary>
    ''' Builds one SQL string from a fixed base condition plus at most one filter, binds the typed
    ''' text as a single OleDb parameter, and rebinds both grid and navigator to a fresh DataSet on
    ''' every call.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            Dim ls_Texto As String
            Dim ls_Select As String
            Dim ls_Parametro As String = Nothing
            Dim Ds_Dados As New DataSet
            Dim Bs_Pesquisar As New BindingSource

            ' The base condition is always present, so each optional filter can simply be appended
            ' with AND. With an empty text box, every row with a positive code is returned.
            ls_Texto = "(CD_INUTILIZACAO > 0)"

            If Trim(Me.txt_Texto.Text) <> "" Then
                ' Any index other than 0 or 1 adds no filter and leaves ls_Parametro as Nothing,
                ' so no parameter is bound and the query matches the empty-text case.
                Select Case Me.cmb_Campos.SelectedIndex
                    Case 0
                        ls_Texto = ls_Texto & " AND (CD_INUTILIZACAO = ?)"
                        ls_Parametro = Me.txt_Texto.Text
                    Case 1
                        ls_Texto = ls_Texto & " AND (DS_MODELO Like ?)"
                        ' Method index 0 gives a prefix match; any other index gives a contains
                        ' match. For example, text 55 becomes "55%" or "%55%".
                        If Me.cmb_Metodo.SelectedIndex = 0 Then
                            ls_Parametro = Me.txt_Texto.Text & "%"
                        Else
                            ls_Parametro = "%" & Me.txt_Texto.Text & "%"
                        End If
                End Select
            End If

            ' Only the fixed filter clause is concatenated into the SQL; the user's text reaches
            ' the database only through the positional ? placeholder.
            ls_Select = "SELECT CD_INUTILIZACAO, DS_MODELO, DS_JUSTIFICATIVA, DS_SERIE, DT_CADASTRO, NR_ANO, NR_PROTOCOLO, NR_INICIAL, NR_FINAL FROM DBO.SEL_NFE_INUTILIZADAS WHERE (" & ls_Texto & ") ORDER BY CD_INUTILIZACAO"

            Me.sta_Info.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()

            ' Building the adapter from a connection string gives it its own connection, which
            ' Fill opens and closes itself, leaving CnBanco's connection state untouched.
            Dim Adp_Dados As New OleDbDataAdapter(ls_Select, CnBanco.ConnectionString)
            ' OleDb matches ? placeholders by position, not by name, so the "?" name passed here
            ' is irrelevant. Exactly one parameter matches the one placeholder added above.
            If ls_Parametro IsNot Nothing Then Adp_Dados.SelectCommand.Parameters.AddWithValue("?", ls_Parametro)
            Adp_Dados.Fill(Ds_Dados, "SEL_NFE_INUTILIZADAS")

            ' Grid and navigator share one BindingSource, so moving through records on the
            ' navigator moves the grid's current row, which Selecionar reads.
            Bs_Pesquisar.DataSource = Ds_Dados
            Bs_Pesquisar.DataMember = Ds_Dados.Tables("SEL_NFE_INUTILIZADAS").TableName

            Me.Nav_Bar.BindingSource = Bs_Pesquisar

            Me.dgv_Pesquisa.DataSource = Bs_Pesquisar

            ' An empty result keeps focus where it was so the criteria can be edited; otherwise
            ' focus moves to the grid so Enter selects the current row.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                Me.dgv_Pesquisa.Focus()
            End If

            Call Loading_Fim()

            ls_Texto = String.Empty
            ls_Select = String.Empty

            Me.sta_Info.Text = "Pronto."

        Catch ex As Exception
            ' The loading indicator and status text are reset here too, so a failed query does not
            ' leave the form showing the busy state.
            Call Loading_Fim()
            Me.sta_Info.Text = "Pronto."
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Rotina de MultiSeleção "
    ''' <summary>
    ''' Returns without closing when the grid is empty. Otherwise it runs the caller-specific pass
    ''' over the rows, then closes the form, which triggers FormClosed and clears frm_Chamou.
    ''' </summary>
    Private Sub Multi_Selecao()
        Dim cont As Integer = 0

        Try
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."

            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou
                Case "frm_Rel_Materiais"

                    For cont = 0 To Me.dgv_Pesquisa.RowCount - 1
                        If Me.dgv_Pesquisa.Rows(cont).Selected = True Then
                        End If
                    Next

            End Select

            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Rotina de Seleção "
    ''' <summary>
    ''' Hands back the first cell of the grid's current row, which is the CD_INUTILIZACAO column of
    ''' the query. The value is written before Close, because FormClosed wipes frm_Chamou. The form
    ''' closes for any caller, but only frm_Nfe_Inutilizacao receives a code.
    ''' </summary>
    Private Sub Selecionar()
        Try
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou

                Case "frm_Nfe_Inutilizacao"

                    ' Código
                    Variaveis.Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells(0).Value

            End Select

            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Rotina que Alinha os Campos no Texto do Header da DBGrid "
    ''' <summary>
    ''' Runs from Load, before any search binds data. Turning off AutoGenerateColumns before
    ''' Pesquisar sets DataSource keeps the grid to its designed columns instead of adding one per
    ''' query field. With no designed columns, Columns.Item(0) throws and the error goes to
    ''' Trata_Erros.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            Me.dgv_Pesquisa.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento We Focus "
    ''' <summary>
    ''' The status hint follows the field chosen in cmb_Campos. cmb_Campos_SelectedIndexChanged
    ''' focuses this box, so the hint refreshes each time the field changes.
    ''' </summary>
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            Call Procedures.ComFocus(Me.txt_Texto, "", 0)
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0
                    Me.st_Pesquisa.Text = "Código da Carteira."
                Case 1
                    Me.st_Pesquisa.Text = "Nome da Carteira."
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Form Closed "
    ''' <summary>
    ''' Clearing the shared caller names keeps the next search form from inheriting a stale
    ''' frm_Chamou; Shown refills it from frm_Nome when empty.
    ''' </summary>
    Private Sub frm_PesqNFE_Inutilizacoes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Pressionar as Teclas nos Controles do Formulário "
    Private Sub frm_PesqNFE_Inutilizacoes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Pesquisar as Inutilizações
            If e.KeyCode = Variaveis.Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
#End Region

#Region " Evento Press Key do Formulário "
    Private Sub frm_PesqNFE_Inutilizacoes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13
                    ' Enter is marked handled so its character is not passed on; the search on
                    ' Enter happens in the KeyDown handlers.
                    e.Handled = True
                    Exit Select

                Case 27 ' ESC
                    Me.Close()
                    Exit Select
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Pressionar Teclas no Campo Texto "
    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0
                    ' In code mode the character code passes through Numeros and the result is
                    ' turned back into a character. In name mode the character passes through
                    ' Letras, so whatever these return replaces the typed key.
                    e.KeyChar = ChrW(Numeros(AscW(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Click nos Combos "
    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Re-runs the search only when there is text, so a method change on an empty box does
            ' not trigger a full unfiltered query.
            If Trim(Me.txt_Texto.Text) <> "" Then Call Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0
                    ' The code search is an exact match, so the prefix/contains choice does not
                    ' apply and its combo is disabled.
                    Me.cmb_Metodo.Enabled = False
                Case Else
                    Me.cmb_Metodo.Enabled = True
            End Select

            ' Clearing the text stops a value typed for one field from being searched against the
            ' other.
            Me.txt_Texto.Text = ""
            Me.txt_Texto.Focus()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Lost Focus "
    Private Sub txt_Texto_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            Call Procedures.SemFocus(Me.txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Load Form "
    Private Sub frm_PesqNFE_Inutilizacoes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call Alinha_Header()
    End Sub
#End Region

#Region " Evento Shown do Formulário "
    ''' <summary>
    ''' Order matters here. When the combos are set from the shared presets,
    ''' cmb_Campos_SelectedIndexChanged runs if the index changes, clearing the text. A later
    ''' cmb_Metodo change then finds no text and does not search. An out-of-range preset index
    ''' throws and goes to Trata_Erros.
    ''' </summary>
    Private Sub frm_PesqNFE_Inutilizacoes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Me.Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            ' When the caller set only frm_Nome, it also becomes the caller name that Selecionar
            ' checks.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome

            Me.cmb_Campos.SelectedIndex = Variaveis.Codigo_Campo
            Me.cmb_Metodo.SelectedIndex = Variaveis.X_Metodo
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Eventos Clique de Botões "
    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key as a keystroke, so the button takes the same route
            ' to Pesquisar as the keyboard shortcut. Busca_Descricao_Tecla supplies the key text
            ' placed inside the braces of SendKeys syntax.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub


    Private Sub btn_MultiSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            Call Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Eventos da DBGrid "
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' Needs no Try of its own, because Selecionar catches and reports its own errors.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region " Evento Clique do Botão de Informação "
    Private Sub btn_Informacao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Informacao.Click
        Try
            Call Informacao_Tabelas(Me, "TBL_ATIVIDADE_FEDERAL", "SEL_ATIVIDADE_FEDERAL")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
#End Region

End Class
