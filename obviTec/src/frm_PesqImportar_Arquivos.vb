' A search dialog that lists archive codes and names from the SEL_BIBLIOTECA_DOCUMENTOS view and
' hands the chosen code back to the form that opened it. On Shown it loads images and settings,
' then sets the field and method combos from shared values. Pesquisar builds a parameterized
' filter from those combos and the text box, fills a new DataSet through OleDb and binds it to the
' grid and the navigator. Selecting a row copies its CD_ARQUIVO into Codigo_Pesquisado when the
' caller is frm_Importar_Arquivos, then closes. Closing clears Variaveis.frm_Nome and frm_Chamou,
' so they must be set again before each opening.
Imports System.ComponentModel
Imports System.Data.OleDb


Public Class frm_PesqImportar_Arquivos

    '' *** Carrega Imagens dos Botões de Acordo com a Opção do Menu Escolhida.
    Private Sub Carrega_Imagens()
        Try
            '' IMAGENS DA BARRA DE NAVEGAÇÃO.
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            ' Fixed positions in the main form's shared image list. If that list is shorter or
            ' reordered, Item throws and the catch below shows the raw error text in a message
            ' box, not through Trata_Erros.
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images.Item(11)

            '' IMAGEM DO STATUS BAR
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub
    Private Sub Pesquisar()

        ' *** Pesquisar os Dados.
        Dim StProcurar As String
        Dim StSql As String
        Dim BIDataSet As New DataSet
        Dim BISource As New BindingSource
        Dim Parametros As New List(Of Object)

        Try

            ' Falls back to frm_Nome when no caller was recorded, so the caller check in
            ' Selecionar still has a name to compare.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome

            ' A base condition that is always present, so every later filter can be appended as "
            ' AND (...)" without checking whether it is the first.
            StProcurar = "(CD_ARQUIVO > 0)"

            Select Case Variaveis.frm_Nome
                Case "frm_Lotes"
                    ' When opened from frm_Lotes, results are limited to documents whose reference
                    ' is that form's lbl_Cod value and whose DS_FORM is "frm_Lotes". This reads
                    ' the frm_Lotes default instance directly.
                    StProcurar &= " AND (CD_REFERENCIA = ?) AND (DS_FORM = ?)"
                    Parametros.Add(frm_Lotes.lbl_Cod.Text)
                    Parametros.Add(Variaveis.frm_Nome)
            End Select

            ' *** Define o Campo a ser Pesquisado.

            If Trim(txt_Texto.Text) <> "" Then

                ' OleDb placeholders are positional, so Parametros must be filled in the same
                ' order as the "?" marks. Example: from frm_Lotes with code 15, searching name
                ' "nota" in contains mode gives "(CD_ARQUIVO > 0) AND (CD_REFERENCIA = ?) AND
                ' (DS_FORM = ?) AND (DS_ARQUIVO Like ?)" with parameters "15", "frm_Lotes",
                ' "%nota%".
                Select Case cmb_Campos.SelectedIndex

                    Case 0    ' *** ARQUIVO.

                        ' Exact match on the code, passed as the typed string. While this field is
                        ' selected, txt_Texto_KeyPress runs each key through Funcoes.Numeros.
                        StProcurar &= " AND (CD_ARQUIVO = ?)"
                        Parametros.Add(txt_Texto.Text)

                    Case 1    ' *** NOME DO ARQUIVO.

                        ' Method index 0 is a prefix match ("nota" becomes "nota%"). Any other
                        ' index matches anywhere in the name ("%nota%").
                        If cmb_Metodo.SelectedIndex = 0 Then

                            StProcurar &= " AND (DS_ARQUIVO Like ?)"
                            Parametros.Add(txt_Texto.Text & "%")

                        Else

                            StProcurar &= " AND (DS_ARQUIVO Like ?)"
                            Parametros.Add("%" & txt_Texto.Text & "%")

                        End If

                End Select

            End If

            ' *** Prepara a SqlString a ser Atribuida.

            StSql = "SELECT CD_ARQUIVO, DS_ARQUIVO FROM DBO.SEL_BIBLIOTECA_DOCUMENTOS WHERE (" & StProcurar & ") ORDER BY CD_ARQUIVO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."

            ' *** Cria o Objeto Adapter.
            Call Procedures.Loading_Inicia()

            ' Built from the connection string, so the adapter uses its own connection and Fill
            ' opens and closes it. It does not reuse CnBanco itself.
            Dim DaBanco As New System.Data.OleDb.OleDbDataAdapter(StSql, CnBanco.ConnectionString)

            ' The parameter name is ignored by OleDb, so only the order of these additions
            ' matters.
            For Each Valor As Object In Parametros
                DaBanco.SelectCommand.Parameters.AddWithValue("?", Valor)
            Next

            ' Each search fills a fresh DataSet and rebinds both the navigator and the grid, which
            ' replaces the previous results entirely.
            DaBanco.Fill(BIDataSet, "SEL_BIBLIOTECA_DOCUMENTOS")
            BISource.DataSource = BIDataSet
            BISource.DataMember = BIDataSet.Tables("SEL_BIBLIOTECA_DOCUMENTOS").TableName
            Nav_Bar.BindingSource = BISource
            dgv_Pesquisa.DataSource = BISource

            ' With no rows the user gets a message and focus stays where it was. Otherwise focus
            ' moves to the grid so Enter can select at once.
            If dgv_Pesquisa.RowCount = 0 Then

                MsgBox("Nenhum Registro Localizado." & Chr(13) & _
                           "Verifique seus Critérios de Pesquisa.", MsgBoxStyle.Information, My.Application.Info.Title)

            Else
                dgv_Pesquisa.Focus()

            End If

            ' The loading indicator is ended on both the success path and the error path, so a
            ' failed query does not leave it running.
            Call Procedures.Loading_Fim()

            StProcurar = String.Empty
            StSql = String.Empty

            sta_Info.Text = "Pronto."

        Catch Ex As Exception
            Call Procedures.Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub Multi_Selecao()

        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            Select Case Variaveis.frm_Chamou

                Case ""

                Case Else
                   
            End Select

            Me.Close()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' An empty grid exits without closing the form. Only the frm_Importar_Arquivos caller receives
    ''' the code; for any other caller the form just closes.
    ''' </summary>
    Private Sub Selecionar()

        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub

            sta_Info.Text = "Aguarde... Selecionando Dados."

            '' *** Retorna o Código do Arquivo Selecionado Caso tenha sido Chamado de uma Janela Anterior.
            Select Case Variaveis.frm_Chamou

                Case "frm_Importar_Arquivos"
                    ' Looks the cell up by the column name CD_ARQUIVO, so the grid must have a
                    ' column with exactly that name.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_ARQUIVO").Value

            End Select

            Me.Close()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try

    End Sub
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Set at Load, before any binding, so the grid keeps its designer columns. Those
            ' columns must map to CD_ARQUIVO and DS_ARQUIVO for data to show.
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqImportar_Arquivos_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clears the shared caller state on every close, including Esc and Sair, so the next
            ' dialog does not inherit this one's caller.
            Variaveis.frm_Nome = String.Empty
            Variaveis.frm_Chamou = String.Empty

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box starts a search directly.
            If (e.KeyCode = Keys.Return) Then Pesquisar()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqImportar_Arquivos_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Runs on the configured search key without Shift. Keys pressed in child controls
            ' reach this form-level handler only when KeyPreview is on. btn_Pesquisar relies on
            ' this path.
            If e.KeyCode = Cd_Pesquisar And e.Shift = False Then
                e.Handled = False
                Pesquisar()
            End If
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqImportar_Arquivos_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Select Case Asc(e.KeyChar)
                Case 13 'ENTER
                    ' Marks Enter as handled so the key press goes no further. Esc closes the
                    ' dialog.
                    e.Handled = True

                Case 27 ' *** ESC
                    Me.Close()
            End Select

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the match mode re-runs the search only when there is text, so an empty box
            ' never triggers a query.
            If Trim(txt_Texto.Text) <> "" Then Pesquisar()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The code field uses equality, so the match-mode combo has no effect and is
                    ' disabled. The text is cleared because input typed for one field may not suit
                    ' the other's key filter.
                    cmb_Metodo.Enabled = False

                Case Else
                    cmb_Metodo.Enabled = True
            End Select

            txt_Texto.Text = ""

            txt_Texto.Focus()

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' Funcoes.Numeros takes and returns a character code, which is converted back
                    ' to a Char before replacing the typed key.
                    e.KeyChar = Convert.ToChar(Funcoes.Numeros(Convert.ToInt32(e.KeyChar)))

                Case 1
                    e.KeyChar = Funcoes.Letras(e.KeyChar)

            End Select

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            Call Procedures.ComFocus(txt_Texto, "", 0)

            ' Shows in the status bar what the box expects for the current field.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    sta_Info.Text = "Código do Arquivo/Documento."

                Case 1
                    sta_Info.Text = "Nome do Arquivo/Documento."

            End Select

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqImportar_Arquivos_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Only the header setup runs at Load. Images, settings and combo values wait for Shown.
        Alinha_Header()
    End Sub
    Private Sub frm_PesqImportar_Arquivos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            Call Procedures.Dicas_BarraMenu(Me, Nav_Bar)
            Call Procedures.Carrega_Configuracoes_Formulario(Me)

            ' The same fallback as in Pesquisar, applied before the combos are set.
            If Variaveis.frm_Chamou = "" Then Variaveis.frm_Chamou = Variaveis.frm_Nome

            ' When the value changes, this fires cmb_Campos_SelectedIndexChanged, which clears the
            ' text. The method change that follows then sees an empty box, so opening the dialog
            ' does not start a search.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            Call Procedures.SemFocus(txt_Texto, 1)

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the configured search key, named by Funcoes.Busca_Descricao_Tecla and wrapped
            ' in braces, so the click goes through the form's KeyDown handler.
            SendKeys.Send("{" & Funcoes.Busca_Descricao_Tecla(Variaveis.Cd_Pesquisar) & "}")
        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As System.Object, e As System.EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' This button runs the single-row Selecionar, not Multi_Selecao.
            Call Selecionar()

        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As System.Object, e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()

        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                Call Selecionar()
            End If
        Catch Ex As Exception
            Call Procedures.Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the table name and the view name that the grid is queried from.
            Call Procedures.Informacao_Tabelas(Me, "TBL_BIBLIOTECA_DOCUMENTOS", "SEL_BIBLIOTECA_DOCUMENTOS")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
