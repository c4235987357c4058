''' <summary>
''' Lets the user look up lots (CD_LOTE, NR_LOTE, DS_LOTE from the SEL_LOTES view) and hand the
''' chosen one back to the form that opened this one. When the form is shown, cmb_Campos and
''' cmb_Metodo are preset from Codigo_Campo and X_Metodo; the user then types in txt_Texto, and
''' Pesquisar builds a parameterized query from those three controls and binds the result to both
''' the grid and the navigator. Double-click, Enter on the grid or btn_MultiSelecao call Selecionar,
''' which uses frm_Chamou to decide where the selected lot goes, then closes the form. frm_Chamou
''' falls back to frm_Nome when empty, and both are cleared in FormClosed, so each opening must set
''' them again.
''' </summary>
Public Class frm_PesqLotes
    ''' <summary>
    ''' Called from the Shown handler, so the main form's image list must already be loaded;
    ''' Images(11) is the highest index used, so that list needs at least twelve images.
    ''' </summary>
    Private Sub Carrega_Imagens()
        '___________________________________________________________________________________________
        '
        '   Carrega as imagens dos botões
        '___________________________________________________________________________________________
        Try

            '--> Atribui para o Navigator as imagens que vão nos Botões
            '---------------------------------------------------------------------------------------
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus

            '____________________________________________________________________________________
            '
            '   Coloca as imagens do Menu Principal
            '____________________________________________________________________________________
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)    '--> Pesquisar
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)        '--> Ajuda
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)   '--> Mais Zoom
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)   '--> Informação
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)        '--> Sair

        Catch Excecao As Exception
            ' Unlike the other methods, errors here skip Trata_Erros and are shown directly; the
            ' VB Err object holds the description of the exception just caught.
            MsgBox(Err.Description)
        End Try
    End Sub
#Region " Pesquisa "
    ''' <summary>
    ''' Reached from the search key, Enter in txt_Texto and a change of method. It rebuilds the
    ''' query and a fresh DataSet and BindingSource on every call, so earlier results are discarded
    ''' rather than merged.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            '-------------------------------------------------------------------------------------------------
            '-- Digitado algo para efetuar a pesquisa
            '-------------------------------------------------------------------------------------------------
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            '----------------------------------------------------------------------------
            '--- Variáveis Locais 
            '----------------------------------------------------------------------------
            Dim Str_SQL As String = Nothing             ' - Instrução SQL
            ' Holds the WHERE body. It always starts with "(CD_LOTE > 0)", so each optional filter
            ' can be appended with a leading AND.
            Dim Str_Complemento As String = Nothing     ' - Complemento Condição

            Dim Dst_PesqLotes As New System.Data.DataSet, objSource As New BindingSource
            ' Values for the "?" placeholders, in the same order as the placeholders they fill in
            ' Str_Complemento.
            Dim Lst_Parametros As New List(Of Object)   ' - Valores dos Parâmetros
            '----------------------------------------------------------------------------

            Str_Complemento = "(CD_LOTE > 0)"

            ' Blank or whitespace-only text adds no filter, so the search returns every lot with
            ' CD_LOTE > 0.
            If Trim(txt_Texto.Text) <> "" Then

                Select Case cmb_Campos.SelectedIndex

                    '--> Código
                    Case 0
                        ' The typed text is passed as a string parameter and compared for
                        ' equality, so the match method does not apply here.
                        Str_Complemento += " AND (CD_LOTE = ?)"
                        Lst_Parametros.Add(txt_Texto.Text)

                    '--> Nome
                    Case 1
                        ' cmb_Metodo index 0 is a prefix match and any other index is a contains
                        ' match. For example, "ARROZ" becomes the parameter "ARROZ%" with index 0
                        ' and "%ARROZ%" otherwise. Both branches use the same SQL text; only the
                        ' parameter value differs.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Str_Complemento += " AND (DS_LOTE Like ?)"
                            Lst_Parametros.Add(txt_Texto.Text + "%")
                        Else
                            Str_Complemento += " AND (DS_LOTE Like ?)"
                            Lst_Parametros.Add("%" + txt_Texto.Text + "%")
                        End If

                    '--> Lote
                    Case 2
                        ' Number of the lot, matched exactly like the code field. Any cmb_Campos
                        ' index other than 0–2 adds no filter at all.
                        Str_Complemento += " AND (NR_LOTE = ?)"
                        Lst_Parametros.Add(txt_Texto.Text)
                End Select
            End If
            '--------------------------------------------------------------------------------
            '--> Monta a Instrução SQL
            '--------------------------------------------------------------------------------
            Str_SQL = "SELECT CD_LOTE, NR_LOTE, DS_LOTE " +
                      "FROM DBO.SEL_LOTES " +
                      "WHERE (" + Str_Complemento + ") " +
                      "ORDER BY CD_LOTE"
            ' With the name field, method 0 and text "ARROZ", the final query is: SELECT ... WHERE
            ' ((CD_LOTE > 0) AND (DS_LOTE Like ?)) ORDER BY CD_LOTE, with one parameter "ARROZ%".
            Me.sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Inicia is paired with Loading_Fim, which is called on both the normal path
            ' and the error path.
            Loading_Inicia()
            '--------------------------------------------------------------------------------
            '--> Inicializa as variáveis
            '--------------------------------------------------------------------------------
            Dim Adt_PesqLotes As New System.Data.OleDb.OleDbDataAdapter(Str_SQL, CnBanco.ConnectionString)
            ' OleDb placeholders are positional, so the "?" name is ignored and only the order of
            ' AddWithValue calls matters. It must match the order in which the filters were
            ' appended.
            For Each Obj_Valor As Object In Lst_Parametros
                Adt_PesqLotes.SelectCommand.Parameters.AddWithValue("?", Obj_Valor)
            Next
            ' The adapter was built from a connection string, so it creates its own connection,
            ' and Fill opens and closes it. The rows land in a table named "SEL_LOTES" inside the
            ' DataSet.
            Adt_PesqLotes.Fill(Dst_PesqLotes, "SEL_LOTES")
            '--------------------------------------------------------------------------------
            '--> Alimenta a GRID com os dados da consulta
            '--------------------------------------------------------------------------------
            objSource.DataSource = Dst_PesqLotes
            ' Pointing DataMember at the table makes the grid show its rows rather than the
            ' DataSet as a whole.
            objSource.DataMember = Dst_PesqLotes.Tables("SEL_LOTES").TableName
            ' The navigator and the grid share one BindingSource, so moving in either one moves
            ' the current row in both.
            Me.Nav_Bar.BindingSource = objSource
            Me.dgv_Pesquisa.DataSource = objSource
            '------------------------------------------------------------------------------------
            If Me.dgv_Pesquisa.RowCount = 0 Then
                ' Chr(013) is a carriage return, which splits the message over two lines.
                MsgBox("Nenhum Registro Localizado." + Chr(013) + "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                ' When rows were found, focus moves to the grid so Enter can select straight away
                ' through dgv_Pesquisa_KeyDown.
                Me.dgv_Pesquisa.Focus()
            End If

            Loading_Fim()

            '--> Zera as variáveis
            Str_SQL = System.String.Empty
            Str_Complemento = System.String.Empty
            '___________________________________________________________________________________________
            '
            Me.sta_Info.Text = "Pronto."
        Catch Ex As Exception
            ' The error path restores the status bar and ends the loading indicator before
            ' reporting, so the form is not left showing "Aguarde".
            Loading_Fim()
            Me.sta_Info.Text = "Pronto."
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region " Multi Seleção "
    ''' <summary>
    ''' Closes the form only when the grid has rows. The frm_Chamou dispatch inside holds a single
    ''' case, "frm_Rel_Materiais", which has no statements.
    ''' </summary>
    Private Sub Multi_Selecao()
        '_______________________________________________________________________________________________________
        '-- Multi Seleção de Lotes 
        '_______________________________________________________________________________________________________
        Try
            ' With an empty grid nothing happens and the form stays open.
            If Me.dgv_Pesquisa.RowCount > 0 Then

                Me.sta_Info.Text = "Aguarde... Selecionando Dados."
                '---------------------------------------------------------------------------------
                '--> Procura se há algum registro
                '---------------------------------------------------------------------------------
                If Me.dgv_Pesquisa.RowCount > 0 Then
                    Me.sta_Info.Text = "Aguarde... Selecionando Dados."
                    ' Dispatch depends on the name of the calling form; a name not listed here
                    ' writes nothing before the form closes.
                    Select Case frm_Chamou
                        Case "frm_Rel_Materiais"

                    End Select
                    '-------------------------------------------------------------------------------------
                End If
                '_______________________________________________________________________________________
                Me.Close()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region " Selecionar "
    ''' <summary>
    ''' Shared by grid double-click, Enter on the grid and btn_MultiSelecao. It reads the grid's
    ''' CurrentRow, so the row the user last focused or clicked is the one sent back.
    ''' </summary>
    Private Sub Selecionar()
        '_________________________________________________________________________________________
        '-- Trata a Seleção de Um Documento 
        '_________________________________________________________________________________________
        Try
            '-----------------------------------------------------------------------------------------
            '--> Procura se há algum registro
            '-----------------------------------------------------------------------------------------
            If Me.dgv_Pesquisa.RowCount > 0 Then

                ' An empty grid skips everything below, including Close, so the dialog stays open.
                Me.sta_Info.Text = "Aguarde... Selecionando Dados."
                '-----------------------------------------------------------------------------------------
                '-- Dependendo do que foi chamada é o âmbito de atuação da Procedure
                '-----------------------------------------------------------------------------------------
                Select Case frm_Chamou
                    Case "frm_Lotes"
                        ' Only stores the code in Codigo_Pesquisado. If the cell is DBNull, CLng
                        ' throws, the catch reports it, and Close is never reached, so the form
                        ' stays open.
                        Codigo_Pesquisado = CLng(Me.dgv_Pesquisa.CurrentRow.Cells("CD_LOTE").Value)
                        '-------------------------------------------------------------------------------------
                    Case "frm_Cereais_Movimento_Entrada_Saida"
                        ' Writes straight into the controls of the movement form's default
                        ' instance: the lot code in txt_Lote and its description in lbl_Lote.
                        frm_Cereais_Movimento_Entrada_Saida.txt_Lote.Text = CStr(Me.dgv_Pesquisa.CurrentRow.Cells("CD_LOTE").Value)
                        frm_Cereais_Movimento_Entrada_Saida.lbl_Lote.Text = CStr(Me.dgv_Pesquisa.CurrentRow.Cells("DS_LOTE").Value)
                        ' Clears the error shown on txt_Lote, since a valid lot has just been
                        ' filled in.
                        Procedures.Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Lote, "")
                        ' Simulates TAB so focus moves on from the lot field once this dialog is
                        ' gone. It is sent before Close.
                        SendKeys.Send("{TAB}")
                End Select
                ' Closing triggers FormClosed, which clears frm_Nome and frm_Chamou.
                Me.Close()
            End If
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region " Alinha_Header "
    ''' <summary>
    ''' Runs from Load, before any search binds data.
    ''' </summary>
    Private Sub Alinha_Header()
        '_____________________________________________________________________________________________
        '-- Alinhamento dos campos da Grid
        '_____________________________________________________________________________________________
        Try
            ' Assumes the grid already has at least one column at load time. If it has none,
            ' Columns(0) throws and the error is reported.
            Me.dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' With auto-generation off, the grid does not add a column per query field.
            ' Selecionar's Cells("CD_LOTE") and Cells("DS_LOTE") lookups therefore need grid
            ' columns with exactly those names.
            Me.dgv_Pesquisa.AutoGenerateColumns = False
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region "txt_PesqDocs_GotFocus"
    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        '______________________________________________________________________________________
        '--> Focus
        '______________________________________________________________________________________
        Try

            ' ComFocus is paired with SemFocus in txt_Texto_LostFocus.
            ComFocus(txt_Texto, "", 0)

            ' The status hint follows the selected field. cmb_Campos_SelectedIndexChanged focuses
            ' this box after every change, so the hint refreshes then too.
            Select Case cmb_Campos.SelectedIndex
                '-->Código
                Case 0
                    st_Pesquisa.Text = "Código do Lote."
                    '-->Nome
                Case 1
                    st_Pesquisa.Text = "Nome do Lote."
                    '-->Lote
                Case 2
                    st_Pesquisa.Text = "Número do Lote."
            End Select
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region "Form Events"
    ''' <summary>
    ''' Clearing both names resets the caller context. The next opening falls back from frm_Chamou
    ''' to frm_Nome only if one of them is set again.
    ''' </summary>
    Private Sub frm_PesqLotes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        '______________________________________________________________________________________
        '--> Variáveis
        '______________________________________________________________________________________
        Try

            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqLotes_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        '______________________________________________________________________________________
        '--> Botões de Comando
        '______________________________________________________________________________________
        Try
            ' e.Shift is a Boolean compared with 0, so the search runs only when the Cd_Pesquisar
            ' key is pressed without Shift. btn_Pesquisar_Click reaches Pesquisar by simulating
            ' this same key.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then      '--> Pesquisar 
                ' Handled is left False, so the key keeps going through normal processing after
                ' the search.
                e.Handled = False
                Pesquisar()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqLotes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        '______________________________________________________________________________________
        '--> Aperta Enter
        '______________________________________________________________________________________
        Try
            ' Works on the character rather than the key: 13 is Enter and 27 is Escape.
            Select Case Asc(e.KeyChar)
                Case 13
                    ' Marks the Enter character as handled. The search or selection for Enter is
                    ' done in the KeyDown handlers of the text box and the grid.
                    e.Handled = True
                Case 27
                    ' Escape closes without selecting, so the caller gets nothing back.
                    Me.Close()
            End Select
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region "txt_Texto"
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        '______________________________________________________________________________________
        '--> Botões de Comando
        '______________________________________________________________________________________
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter in the search box runs the query with whatever field and method are
                ' currently selected.
                Pesquisar()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each typed character before it reaches the box, so the box's content follows the
    ''' kind of field being searched.
    ''' </summary>
    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        '______________________________________________________________________________________
        '--> Validações de Dados
        '______________________________________________________________________________________
        Try
            Select Case cmb_Campos.SelectedIndex

                Case 0, 2   '-- Código Número
                    ' For code and number, the character code goes through Numeros, and its
                    ' integer result is turned back into the character actually inserted.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

                Case 1      '-- Nome
                    ' For the name, the character goes through Letras, and its result becomes the
                    ' character actually inserted.
                    e.KeyChar = Letras(e.KeyChar)

            End Select
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        '______________________________________________________________________________________
        '--> LostFocus
        '______________________________________________________________________________________
        Try
            ' Undoes the focus styling that ComFocus applied when the box gained focus.
            SemFocus(txt_Texto, 1)
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region "cmb_Itens"
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        '______________________________________________________________________________________
        ' Atualiza Pesquisa
        '______________________________________________________________________________________
        Try
            ' Switching between prefix and contains match re-runs the search right away, but only
            ' when there is text to match. Otherwise the grid is left as it was.
            If Trim(txt_Texto.Text) <> "" Then
                Pesquisar()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            '__________________________________________________________________________________________
            '
            '   Desabilita o Campo de Pesquisa Inexistente
            '__________________________________________________________________________________________
            Select Case cmb_Campos.SelectedIndex
                ' Code and number are matched with "=", so a prefix/contains choice has no meaning
                ' for them and cmb_Metodo is disabled.
                Case 0, 2   '--> Código
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            '--------------------------------------------------------------------------------
            '--> Reinicia o campo texto sempre ao trocar de Campo
            '--------------------------------------------------------------------------------
            txt_Texto.Text = ""
            ' Clearing the text keeps a value typed under one field's key filter from being
            ' searched under another. Focusing the box fires txt_Texto_GotFocus, which updates the
            ' status hint for the new field.
            txt_Texto.Focus()
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region " Load "
    Private Sub frm_PesqLotes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the grid header is set here; images, tips, form settings and the initial field and
        ' method wait for Shown.
        Call Alinha_Header()
    End Sub
    ''' <summary>
    ''' The order matters: images and tips first, then Carrega_Configuracoes_Formulario, then the
    ''' caller fallback, and the combo presets last. Setting the presets fires their change
    ''' handlers.
    ''' </summary>
    Private Sub frm_PesqLotes_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        '_____________________________________________________________________________________________
        '
        '-- Carrega o Formulário
        '_____________________________________________________________________________________________
        Try
            '-----------------------------------------------------------------------------------------
            '-- Rotinas Genéricas
            '-----------------------------------------------------------------------------------------
            Call Carrega_Imagens()
            '-----------------------------------------------------------------------------------------
            '-- Carrega Dicas das Barras de Menu
            '-----------------------------------------------------------------------------------------
            Dicas_BarraMenu(Me, Nav_Bar)
            '-----------------------------------------------------------------------------------------
            '-- Configura o Formulário
            '-----------------------------------------------------------------------------------------
            Carrega_Configuracoes_Formulario(Me)
            '--------------------------------------------------------------------------------
            '--> Variáveis
            '--------------------------------------------------------------------------------
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            ' Setting cmb_Campos fires its change handler, which clears txt_Texto, focuses it and
            ' enables or disables cmb_Metodo. An index outside the list throws, and the error is
            ' reported.
            cmb_Campos.SelectedIndex = Codigo_Campo
            ' X_Metodo is converted to an index. The text was just cleared, so the method change
            ' handler does not start a search here.
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region
#Region " Botões de Comando "
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        '______________________________________________________________________________________
        '--> Pesquisar
        '______________________________________________________________________________________
        Try
            ' Rather than calling Pesquisar directly, it sends the key configured as Cd_Pesquisar,
            ' named by Busca_Descricao_Tecla and wrapped in braces for SendKeys. The search then
            ' goes through frm_PesqLotes_KeyDown like a real key press.
            SendKeys.Send("{" + Busca_Descricao_Tecla(Cd_Pesquisar) + "}")
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        '______________________________________________________________________________________
        '--> Multi Seleção
        '______________________________________________________________________________________
        Try
            ' Goes to Selecionar, the single-row path, so the row sent back is the grid's current
            ' row.
            Selecionar()
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        '____________________________________________________________________________________
        '--> Sair
        '____________________________________________________________________________________
        Try
            ' Closes without selecting; FormClosed still clears the caller names.
            Me.Close()
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try here; Selecionar catches and reports its own errors.
        Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        '______________________________________________________________________________________
        '--> DAtaGrid
        '______________________________________________________________________________________
        Try
            '--> Seleção
            If e.KeyCode = Keys.Enter Then
                ' Enter on the grid selects the current row, the keyboard equivalent of a
                ' double-click.
                Selecionar()
            End If
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            '__________________________________________________________________________________________
            '
            '   Mostra Informações da Tabelas do Fonte
            '__________________________________________________________________________________________
            Informacao_Tabelas(Me, "TBL_LOTES", "SEL_LOTES")
            '___________________________________________________________________________________________
            '
        Catch Ex As Exception
            Trata_Erros(Ex.Message + vbCrLf + "Natureza do Evento: " + System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
