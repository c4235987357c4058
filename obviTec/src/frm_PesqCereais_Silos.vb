' Silo search dialog: the user picks a field and a match method, types text, and Pesquisar runs a
' parameterized query on the SEL_CEREAIS_SILOS view. The results fill a grid through a
' BindingSource that the navigation bar also uses. Double-clicking a row, pressing Enter in the
' grid or clicking the multi-selection button runs Selecionar, which sends the chosen silo to the
' form named in frm_Chamou and then closes. On Shown, frm_Chamou falls back to frm_Nome and the
' combos take Codigo_Campo and X_Metodo; on close both shared names are cleared, so a caller must
' set them again before each opening.
Imports ADODB

Public Class frm_PesqCereais_Silos

    ''' <summary>
    ''' Icons are taken from the main form's image list by fixed index, and the navigation bar is
    ''' given that whole list. Errors here go to a message box rather than to Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            ' Carrega Imagens
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch Except As Exception
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' The base filter CD_SILO &gt; 0 is always present, so each criterion is added with AND. At
    ''' most one "?" placeholder is added, and a value is bound only when the text is not blank. For
    ''' example, field 1 with method 0 and text ARM gives DS_SILO Like 'ARM%', and any other method
    ''' gives '%ARM%'. If the text is blank, or the field index is neither 0 nor 1, every silo with
    ''' a code above zero is listed.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            'Declara Variáveis
            Dim Sql, Campo_Where As String
            Dim Valor_Pesquisa As Object = Nothing
            Dim Registros_Query As New DataSet
            Dim bsPesquisa As New BindingSource
            'Inicializa Variáveis
            Campo_Where = "(CD_SILO > 0)"
            'Preenchimento dos critérios de pesquisa
            If Trim(txt_Texto.Text) <> "" Then
                Select Case cmb_Campos.SelectedIndex
                    Case 0                                    'Código do silo
                        Campo_Where = Campo_Where & " AND (CD_SILO = ?)"
                        ' The typed text is bound as is; in code mode the text box's KeyPress
                        ' filter has already passed each character through Numeros.
                        Valor_Pesquisa = txt_Texto.Text
                    Case 1                                    'Descrição do silo
                        If cmb_Metodo.SelectedIndex = 0 Then
                            Campo_Where = Campo_Where & " AND (DS_SILO Like ?)"
                            Valor_Pesquisa = txt_Texto.Text & "%"
                        Else
                            Campo_Where = Campo_Where & " AND (DS_SILO Like ?)"
                            Valor_Pesquisa = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            'Status do form
            Sql = "SELECT CD_SILO, DS_SILO FROM DBO.SEL_CEREAIS_SILOS" &
                    " WHERE (" & Campo_Where & ")" &
                    " ORDER BY CD_SILO"
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Loading_Inicia()
            ' Fonte de Dados
            Dim AdpGrid As New System.Data.OleDb.OleDbDataAdapter(Sql, CnBanco.ConnectionString)
            ' OleDb matches placeholders by position, so the "?" name only has to exist, and one
            ' value matches the single placeholder.
            If Valor_Pesquisa IsNot Nothing Then AdpGrid.SelectCommand.Parameters.AddWithValue("?", Valor_Pesquisa)
            AdpGrid.Fill(Registros_Query, "SEL_CEREAIS_SILOS")
            ' The grid and the navigation bar share one BindingSource, so moving with the bar
            ' changes the grid's CurrentRow, which Selecionar reads.
            bsPesquisa.DataSource = Registros_Query
            bsPesquisa.DataMember = Registros_Query.Tables("SEL_CEREAIS_SILOS").TableName
            Nav_Bar.BindingSource = bsPesquisa
            dgv_Pesquisa.DataSource = bsPesquisa
            If dgv_Pesquisa.RowCount = 0 Then
                ' Style 64 is the information icon; with no rows the grid keeps no current row, so
                ' focus stays where it was.
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", 64, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            'Status do form
            Campo_Where = String.Empty : Sql = String.Empty
            sta_Info.Text = "Pronto."
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            ' The loading indicator is ended here too, so a failed query does not leave it
            ' showing.
            Loading_Fim()
            sta_Info.Text = "Pronto."
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns at once on an empty grid; otherwise it closes the form without handing any value
    ''' back. The multi-selection button calls Selecionar, not this method.
    ''' </summary>
    Private Sub Multi_Selecao()
        Try
            'Verifica se existem registros a serem selecionados
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            'Verifica se existem registros a serem selecionados
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Dim Nome_Formulario As String = frm_Chamou
            'Fecha Formulário com Seleção
            Me.Close()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The target is chosen by the caller's form name. Some callers get the value through the
    ''' shared Codigo_Pesquisado, which they read after this form closes; others have their controls
    ''' written directly. For any other name nothing is passed back, but the form still closes.
    ''' </summary>
    Private Sub Selecionar()
        Try
            'Verifica se existem registros a serem selecionados
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            sta_Info.Text = "Aguarde... Selecionando Dados."
            Dim Nome_Formulario As String = frm_Chamou
            'Seleciona Sistema
            Select Case Nome_Formulario
                Case "frm_Cereais_Silos"
                    ' The code is read from the first column by position here, while the other
                    ' branches look it up by column name.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells(0).Value
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    ' Code and description are written straight into the entry form, its error
                    ' mark on the silo box is cleared, and a TAB keystroke moves focus on from
                    ' that field.
                    frm_Cereais_Movimento_Entrada_Saida.txt_Silo.Text = dgv_Pesquisa.CurrentRow.Cells("CD_SILO").Value
                    frm_Cereais_Movimento_Entrada_Saida.lbl_Silo.Text = dgv_Pesquisa.CurrentRow.Cells("DS_SILO").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Movimento_Entrada_Saida.txt_Silo, "")
                    SendKeys.Send("{TAB}")
                Case "frm_Rel_Agricola"
                    ' Only the code is returned, and the report form's silo box has its error mark
                    ' cleared.
                    Codigo_Pesquisado = dgv_Pesquisa.CurrentRow.Cells("CD_SILO").Value
                    Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txtSilo, "")
            End Select
            'Fecha Formulário com Seleção
            Me.Close()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs at Load, before any binding, so column 0 must already exist; otherwise the exception
    ''' goes to Trata_Erros. With auto-generation off, only the grid's own columns are shown, and
    ''' name lookups such as Cells("CD_SILO") depend on those columns' names.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns.Item(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ComFocus(txt_Texto, "", 0)
            ' The status hint follows the selected field; any other index leaves the hint
            ' unchanged.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código do Silo."
                Case 1
                    st_Pesquisa.Text = "Nome do Silo."
            End Select
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqCereais_Silos_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try 'Finaliza Variáveis Públicas
            ' Clearing the shared names stops a later opening from sending its selection to an
            ' earlier caller.
            frm_Nome = String.Empty : frm_Chamou = String.Empty
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqCereais_Silos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' The configured search key without Shift runs the search; btn_Pesquisar reaches this
            ' same path by sending that key.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = 0
                Call Pesquisar()
            End If
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqCereais_Silos_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter (13) is marked handled so its character goes no further; Esc (27) closes
            ' without a selection.
            Select Case Asc(e.KeyChar)
                Case 13 : e.Handled = True
                Case 27 : Me.Close()
            End Select
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Pesquisar()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                ' Each typed character is replaced by what Numeros (for the code field) or Letras
                ' (for the description field) returns for it.
                Case 0 : e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1 : e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Metodo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the method re-runs the search only when text exists, so the initial setting
            ' in Shown does not query.
            If Trim(txt_Texto.Text) <> "" Then Call Pesquisar()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Campos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' The match method applies only to the description field, so it is disabled for the
            ' code field. The text is cleared so a value typed for one field is never searched
            ' under another field's rules.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            txt_Texto.Text = ""
            txt_Texto.Focus()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Texto_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            SemFocus(txt_Texto, 1)
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub frm_PesqCereais_Silos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load only prepares the grid header; the combos and images are set in Shown.
        Call Alinha_Header()
    End Sub

    Private Sub frm_PesqCereais_Silos_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            ' When the caller set only frm_Nome, that name becomes the routing key for Selecionar.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            ' Setting this index fires cmb_Campos_SelectedIndexChanged, which enables or disables
            ' the method combo and clears the text. The method change that follows therefore finds
            ' empty text and runs no search.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sending the configured key through the form's KeyDown keeps button and keyboard on
            ' one path; Busca_Descricao_Tecla supplies the key's name placed inside SendKeys
            ' braces.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            Call Selecionar()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Call Me.Close()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' No Try block is needed here because Selecionar reports its own errors.
        Call Selecionar()
    End Sub

    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then Call Selecionar()
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes the table name together with the view name queried by Pesquisar.
            Call Informacao_Tabelas(Me, "TBL_CEREAIS_SILOS", "SEL_CEREAIS_SILOS")
        Catch Except As Exception          'Chamada do Módulo de Tratamento de erros.
            Trata_Erros(Except.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
