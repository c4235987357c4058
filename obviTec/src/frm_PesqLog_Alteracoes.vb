' Lists the change-log entries recorded for the record open in the form that called this one,
' newest first. When the form is shown it loads button images, menu hints and saved form settings,
' then runs Pesquisar. Pesquisar maps the caller's name to a log table name and that form's key
' label, limits rows to the current database, fills a DataSet from SEL_LOG and binds it through
' one BindingSource to both the navigator and the grid. The caller is read from the shared
' frm_Chamou, falling back to frm_Nome, so one of them must be set before this form is shown; both
' are cleared on close.
Imports System.Windows.Forms
Imports nMivorio_NFe.Funcoes
Imports nMivorio_NFe.Procedures

Public Class frm_PesqLog_Alteracoes
#Region "Procedimentos de Fumções do Sistema"

    ''' <summary>
    ''' Uses the main form's image list by fixed index, so images 3, 7, 8 and 9 must exist there; a
    ''' shorter list throws and is reported through Trata_Erros.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Nav_Bar.ImageList = frm_Principal.img_Menus
            btn_Pesquisar.Image = frm_Principal.img_Menus.Images(3)
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        Catch ex As Exception
            ' Every handler reports errors the same way: the message, the current method name
            ' taken by reflection, and this form's name.
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub Pesquisar()
        Try
            ' Stops before building any query when the log database flag is off.
            If X_Database_Log = False Then
                MsgBox("Banco de Dados de Log não Localizado!" & vbNewLine & "[Contate o Administrador do Sistema].", vbExclamation + vbOKOnly, My.Application.Info.Title)
                Exit Sub
            End If

            ' Repeats the fallback done in Shown so that a search started from KeyDown still finds
            ' the caller.
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            Dim X_Pesquisa As String = ""

            Dim DsPesquisa As New DataSet
            Dim Bds_Pesquisa As New BindingSource

            ' Each case reads the key label of the caller's default form instance, so that form
            ' must still be open with a record loaded. An empty label leaves the clause ending in
            ' "= )", and the query text is no longer valid. For example, with lbl_Cod "15" the
            ' aircraft case gives (DS_TABELA = 'TBL_AVIACAO_AERONAVE') AND (CD_CHAVE_TABELA = 15).
            Select Case frm_Chamou
                Case "frm_Aviacao_Aeronave"
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_AERONAVE') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Aeronave.lbl_Cod.Text & ")"
                Case "frm_Aviacao_Cultura"
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_CULTURAS') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Cultura.lbl_Cod.Text & ")"
                Case "frm_Aviacao_Equipes"
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_EQUIPES') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Equipes.lbl_Cod.Text & ")"
                Case "frm_Aviacao_Relatorio_Aplicacao"
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_RELATORIO_APLICACAO') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Relatorio_Aplicacao.lbl_Cod.Text & ")"
                Case "frm_Aviacao_Relatorio_Aplicacao_Hora_Voo"
                    ' This caller keeps its key in lbl_ID rather than lbl_Cod.
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Relatorio_Aplicacao_Hora_Voo.lbl_ID.Text & ")"
                Case "frm_Aviacao_Tipo_Servico"
                    X_Pesquisa = "(DS_TABELA = 'TBL_AVIACAO_TIPO_SERVICO') AND (CD_CHAVE_TABELA = " & frm_Aviacao_Tipo_Servico.lbl_Cod.Text & ")"
                Case "frm_Carteira"
                    X_Pesquisa = "(DS_TABELA = 'TBL_FINANCEIRO_CARTEIRA') AND (CD_CHAVE_TABELA = " & frm_Carteira.lbl_Cod.Text & ")"
                Case "frm_Cereais_Areas"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_AREAS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Areas.lbl_Cod.Text & ")"
                Case "frm_Cereais_Classes"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_CLASSES') AND (CD_CHAVE_TABELA = " & frm_Cereais_Classes.lbl_Cod.Text & ")"
                Case "frm_Cereais_Culturas"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_CULTURAS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Culturas.lbl_Cod.Text & ")"
                Case "frm_Cereais_Lavouras"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_LAVOURAS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Lavouras.lbl_Cod.Text & ")"
                Case "frm_Cereais_Movimento_Entrada_Saida"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA') AND (CD_CHAVE_TABELA = " & frm_Cereais_Movimento_Entrada_Saida.lbl_Cod.Text & ")"
                Case "frm_Cereais_Operacoes"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_OPERACOES') AND (CD_CHAVE_TABELA = " & frm_Cereais_Operacoes.lbl_Cod.Text & ")"
                Case "frm_Cereais_PH"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_PH') AND (CD_CHAVE_TABELA = " & frm_Cereais_PH.lbl_Cod.Text & ")"
                Case "frm_Cereais_Safras"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_SAFRAS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Safras.lbl_Cod.Text & ")"
                Case "frm_Cereais_Silos"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_SILOS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Silos.lbl_Cod.Text & ")"
                Case "frm_Cereais_Tabela_Descontos"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_TABELAS_DESCONTOS') AND (CD_CHAVE_TABELA = " & frm_Cereais_Tabela_Descontos.lbl_Cod.Text & ")"
                Case "frm_Cereais_Transferencia_Produtor"
                    X_Pesquisa = "(DS_TABELA = 'TBL_TRANSFERENCIA_PRODUTORES') AND (CD_CHAVE_TABELA = " & frm_Cereais_Transferencia_Produtor.lbl_Cod.Text & ")"
                Case "frm_Cereais_Variedades"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_VARIEDADES') AND (CD_CHAVE_TABELA = " & frm_Cereais_Variedades.lbl_Cod.Text & ")"
                Case "frm_Clientes"
                    X_Pesquisa = "(DS_TABELA = 'TBL_ENTIDADES') AND (CD_CHAVE_TABELA = " & frm_Clientes.lbl_Cod.Text & ")"
                Case "frm_Formularios"
                    X_Pesquisa = "(DS_TABELA = 'TBL_FORMULARIOS') AND (CD_CHAVE_TABELA = " & frm_Formularios.lbl_Cod.Text & ")"
                Case "frm_Lotes"
                    X_Pesquisa = "(DS_TABELA = 'TBL_LOTES') AND (CD_CHAVE_TABELA = " & frm_Lotes.lbl_Cod.Text & ")"
                Case "frm_Materiais_Marca"
                    X_Pesquisa = "(DS_TABELA = 'TBL_MATERIAIS_MARCA') AND (CD_CHAVE_TABELA = " & frm_Materiais_Marca.lbl_Cod.Text & ")"
                Case "frm_Melhoria_PH"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_PH_ITENS') AND (CD_CHAVE_TABELA = " & frm_Melhoria_PH.lbl_Cod.Text & ")"
                ' Shares the log table of frm_Cereais_Movimento_Entrada_Saida, so both callers see
                ' the same entries for a given key.
                Case "frm_Cereais_Manutencao_Movimento_Entrada_Saida"
                    X_Pesquisa = "(DS_TABELA = 'TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA') AND (CD_CHAVE_TABELA = " & frm_Cereais_Manutencao_Movimento_Entrada_Saida.lbl_Cod.Text & ")"
                Case "frmClientesInscricoesProdutor"
                    ' No key filter here, so every entry for this table in the current database is
                    ' listed.
                    X_Pesquisa = "(DS_TABELA = 'TBL_CLIENTES_INSCRICOES_PRODUTOR')"
            End Select

            ' Any caller name not matched above leaves the filter empty and lands here.
            If X_Pesquisa = "" Then
                MsgBox("LOG DE ALTERAÇÕES NÃO HABILITADO PARA ESSE MÓDULO!", vbExclamation + vbOKOnly, My.Application.Info.Title)
                Exit Sub
            End If

            ' Doubling apostrophes keeps the database name inside the SQL literal, e.g. A'B
            ' becomes 'A''B'. The clause confines results to entries written from the database
            ' currently connected.
            X_Pesquisa = X_Pesquisa & " And (DS_DATABASE_LOG = '" & Replace(CnBanco.DefaultDatabase, "'", "''") & "')"

            ' Sorting by CD_LOG descending puts the highest log code first.
            Dim X_Sql As String = "SELECT * FROM DBO.SEL_LOG WHERE (" & X_Pesquisa & ") ORDER BY CD_LOG DESC"

            st_Pesquisa.Text = "Aguarde... Pesquisando Dados."
            ' Lets the status label repaint before the query blocks the UI thread.
            Application.DoEvents()

            ' Loading_Inicia is paired with Loading_Fim both after the results and in the Catch,
            ' so the indicator is ended on either path.
            Call Loading_Inicia()
            ' The next lines expect a table named SEL_LOG in DsPesquisa after this call.
            Call Set_Data_Pesquisa(X_Sql, DsPesquisa, "SEL_LOG", 1)

            ' A single BindingSource feeds both the navigator and the grid, so moving through
            ' records in one keeps the other in step.
            Bds_Pesquisa.DataSource = DsPesquisa
            Bds_Pesquisa.DataMember = DsPesquisa.Tables("SEL_LOG").TableName
            Nav_Bar.BindingSource = Bds_Pesquisa
            dgv_Pesquisa.DataSource = Bds_Pesquisa

            If dgv_Pesquisa.RowCount = 0 Then
                MsgBox("Nenhum Registro Localizado." & Chr(13) & "Verifique seus Critérios de Pesquisa.", vbInformation + vbOKOnly, My.Application.Info.Title)
            Else
                dgv_Pesquisa.Focus()

                For x As Integer = 0 To dgv_Pesquisa.RowCount - 1
                    ' The test is case-insensitive because the field name is upper-cased first, so
                    ' a field such as ds_senha_usuario matches. Writing to the cells replaces both
                    ' the old and new values in the bound in-memory rows; nothing is saved back by
                    ' this form.
                    If dgv_Pesquisa.Rows(x).Cells("DS_CAMPO").Value.ToString.ToUpper.IndexOf("SENHA") >= 0 Then
                        dgv_Pesquisa.Rows(x).Cells("DS_DADOS_ANTERIORES").Value = "******"
                        dgv_Pesquisa.Rows(x).Cells("DS_DADOS_ATUAIS").Value = "******"
                    End If
                Next

            End If

            Call Loading_Fim()

            X_Pesquisa = String.Empty
            Dim X_Order = String.Empty

            st_Pesquisa.Text = "Pronto."

        Catch ex As Exception
            ' Resets the indicator and the status so a failed query does not leave the form
            ' looking busy.
            Call Loading_Fim()
            st_Pesquisa.Text = "Pronto."
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub Multi_Selecao()
        Try
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            st_Pesquisa.Text = "Aguarde... Selecionando Dados."

            Select Case frm_Chamou
                Case ""
            End Select

            Close()
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub Alinha_Header()
        Try
            ' Runs from Load, before any data is bound, so CD_CHAVE_TABELA must already be a
            ' designer column. With AutoGenerateColumns off, binding adds no columns, and the
            ' masking loop relies on the designer also defining DS_CAMPO, DS_DADOS_ANTERIORES and
            ' DS_DADOS_ATUAIS.
            dgv_Pesquisa.Columns("CD_CHAVE_TABELA").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub
#End Region

#Region "Trata_Eventos_Formulário"
    ''' <summary>
    ''' Clears the shared caller names so the next opening of this form does not reuse a stale
    ''' caller.
    ''' </summary>
    Private Sub frm_PesqLog_Alteracoes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            frm_Nome = String.Empty
            frm_Chamou = String.Empty

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqLog_Alteracoes_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' e.Shift = 0 holds only when Shift is not pressed, so Shift plus the search key does
            ' nothing here.
            If e.KeyCode = Cd_Pesquisar And e.Shift = 0 Then
                e.Handled = False
                Call Pesquisar()
            End If
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqLog_Alteracoes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            ' Enter (13) and Escape (27) match the character codes of those keys. Enter is
            ' swallowed, and Escape closes the form.
            Select Case Asc(e.KeyChar)
                Case Keys.Enter
                    e.Handled = True
                Case Keys.Escape
                    Close()
            End Select
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub frm_PesqLog_Alteracoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call Alinha_Header()
    End Sub

    ''' <summary>
    ''' Work is done on Shown rather than Load, so the form is already visible when Pesquisar shows
    ''' its status text and any message boxes.
    ''' </summary>
    Private Sub frm_PesqLog_Alteracoes_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Try
            Call Carrega_Imagens()
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Carrega_Configuracoes_Formulario(Me)

            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            Call Pesquisar()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Pesquisar_Click(sender As Object, e As EventArgs) Handles btn_Pesquisar.Click
        Try
            ' Sends the search key's name, wrapped in braces as SendKeys expects, so the button
            ' goes through the same KeyDown path as the keyboard shortcut.
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Pesquisar) & "}")
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try

            Close()

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try

            ' Passes the log table and the SEL_LOG source that the grid is filled from.
            Call Informacao_Tabelas(Me, "TBL_LOG", "SEL_LOG")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub dgv_Pesquisa_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgv_Pesquisa.CellFormatting
    End Sub

#End Region


End Class
