' Provides a lookup window for crop records: it queries the SEL_CEREAIS_CULTURAS view, shows the
' rows in a grid with a navigation bar, and hands the chosen crop back to the form that opened it.
' Pesquisar builds the filter from the field combo, the method combo and the typed text, and is
' started by Enter in the text box, the search key, the search button or a change of method.
' Selecionar reads the shared frm_Chamou name to decide where the choice goes, then closes the
' window. Closing clears frm_Nome and frm_Chamou, so the caller must set them again before each
' opening.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


Public Class frm_PesqCereais_Culturas
    ''' <summary>
    ''' Rotina de carga de Imagens e Icones nos botoes da tela
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            ' The images come from the main form's shared image list by fixed index, so reordering
            ' that list changes the icons here.
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch
            MsgBox(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Rotina de Pesquisa e Busca de Dados
    ''' </summary>
    Private Sub Pesquisar()
        ' Runs a parameterised search and binds the result to both the grid and the navigation bar
        ' through one BindingSource, so they stay on the same row.
        Try
            ' dimensiona String de Selecao de Dados
            Dim s_Where As String
            Dim sSql As String
            Dim s_Parametro As String = Nothing
            Dim ds_Pesquisar As New DataSet
            Dim bs_Dados As New BindingSource
            'define variável
            s_Where = "(CD_CULTURA > 0)"
            If Trim(txt_Texto.Text) <> "" Then
                ' Index 0 searches by code with an exact match; index 1 searches by name, where
                ' cmb_Metodo index 0 means "starts with" and any other index means "contains". For
                ' example, name search with the text "mil" gives the parameter "mil%" or "%mil%".
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        ' The typed text is sent as the parameter value rather than joined into
                        ' the SQL, so quotes in the text cannot change the statement.
                        s_Where = s_Where & " AND (CD_CULTURA = ?)"
                        s_Parametro = txt_Texto.Text
                    Case 1
                        If cmb_Metodo.SelectedIndex = 0 Then
                            s_Where = s_Where & " AND (DS_CULTURA Like ?)"
                            s_Parametro = txt_Texto.Text & "%"
                        Else
                            s_Where = s_Where & " AND (DS_CULTURA Like ?)"
                            s_Parametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            ' implementa "Select" para localizar os dados da "Cultura" no BD
            sSql = "SELECT CD_CULTURA, DS_CULTURA FROM DBO.SEL_CEREAIS_CULTURAS WHERE (" & s_Where & ") ORDER BY CD_CULTURA"
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Fim must follow every Loading_Inicia, which is why it is also called in the
            ' catch block.
            Call Loading_Inicia()
            ' instancia Objeto de Dados "DataSet" executa "Select" com Nome de Tabela
            Dim Da_Dados As New OleDbDataAdapter(sSql, CnBanco.ConnectionString)
            If s_Parametro IsNot Nothing Then
                ' OleDb matches "?" placeholders by position, not by name, so "@P1" only labels
                ' the one parameter; a second placeholder would need a second parameter added in
                ' the same order.
                Da_Dados.SelectCommand.Parameters.AddWithValue("@P1", s_Parametro)
            End If
            ' preenche dados
            Da_Dados.Fill(ds_Pesquisar, "SEL_CEREAIS_CULTURAS")
            ' define dados do cursor
            bs_Dados.DataSource = ds_Pesquisar
            bs_Dados.DataMember = ds_Pesquisar.Tables("SEL_CEREAIS_CULTURAS").TableName
            Nav_Bar.BindingSource = bs_Dados
            dgv_Pesquisa.DataSource = bs_Dados
            ' RowCount is read after binding, so a search with no matches shows the message and
            ' leaves the focus where it was.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                ' seta foco no retorno de dados
                dgv_Pesquisa.Focus()
            End If
            Call Loading_Fim()
            ' limpa campos dimensionados
            s_Where = String.Empty
            sSql = String.Empty
            sta_Info.Text = "Pronto."

        Catch ex As Exception
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            ' A failed query ends the loading indicator and resets the status text before the
            ' error is reported, so the form is not left in the waiting state.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount > 0 Then
                sta_Info.Text = "Aguarde... Selecionando Dados."
                If dgv_Pesquisa.RowCount > 0 Then
                    sta_Info.Text = "Aguarde... Selecionando Dados."
                    ' The status text is set and the window closes, but the only branch listed
                    ' here runs no code, so nothing is handed back.
                    Select Case frm_Chamou
                        Case "frm_Cereais_Culturas"
                    End Select
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rotina para Selecionar a Cultura conforme Baixa de Dados
    ''' </summary>
    Private Sub Selecionar()
        Try
            If dgv_Pesquisa.RowCount > 0 Then
                sta_Info.Text = "Aguarde... Selecionando Dados."
                ' frm_Chamou must still hold the caller's name at this point; Me.Close below fires
                ' FormClosed, which clears it.
                Select Case frm_Chamou
                    Case "frm_Cereais_Culturas"
                        ' The first cell is the crop code, cast to Long, for the calling form to
                        ' read from Codigo_Pesquisado.
                        Codigo_Pesquisado = CType(dgv_Pesquisa.CurrentRow.Cells(0).Value, Long)
                    Case "frm_Cereais_Lavouras"
                        ' Cells are read by column name, so the grid columns must keep the names
                        ' CD_CULTURA and DS_CULTURA.
                        frm_Cereais_Lavouras.txt_Cultura.Text = CType(dgv_Pesquisa.CurrentRow.Cells("CD_CULTURA").Value, String)
                        frm_Cereais_Lavouras.lbl_Cultura.Text = CType(dgv_Pesquisa.CurrentRow.Cells("DS_CULTURA").Value, String)

                        ' The empty message clears any error shown on the caller's crop field, and
                        ' the TAB moves the focus on from that field.
                        Call Provider_Erro(frm_Principal.ErrorProvider, frm_Cereais_Lavouras.txt_Cultura, "")
                        SendKeys.Send("{TAB}")
                End Select
                Me.Close()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rotina de Alinhamento de Header dos Grids conforme sua Carga de Dados
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            ' Columns(0) is read at load, before any data is bound, so the grid must already have
            ' a column there or the catch reports the error.
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Turning off automatic columns keeps the grid to its designed columns when the result
            ' set is bound.
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#Region "Procedimentos de APOIO"
    ''' <summary>
    ''' Rotina para Colocar Mensagem no Label Correspondente
    ''' </summary>
    ''' <param name="sender">Objeto .NET</param>
    ''' <param name="e">Argumentos do Objeto .NET</param>
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        Try
            ' seta foco no campo
            Call ComFocus(txt_Texto, "", 0)
            ' direciona para o campo conforme selecao
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Cultura."
                Case 1
                    st_Pesquisa.Text = "Nome da Cultura."
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rotina para Limpar as Variaveis Globais Declaradas
    ''' </summary>
    ''' <param name="sender">Objeto .NET</param>
    ''' <param name="e">Argumentos do Objeto .NET</param>
    Private Sub frm_PesqCereais_Culturas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Both shared names are cleared whichever way the window closes, including Escape and
            ' the exit button.
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Private Sub frm_PesqCereais_Culturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' verifica se tecla foi pressionada e chama rotina de pesquisa
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqCereais_Culturas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' verifica tecla digitada e toma providencia
            Select Case Asc(e.KeyChar)
                ' Enter is marked handled here so it does not go on as a typed character; the
                ' search on Enter happens in txt_Texto_KeyDown and the selection in
                ' dgv_Pesquisa_KeyDown.
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' tecla ENTER ?
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' For a code search the character code is passed through Numeros and the
                    ' result becomes the typed key; for a name search Letras returns the key to
                    ' keep.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' A new method choice searches again at once, but only when there is text to search
            ' for.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    ' The method combo is disabled for a code search because that search is always
                    ' an exact match.
                    cmb_Metodo.Enabled = False
                Case Else
                    cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text keeps text typed for one field from being used as a filter on
            ' another.
            txt_Texto.Text = ""
            ' seta foco no texto
            txt_Texto.Focus()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Formatacao do Campo Ao Perder  Foco
    ''' </summary>
    ''' <param name="sender">Objeto .NET</param>
    ''' <param name="e">Argumentos do Objeto .NET</param>
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        Try
            'tira foco do campo
            Call SemFocus(txt_Texto, 1)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Formatar o Titulo da Coluna
    ''' </summary>
    ''' <param name="sender">Objeto .NET</param>
    ''' <param name="e">Argumentos do Objeto .NET</param>
    Private Sub frm_PesqCereais_Culturas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The header is aligned at load, before the first search binds any data.
        Call Alinha_Header()

    End Sub
    Private Sub frm_PesqCereais_Culturas_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Call Carrega_Imagens()
            ' The saved form settings are loaded before the combos are set, and an empty
            ' frm_Chamou falls back to frm_Nome so Selecionar still has a caller to match.
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            ' When the index changes, setting the field first clears txt_Texto through its change
            ' handler, so the method change on the next line finds blank text and starts no
            ' search.
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' envia a tecla de pesquisa para chamar a rotina de pesquisa
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' seleciona cultura
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            ' fecha formulario
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' seleciona cultura ao dar DOUBLE CLICK no Grid
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' The table and the view name are passed to Informacao_Tabelas for the information
            ' display.
            Call Informacao_Tabelas(Me, "TBL_CEREAIS_CULTURAS", "SEL_CEREAIS_CULTURAS")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
