Imports System.Data.OleDb


''' <summary>
''' Search window for grain varieties. Pesquisar lists rows from a view, and Selecionar either
''' stores the chosen code or writes code and description into one of several calling forms. The
''' caller is identified by frm_Chamou, which Shown fills from frm_Nome when empty and FormClosed
''' empties again.
''' </summary>
Public Class frm_PesqCereais_Variedades
    ''' <summary>
    ''' Rotina de carga de Imagens e Icones nos botoes da tela
    ''' </summary>
    Private Sub Carrega_Imagens()
        ' Button pictures are taken by index from frm_Principal.img_Menus, and Nav_Bar gets the
        ' whole list. A bad index stops at that line and is shown through Err.Description rather
        ' than Trata_Erros.
        Try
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
        ' Queries DBO.SEL_CEREAIS_VARIEDADES with at most one filter, on code or description,
        ' sorted by code. The result is bound to the grid and Nav_Bar through a BindingSource
        ' created anew on each call.
        Try
            ' dimensiona String de Selecao de Dados
            Dim s_Where As String
            Dim sSql As String
            Dim s_Parametro As Object = Nothing
            Dim ds_Pesquisar As New DataSet
            Dim bs_Dados As New BindingSource
            ' texto em branco lista todos os registros
            s_Where = "(CD_VARIEDADE > 0)"
            ' The positive-code condition always heads the WHERE, so any filter joins with " AND".
            ' Empty or all-space text keeps just that condition and returns every variety with a
            ' positive code.
            If Trim(txt_Texto.Text) <> "" Then
                ' Only indexes 0 and 1 add a clause; any other index leaves s_Parametro Nothing
                ' and the search unfiltered.
                Select Case cmb_Campos.SelectedIndex
                    Case 0
                        ' codigo sempre pesquisa pelo valor exato
                        s_Where = s_Where & " AND (CD_VARIEDADE = ?)"
                        ' Exact match on the number: "42" gives "(CD_VARIEDADE > 0) AND
                        ' (CD_VARIEDADE = ?)" with 42. Non-numeric text throws in CLng, before
                        ' Loading_Inicia runs, and the Catch takes over.
                        s_Parametro = CLng(txt_Texto.Text)
                    Case 1
                        ' Method 0 anchors the text at the start ("ab" gives "ab%"), and any other
                        ' method matches it anywhere ("%ab%"). The text goes in untrimmed.
                        If cmb_Metodo.SelectedIndex = 0 Then
                            s_Where = s_Where & " AND (DS_VARIEDADE Like ?)"
                            s_Parametro = txt_Texto.Text & "%"
                        Else
                            s_Where = s_Where & " AND (DS_VARIEDADE Like ?)"
                            s_Parametro = "%" & txt_Texto.Text & "%"
                        End If
                End Select
            End If
            ' implementa "Select" para localizar os dados no BD
            sSql = "SELECT CD_VARIEDADE, DS_VARIEDADE, DS_MATERIAL FROM DBO.SEL_CEREAIS_VARIEDADES WHERE (" & s_Where & ") ORDER BY CD_VARIEDADE"
            ' Status text and Loading_Inicia are set only once the SQL is built. Both exits of the
            ' Try restore the status and call Loading_Fim.
            sta_Info.Text = "Aguarde... Pesquisando Dados."
            Call Loading_Inicia()
            ' Fill opens and closes a connection built from CnBanco.ConnectionString for this
            ' single query.
            Dim Da_Dados As New OleDbDataAdapter(sSql, CnBanco.ConnectionString)
            ' OLE DB placeholders are positional, so "@P1" is only a label. Adding the value only
            ' when one exists keeps the number of parameters equal to the number of "?" in the
            ' WHERE.
            If s_Parametro IsNot Nothing Then
                Da_Dados.SelectCommand.Parameters.AddWithValue("@P1", s_Parametro)
            End If
            ' preenche dados
            Da_Dados.Fill(ds_Pesquisar, "SEL_CEREAIS_VARIEDADES")
            ' define dados do cursor
            bs_Dados.DataSource = ds_Pesquisar
            ' Pointing the DataMember at the table filled above ties the BindingSource to that
            ' DataTable.
            bs_Dados.DataMember = ds_Pesquisar.Tables("SEL_CEREAIS_VARIEDADES").TableName
            Nav_Bar.BindingSource = bs_Dados
            dgv_Pesquisa.DataSource = bs_Dados
            ' Counted after binding. No rows shows the message and leaves focus in place;
            ' otherwise focus goes to the grid, ready for Enter or a double-click.
            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", vbInformation, My.Application.Info.Title)
            Else
                ' seta foco no retorno de dados
                dgv_Pesquisa.Focus()
            End If
            Call Loading_Fim()
            sta_Info.Text = "Pronto."

        Catch ex As Exception
            ' Also reached when CLng fails, before Loading_Inicia was called. Loading_Fim and the
            ' status reset run anyway, then Trata_Erros reports the message and method name.
            Call Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Rotina para devolver o registro escolhido a tela que chamou a pesquisa
    ''' </summary>
    Private Sub Selecionar()
        ' Does nothing while the grid is empty. "frm_Cereais_Variedades" receives the code in
        ' Codigo_Pesquisado. "frm_Lotes", "frm_Rel_Agricola" and "frm_Rel_Agricola_OLD" receive
        ' the code in txt_Variedade and the description in lbl_Variedade. For any other caller
        ' name nothing is written, but the form still closes.
        Try
            If dgv_Pesquisa.RowCount > 0 Then
                sta_Info.Text = "Aguarde... Selecionando Dados."
                Select Case frm_Chamou
                    Case "frm_Cereais_Variedades"
                        Codigo_Pesquisado = CType(dgv_Pesquisa.CurrentRow.Cells("CD_VARIEDADE").Value, Long)
                    Case "frm_Lotes"
                        ' The code cell is converted to text for the caller's box, so a value of
                        ' 17 becomes "17". A value that cannot become a String throws, and the
                        ' Catch keeps the form open.
                        frm_Lotes.txt_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("CD_VARIEDADE").Value, String)
                        frm_Lotes.lbl_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("DS_VARIEDADE").Value, String)
                        ' Provider_Erro is called with frm_Principal.ErrorProvider, the box just
                        ' filled and an empty text. A TAB keystroke is then sent through SendKeys
                        ' before Me.Close below.
                        Call Provider_Erro(frm_Principal.ErrorProvider, frm_Lotes.txt_Variedade, "")
                        SendKeys.Send("{TAB}")
                    Case "frm_Rel_Agricola"
                        ' Same handoff as for frm_Lotes, targeting the controls of
                        ' frm_Rel_Agricola.
                        frm_Rel_Agricola.txt_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("CD_VARIEDADE").Value, String)
                        frm_Rel_Agricola.lbl_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("DS_VARIEDADE").Value, String)
                        Call Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola.txt_Variedade, "")
                        SendKeys.Send("{TAB}")
                    Case "frm_Rel_Agricola_OLD"
                        ' Same handoff again, for frm_Rel_Agricola_OLD.
                        frm_Rel_Agricola_OLD.txt_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("CD_VARIEDADE").Value, String)
                        frm_Rel_Agricola_OLD.lbl_Variedade.Text = CType(dgv_Pesquisa.CurrentRow.Cells("DS_VARIEDADE").Value, String)
                        Call Provider_Erro(frm_Principal.ErrorProvider, frm_Rel_Agricola_OLD.txt_Variedade, "")
                        SendKeys.Send("{TAB}")
                End Select
                ' Comes after the Select Case because FormClosed, which runs on closing, empties
                ' frm_Chamou.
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
            ' Runs from Load, before the first DataSource assignment. Disabling
            ' AutoGenerateColumns then keeps the grid's existing columns rather than adding one
            ' per query field. Columns(0) must exist at this point, or the error goes to
            ' Trata_Erros.
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#Region "Procedimentos de APOIO"
    Private Sub txt_Texto_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.GotFocus
        ' ComFocus runs on each entry into the box, and st_Pesquisa then names the field that
        ' cmb_Campos has selected.
        Try
            ' seta foco no campo
            Call ComFocus(txt_Texto, "", 0)
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    st_Pesquisa.Text = "Código da Variedade."
                Case 1
                    st_Pesquisa.Text = "Descrição da Variedade."
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqCereais_Variedades_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Emptying the shared names on every close means the next search form opened starts
        ' without this caller, whichever way this one was closed.
        Try
            ' limpa as variaveis globais da chamada
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    Private Sub frm_PesqCereais_Variedades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Only the key code stored in Cd_Pesquisar, pressed without Shift, starts Pesquisar.
        ' Handled is left False, so the key is not consumed.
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
    Private Sub frm_PesqCereais_Variedades_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter (13) is marked handled and goes no further. Esc (27) closes the form without
            ' selecting, so the caller's fields and Codigo_Pesquisado stay as they were.
            Select Case Asc(e.KeyChar)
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
        ' Enter in the text box searches with the field and method selected at that moment.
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
            ' Filters each keystroke by field. The code field turns the character into its integer
            ' code for Numeros and converts the result back. The description field passes it to
            ' Letras. The returned character replaces the one typed.
            Select Case cmb_Campos.SelectedIndex
                Case 0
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
            ' A method change reruns the search only when there is text. During Shown the text was
            ' just cleared by the cmb_Campos handler, so no query runs on opening.
            If Trim(txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            ' The code field is always an exact match, so the method combo is disabled for it and
            ' enabled for the description.
            Select Case cmb_Campos.SelectedIndex
                Case 0
                    cmb_Metodo.Enabled = False
                Case 1
                    cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text on each field change stops a description from reaching the CLng
            ' conversion of the code field.
            txt_Texto.Text = ""
            ' seta foco no texto
            txt_Texto.Focus()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_Texto.LostFocus
        ' Counterpart of ComFocus in GotFocus. It also runs when Pesquisar moves focus to the
        ' grid.
        Try
            'tira foco do campo
            Call SemFocus(txt_Texto, 1)

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub frm_PesqCereais_Variedades_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Must run before Shown and before any binding, so that column generation is already off
        ' when data first arrives.
        Call Alinha_Header()

    End Sub
    Private Sub frm_PesqCereais_Variedades_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Visual setup comes first. Then frm_Chamou falls back to frm_Nome when empty, and the
        ' starting field and method are taken from Codigo_Campo and X_Metodo. Setting cmb_Campos
        ' clears the text, so the cmb_Metodo change that follows triggers no search. An
        ' out-of-range index throws and skips the remaining steps.
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            cmb_Campos.SelectedIndex = Codigo_Campo
            cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        ' Wraps the key name from Busca_Descricao_Tecla in braces, the SendKeys form for a named
        ' key. The keystroke then goes through the form's KeyDown, so clicking and pressing the
        ' key reach Pesquisar the same way.
        Try
            ' envia a tecla de pesquisa para chamar a rotina de pesquisa
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Same selection as a double-click or Enter on the grid.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        ' Closing also runs FormClosed, which empties the caller variables.
        Try
            ' fecha formulario
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' There is no Try here; Selecionar handles its own errors.
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' Enter on the grid selects the current row. After a non-empty search, focus is
            ' already here.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Gives Informacao_Tabelas the base table and the view this form queries.
            Call Informacao_Tabelas(Me, "TBL_CEREAIS_VARIEDADES", "SEL_CEREAIS_VARIEDADES")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub
End Class
