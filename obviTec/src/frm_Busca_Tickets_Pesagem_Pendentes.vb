' Lists weighing tickets with status 1 from the SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA view in a
' grid, reloaded when the form is shown, on each timer tick, and by the refresh and
' pending-weighing buttons. Pesquisar builds the filter, skips the reload when the matching row
' count equals the grid's row count, and otherwise fills a DataSet through OleDb and binds it to
' both the grid and the navigator. Choosing a row puts its first cell in the shared
' Codigo_Pesquisado, sets frm_Nome to "CHAMOU_CADASTRO" and opens
' frm_Cereais_Movimento_Entrada_Saida as an MDI child. The shared frm_Chamou holds the caller's
' name; it is filled from frm_Nome when empty and cleared when the form closes.
Option Explicit On
Option Strict On
Imports System.Data.OleDb

Public Class frm_Busca_Tickets_Pesagem_Pendentes

#Region " Carrega Imagens "
    Private Sub Carrega_Imagens()
        Try
            '***** Barra de Tarefas
            Nav_Bar.ImageList = frm_Principal.img_Menus
            '***** Carrega as Imagens
            btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            btn_Sair.Image = frm_Principal.img_Menus.Images(9)
            btn_Refresh.Image = frm_Principal.img_Menus.Images(43)
            Me.btnPesagemPendente.Image = frm_Principal.img_Menus.Images(52)
        Catch Ex As Exception
            MsgBox(Err.Description)
        End Try
    End Sub
#End Region

#Region " Pesquisar "

    ''' <summary>
    ''' Builds the WHERE filter, compares row counts to avoid needless reloads, then queries and
    ''' rebinds the grid; any exception closes the loading indicator and goes to Trata_Erros.
    ''' </summary>
    Private Sub Pesquisar()
        Try
            If frm_Chamou = "" Then frm_Chamou = frm_Nome

            Dim Sql_Consulta As String = ""
            Dim SqlString As String = ""
            Dim SqlData As New DataSet
            Dim SqlBind As New BindingSource

            Sql_Consulta = "(CD_LANCAMENTO > 0) AND (CD_STATUS = 1)"

            ' AndAlso binds tighter than OrElse, so this reads (main menu caller and toggle off)
            ' or (caller Nothing and toggle on); in VB a String compared with Nothing is also true
            ' when it is empty. For example, opened from the main menu with the toggle off, only
            ' rows whose exit weight is zero or less are listed; turning the toggle on lists every
            ' status-1 row.
            If frm_Chamou = "frm_Principal_Menu_Principal" AndAlso Not btnPesagemPendente.Checked OrElse frm_Chamou = Nothing AndAlso btnPesagemPendente.Checked Then
                ' No leading space is needed because the closing parenthesis of the previous
                ' condition separates the tokens.
                Sql_Consulta += "AND (NR_PESO_SAIDA <= 0)"
            End If

            ' If the database count equals the grid's row count, the grid is left as it is, which
            ' keeps timer ticks from rebuilding it. On the first call an empty result (0 = 0) also
            ' exits here.
            If Funcoes.Busca_Count("SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA", Sql_Consulta) = dgv_Pesquisa.RowCount Then
                Exit Sub
            End If

            ' The whole filter is wrapped in one pair of parentheses, and rows come ordered by
            ' CD_LANCAMENTO.
            SqlString = "SELECT CD_LANCAMENTO, CD_FILIAL, CD_STATUS, DS_STATUS, DT_ENTRADA, CD_ENTIDADE, DS_ENTIDADE, CD_PRODUTO, DS_PRODUTO, NR_PESO_SAIDA, NR_PESO_ENTRADA, NR_SALDO_PESO, DS_PLACA, NR_NFP FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE (" + Sql_Consulta + ")" + " ORDER BY CD_LANCAMENTO"

            sta_Info.Text = "Aguarde... Pesquisando Dados."
            ' Loading_Inicia is matched by Loading_Fim both at the end of this block and in the
            ' Catch, so the indicator is closed even when the query fails.
            Procedures.Loading_Inicia()
            '***** Monta o adaptador 
            Dim SqlAdpter As New OleDbDataAdapter(SqlString, ConexaoBd.CnBanco.ConnectionString)
            '***** Monta o dataset
            SqlAdpter.Fill(SqlData, "SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA")
            ' The grid and the navigator share one BindingSource, so moving in either one moves
            ' the current row of both.
            SqlBind.DataSource = SqlData
            SqlBind.DataMember = SqlData.Tables("SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA").TableName
            Nav_Bar.BindingSource = SqlBind
            dgv_Pesquisa.DataSource = SqlBind
            '***** Muda o Foco
            If dgv_Pesquisa.RowCount > 0 Then
                dgv_Pesquisa.Focus()
            End If
            Procedures.Loading_Fim()
            Sql_Consulta = String.Empty
            SqlString = String.Empty
            sta_Info.Text = "Pronto."
        Catch ex As Exception
            Procedures.Loading_Fim()
            sta_Info.Text = "Pronto."
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

#End Region

#Region " Seleciona "

    Private Sub Selecionar()
        Try
            ' With no rows, CurrentRow would be Nothing, so selection stops here.
            If dgv_Pesquisa.RowCount <= 0 Then Exit Sub
            '***** Seleção Simples
            sta_Info.Text = "Aguarde... Selecionando Dados."
            '***** chama o form
            frm_Cereais_Movimento_Entrada_Saida.Dispose()
            frm_Nome = "CHAMOU_CADASTRO"
            ' The first grid cell is converted to Int64; an empty or non-numeric value throws and
            ' is reported by Trata_Erros.
            Codigo_Pesquisado = CType(dgv_Pesquisa.CurrentRow.Cells(0).Value, Int64)
            Call Procedures.CentraMDIFilho(frm_Principal, frm_Cereais_Movimento_Entrada_Saida, 0L)

        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

#End Region

#Region " Alinha Header "

    ''' <summary>
    ''' Runs at Load, so the first six columns must already exist in the designer or Columns(n)
    ''' throws. With AutoGenerateColumns off, binding does not add a grid column for every query
    ''' field.
    ''' </summary>
    Private Sub Alinha_Header()
        Try
            dgv_Pesquisa.Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            dgv_Pesquisa.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgv_Pesquisa.AutoGenerateColumns = False
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

#End Region

#Region " Eventos do Form "
    Private Sub frm_Busca_Tickets_Pesagem_Pendentes_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Clearing the caller makes the next opening derive it again from frm_Nome.
            frm_Chamou = String.Empty
            MyBase.Dispose()
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

    Private Sub frm_Busca_Tickets_Pesagem_Pendentes_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Keys.Enter (13) and Keys.Escape (27) equal the character codes of those keys, so
            ' Enter is swallowed and Escape closes the form.
            Select Case Asc(e.KeyChar)
                Case Keys.Enter    'Enter
                    e.Handled = True
                Case Keys.Escape    'Esc
                    Me.Close()
                Case Else
            End Select
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

    Private Sub frm_Busca_Tickets_Pesagem_Pendentes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Alinha_Header()
    End Sub

    ''' <summary>
    ''' Images, menu tips and saved settings are loaded first; the caller is set before Pesquisar so
    ''' the filter test sees it.
    ''' </summary>
    Private Sub frm_Busca_Tickets_Pesagem_Pendentes_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            '***** Carrega as imagens
            Call Carrega_Imagens()
            '***** Dicas 
            Call Dicas_BarraMenu(Me, Nav_Bar)
            Call Procedures.Carrega_Configuracoes_Formulario(Me)
            '***** Pesquisar
            If frm_Chamou = "" Then frm_Chamou = frm_Nome
            Me.WindowState = FormWindowState.Maximized
            Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub
#End Region

#Region " Botões da Barra Menu "

    Private Sub btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Call Pesquisar()
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

    Private Sub btn_MultiSelecao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Call Selecionar()
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

    Private Sub btn_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sair.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub

#End Region

#Region " Eventos do DataGridView "
    Private Sub dgv_Pesquisa_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_Pesquisa.DoubleClick
        Call Selecionar()
    End Sub
    ''' <summary>
    ''' Enter in the grid opens the current row, the same as a double-click.
    ''' </summary>
    Private Sub dgv_Pesquisa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgv_Pesquisa.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Call Selecionar()
            End If
        Catch ex As Exception
            Call Trata_Erros _
            (ex.Message + vbNewLine + _
            "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name _
            , Name)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Each tick runs a new search; the count check in Pesquisar leaves the grid alone when the
    ''' count has not changed.
    ''' </summary>
    Private Sub time_Pendencias_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles time_Pendencias.Tick
        Call Pesquisar()

    End Sub

    Private Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        Call Pesquisar()
    End Sub

    ''' <summary>
    ''' Flips the checked state by hand and searches again, so the pending-exit-weight filter is
    ''' added or removed at once.
    ''' </summary>
    Private Sub btnPesagemPendente_Click(sender As Object, e As EventArgs) Handles btnPesagemPendente.Click
        If btnPesagemPendente.Checked Then
            btnPesagemPendente.Checked = False

        ElseIf Not btnPesagemPendente.Checked Then
            btnPesagemPendente.Checked = True

        End If
        Call Pesquisar()
    End Sub
End Class
