' Searches the SEL_FORMULARIOS view by form code, description or screen name and shows the
' matching rows in a grid. The grid and the navigation bar share one BindingSource. When a row is
' chosen, its code goes back to the caller through the shared variable Codigo_Pesquisado and the
' form closes. On Shown, the form loads images, tips and saved settings, then restores the field
' and method choices from the shared Codigo_Campo and X_Metodo. Changing the method combo,
' pressing Enter in the text box or pressing the search key runs Pesquisar. Where results go
' depends on frm_Chamou, which is filled from frm_Nome when empty and cleared with frm_Nome on
' close.
Imports System.Data.OleDb
Public Class frm_PesqFormularios
    'Carrega Imagens dos Botões
    Private Sub Carrega_Imagens()
        Try
            ' The images come from the main form's shared image list by position, so reordering
            ' that list changes the icon on every button here.
            Me.Nav_Bar.ImageList = frm_Principal.img_Menus
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_MultiSelecao.Image = frm_Principal.img_Menus.Images(11)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            ' Unlike the other handlers, this one shows the legacy Err.Description in a plain
            ' message box instead of passing the error to Trata_Erros.
            MsgBox(Err.Description)
        End Try
    End Sub
    'Realiza Pesquisas no Banco de Dados
    Private Sub Pesquisar()
        Try
            'Proteção contra chamada dessa função sem passar por Sobreescrever
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            Dim Dr_Sql, Ds_Sql5 As String
            Dim Ds_Sql As New DataSet
            Dim Bs_SQL As New BindingSource
            ' Stays Nothing when there is no filter, and the parameter is only added to the
            ' command when this is set.
            Dim Vl_Parametro As String = Nothing
            'Monta Instrução de Pesquisa
            Dr_Sql = "(CD_FORMULARIO > 0)"
            ' Blank or all-space text skips every filter and lists all forms with a code above
            ' zero.
            If Trim(Me.txt_Texto.Text) <> "" Then
                Select Case Me.cmb_Campos.SelectedIndex
                    'Pelo Código do Formulário
                    Case 0
                        ' The text goes through unchanged and is compared for equality, while
                        ' txt_Texto_KeyPress limits typing in this field through Numeros.
                        Dr_Sql = Dr_Sql & " AND (CD_FORMULARIO = ?)"
                        Vl_Parametro = Me.txt_Texto.Text
                        'Pela Descrição do Formulário
                    Case 1
                        ' Method index 0 is a prefix match, so "CAD" becomes "CAD%". Any other
                        ' index matches anywhere, so "CAD" becomes "%CAD%".
                        If Me.cmb_Metodo.SelectedIndex = 0 Then
                            Dr_Sql = Dr_Sql & " AND (DS_FORMULARIO Like ?)"
                            Vl_Parametro = Me.txt_Texto.Text & "%"
                        Else
                            Dr_Sql = Dr_Sql & " AND (DS_FORMULARIO Like ?)"
                            Vl_Parametro = "%" & Me.txt_Texto.Text & "%"
                        End If
                        'Pela Tela do Formulário
                    Case 2
                        If Me.cmb_Metodo.SelectedIndex = 0 Then
                            Dr_Sql = Dr_Sql & " AND (DS_NOMEFORM Like ?)"
                            Vl_Parametro = Me.txt_Texto.Text & "%"
                        Else
                            Dr_Sql = Dr_Sql & " AND (DS_NOMEFORM Like ?)"
                            Vl_Parametro = "%" & Me.txt_Texto.Text & "%"
                        End If
                End Select
            End If
            'Executa Instrução no Banco de Dados
            Ds_Sql5 = "SELECT CD_FORMULARIO, DS_FORMULARIO, DS_NOMEFORM " &
             "FROM DBO.SEL_FORMULARIOS " &
             "WHERE " & "(" & Dr_Sql & ") " &
             "ORDER BY CD_FORMULARIO"
            'Atualiza Barra de Status
            Me.sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Inicia is paired with Loading_Fim on both the success path and the Catch
            ' path, so the loading indicator is always closed again.
            Loading_Inicia()
            'Define Conexão com Banco de Dados
            Dim cmd5 As New System.Data.OleDb.OleDbDataAdapter(Ds_Sql5, ConexaoBd.CnBanco.ConnectionString)
            If Vl_Parametro IsNot Nothing Then
                cmd5.SelectCommand.Parameters.AddWithValue("?", Vl_Parametro)
            End If
            'Fill Datasets with command adapter
            cmd5.Fill(Ds_Sql, "SEL_FORMULARIOS")
            'Transfere dados na grade de pesquisa
            Bs_SQL.DataSource = Ds_Sql
            Bs_SQL.DataMember = Ds_Sql.Tables("SEL_FORMULARIOS").TableName
            ' Binding the navigation bar and the grid to the same BindingSource keeps their
            ' current record in step.
            Me.Nav_Bar.BindingSource = Bs_SQL
            Me.dgv_Pesquisa.DataSource = Bs_SQL
            ' RowCount is read after binding. Zero rows shows a warning, and any rows move focus
            ' to the grid so Enter can select at once.
            If Me.dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & _
                       Chr(13) & "Verifique seus Critérios de Pesquisa.", _
                        MsgBoxStyle.Information, My.Application.Info.Title)
            Else
                Me.dgv_Pesquisa.Focus()
            End If
            Loading_Fim()
            'Limpa Memória
            Dr_Sql = String.Empty
            Ds_Sql5 = String.Empty
            'Atualiza Barra de Status
            Me.sta_Info.Text = "Pronto."
        Catch ex As Exception
            ' Resets the loading indicator and the status bar before reporting, so the form is not
            ' left showing "Aguarde...".
            Loading_Fim()
            Me.sta_Info.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbCrLf & _
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Monta Multi Seleção
    Private Sub Multi_Selecao()
        Try
            Dim Li_Rows As Int32 = 0
            'Sai se não localizou nada na pesquisa
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            'Atualiza Barra de Status
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            'Sai se não localizou nada na pesquisa
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            'Atualiza Barra de Status
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            'escolhe local para gravação das informações
            Select Case frm_Chamou
                Case "frm_Rel_Materiais"
                    For Li_Rows = 0 To Me.dgv_Pesquisa.RowCount - 1 Step 1
                        If Me.dgv_Pesquisa.Rows(Li_Rows).Selected = True Then

                        End If
                    Next
            End Select
            ' The form closes for every value of frm_Chamou once the grid has rows.
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Seleciona Dados da Pesquisa
    Private Sub Selecionar()
        Try
            'Sai se não localizou nada na pesquisa
            If Me.dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            'Atualiza Barra de Status
            Me.sta_Info.Text = "Aguarde... Selecionando Dados."
            ' Only the caller "frm_Formularios" gets a value. For any other caller the form still
            ' closes but hands nothing back.
            Select Case frm_Chamou
                Case "frm_Formularios"
                    ' CurrentRow is the grid's focused row, so one code is returned even when
                    ' several rows are selected.
                    Codigo_Pesquisado = Me.dgv_Pesquisa.CurrentRow.Cells("CD_FORMULARIO").Value
            End Select
            'Sai do Formulário
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Alinha Headers da Grade
    Private Sub Alinha_Header()
        Try
            ' This runs at Load, before any data is bound. If the grid has no column yet,
            ' Columns(0) throws and Trata_Erros reports it.
            Me.dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Me.dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                           "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_GotFocus(sender As Object, e As EventArgs) Handles txt_Texto.GotFocus
        Try
            Call ComFocus(Me.txt_Texto, "", 0)
            ' The status hint follows the chosen search field, and field indexes 0, 1 and 2 match
            ' the cases in Pesquisar.
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0
                    Me.st_Pesquisa.Text = "Código do Formulário."
                Case 1
                    Me.st_Pesquisa.Text = "Nome da Tela."
                Case 2
                    Me.st_Pesquisa.Text = "Nome do Formulário na Aplicação."
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFormularios_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            'Libera Variáveis Públicas
            frm_Nome = String.Empty
            frm_Chamou = String.Empty
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                           "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFormularios_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Runs only for the shared search key with Shift not pressed. e.Shift is Boolean, so
            ' comparing it to 0 tests for False.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    Private Sub frm_PesqFormularios_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Character 13 is Enter and is marked handled so it goes no further. Character 27 is
            ' Escape and closes the form.
            Dim Ch As Integer = Asc(e.KeyChar)
            Select Case Ch
                Case 13
                    e.Handled = True
                Case 27
                    Me.Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                          "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Texto.KeyDown
        Try
            ' Enter in the text box searches directly, separate from the form-level search key.
            If e.KeyCode = Keys.Enter Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                          "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Texto.KeyPress
        Try
            'Aceita somente valores positivos
            Select Case Me.cmb_Campos.SelectedIndex
                Case 0
                    ' Field 0 passes each character code through Numeros and turns the result back
                    ' into a character. Field 1 filters through Letras, and field 2 accepts any
                    ' key.
                    e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
                Case 1
                    e.KeyChar = Letras(e.KeyChar)
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                       "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Metodo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Metodo.SelectedIndexChanged
        Try
            ' Changing the method only searches again when there is text, since a blank search
            ' would list everything.
            If Trim(Me.txt_Texto.Text) <> "" Then
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                       "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub cmb_Campos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Campos.SelectedIndexChanged
        Try
            Select Case Me.cmb_Campos.SelectedIndex
                'Seleção pelo Código
                Case 0
                    ' Code searches use exact equality, so the prefix/contains method does not
                    ' apply and is disabled.
                    Me.cmb_Metodo.Enabled = False
                Case Else
                    Me.cmb_Metodo.Enabled = True
            End Select
            ' Clearing the text does not start a search. The user has to enter new text for the
            ' newly chosen field.
            Me.txt_Texto.Text = ""
            Me.txt_Texto.Focus()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                      "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub txt_Texto_LostFocus(sender As Object, e As EventArgs) Handles txt_Texto.LostFocus
        Try
            Call SemFocus(Me.txt_Texto, 1)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub frm_PesqFormularios_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Alinha Headers da Grade
        Call Me.Alinha_Header()
    End Sub
    Private Sub frm_PesqFormularios_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            'Prepara Interface
            Call Me.Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Me.Nav_Bar)
            ' Saved settings load before the combo indexes are set below, so the restored choices
            ' are applied last.
            Call Carrega_Configuracoes_Formulario(Me)
            'Proteção contra chamada dessa função sem passar por Sobreescrever
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            ' Setting SelectedIndex fires cmb_Campos_SelectedIndexChanged, which clears and
            ' focuses the text. Setting cmb_Metodo then finds empty text and does not search.
            Me.cmb_Campos.SelectedIndex = Codigo_Campo
            Me.cmb_Metodo.SelectedIndex = Convert.ToInt32(X_Metodo)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf &
                            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Chama rotinas
    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            'Pesquisar - F5
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                           "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
    'Chama rotinas
    Private Sub btn_MultiSelecao_Click(sender As Object, e As EventArgs) Handles btn_MultiSelecao.Click
        Try
            ' Runs Selecionar, the same routine used by double-click and Enter on the grid.
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                                "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Chama rotinas
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            Call Me.Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                           "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    Private Sub dgv_Pesquisa_DoubleClick(sender As Object, e As EventArgs) Handles dgv_Pesquisa.DoubleClick
        ' This handler has no Try of its own and relies on the error handling inside Selecionar.
        Call Selecionar()
    End Sub
    Private Sub dgv_Pesquisa_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            ' Enter on the grid selects the focused row, matching the focus move that Pesquisar
            ' makes when rows are found.
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                          "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
    'Chama Rotinas de Ajuda
    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Passes both the table name and the view name that this form searches.
            Call Informacao_Tabelas(Me, "TBL_FORMULARIOS", "SEL_FORMULARIOS")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & _
                           "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
End Class
