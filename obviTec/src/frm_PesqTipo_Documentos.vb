' Searches document types and returns the chosen one to whichever form opened this dialog.
' Pesquisar builds a filtered query over SEL_TIPO_DOCUMENTOS from the chosen field and match
' method, fills a DataSet through OleDb and binds it to both the grid and the navigator.
' Selecionar then copies the current row into a shared variable or into the calling form's
' controls, depending on frm_Chamou, and closes the dialog. The globals frm_Chamou and frm_Nome
' are shared state: the Shown handler and Pesquisar fill them, and FormClosed clears them.
' Codigo_Campo and X_Metodo preselect the two combo boxes.
#Region "Imports..."

Imports ADODB

#End Region ' Imports ...


Public Class frm_PesqTipo_Documentos

#Region "Rotinas Iniciais..."

    ''' <summary>
    ''' Takes the toolbar icons by fixed index from the main form's shared image list, so reordering
    ''' that list changes which icon each button shows.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Me.Nav_Bar.ImageList = Global.obviTec.frm_Principal.img_Menus
            Me.btn_Pesquisar.Image = Global.obviTec.frm_Principal.img_Menus.Images.Item(3)
            Me.btn_Ajuda.Image = Global.obviTec.frm_Principal.img_Menus.Images.Item(7)
            Me.btn_MultiSelecao.Image = Global.obviTec.frm_Principal.img_Menus.Images.Item(11)
            Me.btn_Informacao.Image = Global.obviTec.frm_Principal.img_Menus.Images.Item(8)
            Me.btn_Sair.Image = Global.obviTec.frm_Principal.img_Menus.Images.Item(9)
        Catch ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the search and rebinds the results; the grid and navigator share one BindingSource, so
    ''' paging and the current row stay in step.
    ''' </summary>
    Private Sub Pesquisar()

        Try

            Dim X_Sql As String
            Dim X_Where As String
            Dim X_Valor As String = Nothing
            Dim X_Dm_Query As New DataSet
            Dim X_Bind_Informacoes As New BindingSource
            Dim X_Dt_Informacoes As OleDb.OleDbDataAdapter

            ' The same fallback runs in Shown, so a later selection still knows which form to
            ' write into.
            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            ' This base condition is always present, so the field filters can be appended with
            ' AND; rows with a code of zero or less never appear.
            X_Where = "(CD_TIPODOCUMENTO > 0)"

            If Trim$(txt_Texto.Text) <> "" Then

                ' Index 0 matches the code exactly and index 1 does a LIKE on the name. Any other
                ' index leaves only the base filter, and X_Valor stays Nothing.
                Select Case cmb_Campos.SelectedIndex

                    Case 0
                        X_Where = X_Where & " AND (CD_TIPODOCUMENTO = ?)"
                        X_Valor = txt_Texto.Text

                    Case 1
                        X_Where = X_Where & " AND (DS_TIPODOCUMENTO Like ?)"
                        ' Method 0 is a prefix match, so typing NOTA searches NOTA%; any other
                        ' method searches %NOTA% and matches the text anywhere in the name.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            X_Valor = txt_Texto.Text & "%"
                        Else
                            X_Valor = "%" & txt_Texto.Text & "%"
                        End If

                End Select

            End If

            ' An operation code of 1 shows as ENTRADA and any other value, including NULL, as
            ' SAIDA; the active flag maps to SIM/NAO the same way. At most one ? placeholder is
            ' ever present.
            X_Sql = "SELECT CD_TIPODOCUMENTO, DS_TIPODOCUMENTO, CASE CD_OPERACAO WHEN 1 then 'ENTRADA' ELSE 'SAIDA' END AS DS_OPERACAO, CASE X_ATIVO WHEN 1 then 'SIM' ELSE 'NAO' END AS DS_ATIVO  " & _
                    "FROM DBO.SEL_TIPO_DOCUMENTOS " & _
                    "WHERE (" & X_Where & ") " & _
                    "ORDER BY CD_TIPODOCUMENTO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."

            Loading_Inicia()

            X_Dt_Informacoes = New OleDb.OleDbDataAdapter(X_Sql, CnBanco.ConnectionString)

            ' OleDb binds parameters by position, not by name, so the one value fills the one ?
            ' placeholder. When the text box is blank, no placeholder exists and no parameter is
            ' added.
            If X_Valor IsNot Nothing Then
                X_Dt_Informacoes.SelectCommand.Parameters.AddWithValue("@P1", X_Valor)
            End If

            ' The adapter was built from a connection string, so Fill opens and closes its own
            ' connection.
            X_Dt_Informacoes.Fill(X_Dm_Query, "SEL_TIPO_DOCUMENTOS")

            X_Bind_Informacoes.DataSource = X_Dm_Query
            X_Bind_Informacoes.DataMember = X_Dm_Query.Tables("SEL_TIPO_DOCUMENTOS").TableName

            Nav_Bar.BindingSource = X_Bind_Informacoes
            dgv_Pesquisa.DataSource = X_Bind_Informacoes

            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & vbCr & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            X_Where = String.Empty
            X_Sql = String.Empty

            sta_Info.Text = "Pronto."

        Catch ex As Exception

            ' Ends the loading indicator and resets the status bar on failure too, so an error
            ' does not leave the wait state showing.
            Loading_Fim()
            sta_Info.Text = "Pronto."

            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' With rows in the grid, checks each row's selection when the caller is frm_Rel_Materiais,
    ''' then closes the dialog for any caller.
    ''' </summary>
    Private Sub Multi_Selecao()

        Try

            Dim X_Linha As Integer = 0

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou

                Case "frm_Rel_Materiais"

                    For X_Linha = 0 To dgv_Pesquisa.RowCount - 1

                        If dgv_Pesquisa.Rows(X_Linha).Selected Then
                        End If

                    Next

            End Select

            Me.Close()

        Catch ex As Exception

            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Writes the current row to the caller named by frm_Chamou. For an unlisted caller nothing is
    ''' written, but the dialog still closes.
    ''' </summary>
    Private Sub Selecionar()

        Try

            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou

                Case "frm_Tipo_Documentos"
                    ' frm_Tipo_Documentos receives only the code, through the global
                    ' Codigo_Pesquisado.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_TIPODOCUMENTO").Value

                Case "frm_Cereais_Operacoes"
                    ' frm_Cereais_Operacoes gets the code in its text box and the name in its
                    ' label. Its error marker is then cleared, and a Tab keystroke is queued
                    ' before this dialog closes.
                    frm_Cereais_Operacoes.txt_TipoDoc.Text = dgv_Pesquisa.CurrentRow.Cells("CD_TIPODOCUMENTO").Value
                    frm_Cereais_Operacoes.lbl_TipoDoc.Text = dgv_Pesquisa.CurrentRow.Cells("DS_TIPODOCUMENTO").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Operacoes.txt_TipoDoc, "")
                    SendKeys.Send("{TAB}")

            End Select

            Me.Close()

        Catch ex As Exception

            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Turning off AutoGenerateColumns makes the grid keep its designer columns when Pesquisar
    ''' binds data. This runs on Load, before any binding.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub


#End Region ' Rotinas ...

#Region "Eventos Textbox..."

    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            ' Also shows a hint naming the field being searched.
            ComFocus(txt_Texto, "", 0)

            Select Case cmb_Campos.SelectedIndex

                Case 0
                    st_Pesquisa.Text = "Código do Tipo de Documento."
                Case 1
                    st_Pesquisa.Text = "Nome do Tipo de Documento."

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region ' Eventos Textbox ...

#Region "Eventos Teclas..."

    Private Sub frm_PesqTipo_Documentos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing the caller lets the next opening take it from frm_Nome again.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqTipo_Documentos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Only the configured search key without Shift runs the search; Shift plus that key is
            ' ignored.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqTipo_Documentos_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Keys.Enter and Keys.Escape have the values 13 and 27, which match the character
            ' codes of carriage return and escape, so the comparison with Asc works.
            Select Case Asc(e.KeyChar)
                Case Keys.Enter
                    e.Handled = True
                Case Keys.Escape
                    Me.Close()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly; Enter in the grid selects instead.
            If e.KeyCode = Keys.Enter Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            ' Each typed character is replaced by what Numeros returns (for the code field, passed
            ' as a character code and converted back) or what Letras returns (for the name field).
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region ' Eventos Teclas ...

#Region "Eventos ComboBox..."

    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match method only searches again when there is text to match.
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' The match method only affects the name search, so it is disabled for the code field.
            ' The text is cleared because input valid for one field may not suit the other.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            txt_Texto.Text = ""
            txt_Texto.Focus()

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region ' Eventos ComboBox ...

#Region "Eventos do Formulário..."

    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub frm_PesqTipo_Documentos_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load runs before Shown, so column settings are in place before the combos are set and
        ' can trigger a search.
        Alinha_Header()
    End Sub

    Private Sub frm_PesqTipo_Documentos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try

            ' The combos are set last. Setting cmb_Campos clears the text first, so setting
            ' cmb_Metodo then finds no text and does not search.
            Carrega_Imagens()
            Dicas_BarraMenu(Me, Nav_Bar)
            Carrega_Configuracoes_Formulario(Me)

            If frm_Chamou = "" Then
                frm_Chamou = frm_Nome
            End If

            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region ' Eventos do Formulário ...

#Region "Eventos Botões..."

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key as a keystroke instead of calling Pesquisar
            ' directly.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Selects the current row and returns it to the caller, the same as a double-click or
            ' Enter in the grid.
            Selecionar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' Has no Try block of its own because Selecionar catches its own errors.
        Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Windows.Forms.Keys.Enter Then
                Selecionar()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the table name and the view name the search reads from.
            Informacao_Tabelas(Me, "TBL_TIPO_DOCUMENTOS", "SEL_TIPO_DOCUMENTOS")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

#End Region ' Eventos Botões ...

End Class
