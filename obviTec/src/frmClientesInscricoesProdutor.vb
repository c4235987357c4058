' Maintains the producer registration entries of one customer. The constructor loads the customer
' header, fills the grid with that customer's entries and opens the form in add mode.
' Double-clicking a row calls Localizar, which fills the panel fields from the database and
' switches to view mode. Novo, Alterar, Gravar, Excluir and Cancelar move between add, edit and
' view modes, and ControlarBotoes applies each mode by toggling toolbar buttons and fields. The
' enabled state of btnEditar doubles as the unsaved-work flag: it is False in add and edit modes.
' City, CEP and registration checks run in Validating handlers that record errors on the main
' form's ErrorProvider, which ValidarDadosInformados then inspects.
Imports System.ComponentModel
Imports System.Text
Imports Mivorio.Empresarial.BD
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Repositorio
Imports nMivorio.TabOrder
Public Class frmClientesInscricoesProdutor

    ''' <summary>
    ''' Mode label that takes the values "NOVO", "EDITANDO", "EXCLUINDO" and "NORMAL" as the actions
    ''' below run.
    ''' </summary>
    Private estado As String
    ''' <summary>
    ''' CD_ID of the entry loaded by Localizar; Novo resets it to 0 for a new entry.
    ''' </summary>
    Private codigoIdAtual As Integer = 0
    ''' <summary>
    ''' Customer code that filters the grid query in PesquisarDadosGrid; it stays 0 until the
    ''' constructor has confirmed the customer exists.
    ''' </summary>
    Private _codigoCliente As Integer = 0
    ''' <summary>
    ''' Command codes accepted by ControlarBotoes: add mode, edit mode, and view mode after a load
    ''' or save.
    ''' </summary>
    Const ADICIONAR_REGISTRO As Byte = 1
    Const ALTERAR_REGISTRO As Byte = 2
    Const LOCALIZAR_REGISTRO As Byte = 3
    ''' <summary>
    ''' Screen snapshots for the change log. Add mode resets both to one-element arrays, so the
    ''' first view-mode switch after a reset writes no log entry.
    ''' </summary>
    Dim dadosAnterior(0) As String
    Dim dadosAtual(0) As String
    ''' <summary>
    ''' codigoCliente is interpolated into the header query and then converted implicitly to
    ''' Integer, so a non-numeric value raises an exception that the Catch below reports.
    ''' </summary>
    Public Sub New(codigoCliente As String)
        InitializeComponent()

        ' Initializes new instance of TabOrderManager
        Dim tom As New TabOrderManager(Me)
        Try
            'Definir o esquema da tecla tab
            'Default: Controles são percorridos em sua ordem lógica,
            '         referente a posição na tela.
            tom.SetTabOrder(TabOrderManager.TabScheme.AcrossFirst)

            Procedures.Dicas_BarraMenu(Me, bar_Menu)
            Call Procedures.Carrega_Configuracoes_Formulario(Me)
            Call CarregarIconeBotoes()

            ' Makes sure this form has its row in TBL_FORMULARIOS before anything else touches the
            ' database for it.
            GerarDadosTabelaFormulario()

            Dim querySql = $"Select CD_ENTIDADE, DS_ENTIDADE from TBL_ENTIDADES where CD_ENTIDADE = {codigoCliente}"
            ' Fills the header controls with the customer's code and name. If no customer matches,
            ' the form closes and the grid is never loaded.
            If Not FuncoesClientesInscricoesProdutor.LocalizarDadosPorTag(Me.gpxCabecalho.Controls, "TBL_ENTIDADES", querySql) Then
                Me.Close()
                Return
            End If
            ' Must be set before PesquisarDadosGrid, whose WHERE clause reads it; called earlier,
            ' the grid would be filtered by code 0.
            _codigoCliente = codigoCliente
            Call PesquisarDadosGrid()

            ' False skips the save prompt, since there is nothing to save on first open.
            Call Novo(False)

        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza Do Evento: {System.Reflection.MethodInfo.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up this form's row in TBL_FORMULARIOS and returns True when the integer the query
    ''' yields is not positive. GerarDadosTabelaFormulario reads True as "row still has to be
    ''' inserted".
    ''' </summary>
    Private Function VerificaJaGerado() As Boolean
        Dim formulario = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of Integer)("SELECT CD_FORMULARIO,DS_NOMEFORM FROM TBL_FORMULARIOS WHERE DS_NOMEFORM = 'frmClientesInscricoesProdutor'")
        Dim existe As Boolean
        If (formulario > 0) Then
            existe = False
        Else
            existe = True
        End If

        Return existe
    End Function
    ''' <summary>
    ''' Inserts the TBL_FORMULARIOS row for this form, under module 11 and stamped with the current
    ''' user, only when VerificaJaGerado found none.
    ''' </summary>
    Private Sub GerarDadosTabelaFormulario()
        If VerificaJaGerado() Then
            Dim query As New StringBuilder(246)
            query.AppendLine("INSERT INTO TBL_FORMULARIOS(      CD_USUARIO,    CD_USUARIOAT,CD_MODULO,                  DS_FORMULARIO,                   DS_NOMEFORM,DT_CADASTRO,DT_ATUALIZACAO,X_STATUS,X_CAMPO_PESQUISA,X_UTILIZA_DADOS_ADICIONAIS,X_EXIBIR_GRUPO_RELATORIOS,CD_ORIGEM_FORMULARIO)")
            query.AppendLine($"                    VALUES({Variaveis.Codigo_Usuario},{Variaveis.Codigo_Usuario},       11,'frmClientesInscricoesProdutor','frmClientesInscricoesProdutor',  GETDATE(),     GETDATE(),       0,               0,                         0,                        0,                  0)")
            RepositorioBaseEmpresarial.ObterInstancia.ExecutarComando(query.ToString())
        End If
    End Sub


    ''' <summary>
    ''' Keys held with Shift are ignored by ExecutarAcaoTeclaAtalho.
    ''' </summary>
    Private Sub frmClientesInscricoesProdutor_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ExecutarAcaoTeclaAtalho(e.KeyCode, e.Shift)
    End Sub
    Private Sub frmClientesInscricoesProdutor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Procedures.Enter_Tab(Me, e)
    End Sub
    ''' <summary>
    ''' Disabled btnEditar means add or edit mode, so the close is treated as leaving unsaved work.
    ''' Cancel, or a failed save, keeps the form open. Only when the MDI parent is closing does this
    ''' handler dispose the form itself.
    ''' </summary>
    Private Sub Evento_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not btnEditar.Enabled Then
                Select Case MsgBox(Me.Text & " não salvo." & Chr(13) & "Salvar Registro?", MsgBoxStyle.YesNoCancel + vbQuestion + vbDefaultButton3, My.Application.Info.Title)
                    Case MsgBoxResult.Cancel
                        e.Cancel = True
                    Case MsgBoxResult.Yes
                        ' Gravar returns False when validation fails or the write does not
                        ' succeed, and that blocks the close.
                        If Gravar() Then
                            If e.CloseReason = System.Windows.Forms.CloseReason.MdiFormClosing Then
                                Me.Dispose()
                            End If
                        Else
                            e.Cancel = True
                        End If
                    Case MsgBoxResult.No
                        ' Discards pending field errors so they do not remain on the shared
                        ' provider after this form goes away.
                        frm_Principal.ErrorProvider.Clear()
                        If e.CloseReason = System.Windows.Forms.CloseReason.MdiFormClosing Then
                            Me.Dispose()
                        End If
                End Select
            Else
                If e.CloseReason = System.Windows.Forms.CloseReason.MdiFormClosing Then
                    Me.Dispose()
                End If
            End If
        Catch ex As Exception
            Procedures.Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    Private Sub btnNovo_Click(sender As Object, e As EventArgs) Handles btnNovo.Click
        Call Novo(True)
    End Sub
    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Call Gravar()
    End Sub
    Private Sub btnEditar_Click(sender As Object, e As EventArgs) Handles btnEditar.Click
        Call Alterar()
    End Sub
    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Call Excluir()
    End Sub
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Call Cancelar()
    End Sub
    Private Sub btnInformacao_Click(sender As Object, e As EventArgs) Handles btnInformacao.Click
        Procedures.Informacao_Tabelas(Me, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "")
    End Sub
    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A mouse click on the city button sends Tab so focus moves on from the button.
    ''' </summary>
    Private Sub TirarFocoBotaoPesquisa_GotFocus(sender As Object, e As EventArgs) Handles btnCidade.MouseClick
        SendKeys.Send("{TAB}")
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch for the current customer. Each call binds a new BindingSource
    ''' over a freshly filled DataSet, so the grid always shows the database state after a save or
    ''' delete. The LEFT JOIN keeps entries whose city code has no match, with a blank DS_CIDADE.
    ''' </summary>
    Private Function PesquisarDadosGrid() As Boolean
        Try
            Dim Sql As New StringBuilder()
            Sql.AppendLine("SELECT CD_ITEM, ")
            Sql.AppendLine("	   DS_DESCRICAO, ")
            Sql.AppendLine("	   DS_INSCRICAOPRODUTOR,")
            Sql.AppendLine("	   TBL_CLIENTES_INSCRICOES_PRODUTOR.DS_CEP,")
            Sql.AppendLine("	   DS_CIDADE")
            Sql.AppendLine("FROM TBL_CLIENTES_INSCRICOES_PRODUTOR")
            Sql.AppendLine("LEFT JOIN TBL_ENDERECO_CIDADES ON TBL_ENDERECO_CIDADES.CD_CIDADE = TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_CIDADE")
            Sql.AppendLine($"WHERE CD_ENTIDADE = {_codigoCliente}")

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Dados."
            ' Lets the status bar repaint before the query blocks the UI thread.
            Application.DoEvents()
            Dim ds As New DataSet
            Dim bs As New BindingSource

            Procedures.Set_Data_Pesquisa(Sql.ToString, ds, "TBL_CLIENTES_INSCRICOES_PRODUTOR", 0L)

            bs = New BindingSource With {
                    .DataSource = ds,
                    .DataMember = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
            }

            Me.dgvDetalhamento.DataSource = bs

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodBase.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Function

    ''' <summary>
    ''' Icons come by index from the main form's shared image list; index 56 needs that list to hold
    ''' at least 57 images, or the indexer throws.
    ''' </summary>
    Private Sub CarregarIconeBotoes()
        btnAjuda.Image = frm_Principal.img_Menus.Images(7)
        btnCancelar.Image = frm_Principal.img_Menus.Images(6)
        btnEditar.Image = frm_Principal.img_Menus.Images(1)
        btnExcluir.Image = frm_Principal.img_Menus.Images(2)
        btnInformacao.Image = frm_Principal.img_Menus.Images(8)
        bar_Menu.ImageList = frm_Principal.img_Menus
        btnNovo.Image = frm_Principal.img_Menus.Images(0)
        btn_Sair.Image = frm_Principal.img_Menus.Images(9)
        btnSalvar.Image = frm_Principal.img_Menus.Images(5)
        btnHistoricoAlteracoes.Image = frm_Principal.img_Menus.Images(56)
    End Sub
    ''' <summary>
    ''' Loads one entry by item number and the customer code in txtCliente. The CD_ID goes into
    ''' lbl_Cod, which serves as the key for the change log. If the entry is found, the form enters
    ''' view mode. Otherwise the item number is cleared and the form falls back to add mode with the
    ''' save prompt.
    ''' </summary>
    Private Sub Localizar(codigoItem As String)
        Dim querySql = $"SELECT TBL_CLIENTES_INSCRICOES_PRODUTOR.*, 
                                             DS_CIDADE
                                    FROM TBL_CLIENTES_INSCRICOES_PRODUTOR  
                                    LEFT JOIN TBL_ENDERECO_CIDADES ON TBL_ENDERECO_CIDADES.CD_CIDADE = TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_CIDADE
                                    WHERE CD_ITEM = {codigoItem} and CD_ENTIDADE = {txtCliente.Text}"

        Dim queryCodigo As New StringBuilder(344)
        queryCodigo.AppendLine("SELECT TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_ID")
        queryCodigo.AppendLine("FROM TBL_CLIENTES_INSCRICOES_PRODUTOR  ")
        queryCodigo.AppendLine("LEFT JOIN TBL_ENDERECO_CIDADES ON TBL_ENDERECO_CIDADES.CD_CIDADE = TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_CIDADE")
        queryCodigo.AppendLine($"WHERE CD_ITEM = {codigoItem} and CD_ENTIDADE = {txtCliente.Text}")
        ' Read separately from the field fill so lbl_Cod holds the key even when the tag-based
        ' fill does not include CD_ID.
        lbl_Cod.Text = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of Integer)(queryCodigo.ToString())

        If FuncoesClientesInscricoesProdutor.LocalizarDadosPorTag(Me.Controls, "TBL_CLIENTES_INSCRICOES_PRODUTOR", querySql) Then
            ' The view-mode switch also takes the screen snapshot, so it must come after the
            ' fields are filled.
            ControlarBotoes(LOCALIZAR_REGISTRO)
            codigoIdAtual = Funcoes.retornarValorConsulta(Of Integer)($"SELECT CD_ID FROM TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ITEM = {txtItem.Text} and CD_ENTIDADE = {txtCliente.Text}", 0, False)
        Else
            If txtItem.Enabled Then
                txtItem.Focus()
            End If

            txtItem.Text = ""
            Call Novo(True)
        End If
    End Sub
    ''' <summary>
    ''' Maps the configured shortcut keys to the same actions as the toolbar buttons. Each action
    ''' checks its own button state, so a shortcut cannot act outside its mode.
    ''' </summary>
    Private Sub ExecutarAcaoTeclaAtalho(KeyCode As Keys, Shift As Boolean)
        If Shift = False Then
            Select Case KeyCode
                Case Variaveis.Cd_Cancelar
                    Cancelar()
                Case Variaveis.Cd_Editar
                    Call Alterar()
                Case Variaveis.Cd_Excluir
                    Call Excluir()
                Case Variaveis.Cd_InfoTab
                    Procedures.Informacao_Tabelas(Me, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "")
                Case Variaveis.Cd_Novo
                    Call Novo(True)
                Case Variaveis.Cd_Sair
                    Me.Close()
                Case Variaveis.Cd_Salvar
                    Call Gravar()
                ' F5 opens the city search only when the cursor is in txtCidade.
                Case Keys.F5
                    ChamarPesquisasSecundariosDigitacao()
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Validates the screen and writes the entry keyed by customer and item, then returns to view
    ''' mode and refreshes the grid. It returns True only when the write succeeded, which
    ''' Evento_FormClosing and Novo depend on.
    ''' </summary>
    Private Function Gravar() As Boolean
        ' The shortcut path reaches here even in view mode, so the button state is the guard.
        If Not btnSalvar.Enabled Then
            Return False
        End If

        If Not ValidarDadosInformados() Then
            Return False
        Else

            Dim clientesInscricoesProdutor = New frmClientesInscricoesProdutor(txtCliente.Text)
            If txtItem.Text = "" Then
                ' A new entry gets the next item number for the customer. For example, existing
                ' items 1, 2 and 5 give MAX 5, so the new item is 6.
                txtItem.Text = Funcoes.ToInteger(Funcoes.retornarValorConsulta(Of String)($"SELECT MAX(CD_ITEM) FROM TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ENTIDADE = {txtCliente.Text}", Nothing, False), 0) + 1
            End If
            ' This filter selects the row GravarDadosPorTagFiltro updates or inserts, so it must
            ' use the same customer and item keys as Localizar and Excluir.
            Dim query = $"CD_ENTIDADE = {txtCliente.Text} and CD_ITEM= {txtItem.Text}"

            If FuncoesClientesInscricoesProdutor.GravarDadosPorTagFiltro(Me.Controls, "TBL_CLIENTES_INSCRICOES_PRODUTOR", query, "") Then
                Me.estado = "NORMAL"
                ' View mode compares the new screen snapshot with the one taken at load time and
                ' writes the change log before refreshing the grid.
                ControlarBotoes(LOCALIZAR_REGISTRO)
                PesquisarDadosGrid()
                Return True
            End If
            Return False
        End If
    End Function
    ''' <summary>
    ''' Edit mode keeps the snapshot taken by the last load, so the save that follows can log what
    ''' changed.
    ''' </summary>
    Private Sub Alterar()
        If btnEditar.Enabled = False Then Exit Sub

        Me.estado = "EDITANDO"
        Call ControlarBotoes(ALTERAR_REGISTRO)
        Me.txtDescricao.Focus()
    End Sub
    Private Sub Excluir()

        ' Deletes the row keyed by item and customer only when btnExcluir is enabled and txtItem
        ' holds a saved item number. Otherwise the user is only asked to drop the entry being typed.
        If btnExcluir.Enabled = True And IsNumeric(txtItem.Text) Then
            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Me.estado = "EXCLUINDO"
            Call Application.DoEvents()
            ' Answering No leaves the form in its current mode; the entry is deleted only after
            ' confirmation.
            If MsgBox("Confirma Exclusão do item " & Me.txtItem.Text & "?", MsgBoxStyle.YesNo + vbQuestion + vbDefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
            Call Procedures.Loading_Inicia()
            Try
                ' A failed delete is reported, but the grid refresh and the switch to add mode
                ' below still run.
                FuncoesClientesInscricoesProdutor.Deleta_Dados("TBL_CLIENTES_INSCRICOES_PRODUTOR", $"CD_ITEM = {txtItem.Text} and CD_ENTIDADE = {txtCliente.Text}")
            Catch ex As Exception
                Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodInfo.GetCurrentMethod().Name}", Me.Name)
            End Try
            PesquisarDadosGrid()
        Else
            If MsgBox("Cancelar Cadastro?", MsgBoxStyle.YesNo + vbQuestion + vbDefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
        End If
        Call Novo(False)
    End Sub
    ''' <summary>
    ''' Checks every required field and records an error or an empty message for each on the main
    ''' form's ErrorProvider, then fails if Funcoes.Verifica_ErrorProvider reports any error on this
    ''' form. The city and registration checks only add errors; clearing those is left to their
    ''' Validating handlers. CEP errors come only from txtCep_Validating.
    ''' </summary>
    Private Function ValidarDadosInformados() As Boolean
        frm_Principal.st_Status.Text = "Aguarde... Validando Dados Informados."
        Call Application.DoEvents()

        Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtDescricao,
                If(txtDescricao.Text.Trim = "", "É necessário informar a descrição.", ""))

        If txtInscricaoProdutor.Visible And String.IsNullOrEmpty(txtInscricaoProdutor.Text) Then
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtInscricaoProdutor,
                    "É necessário informar a inscrição do produtor.")
        End If

        ' A city code must be numeric. Blank or typed-over text fails even if lblCidade still
        ' shows a name.
        If txtCidade.Visible And Not IsNumeric(txtCidade.Text) Then
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtCidade,
                    "É necessário informar a cidade.")
        End If

        Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtEndereco,
                If(txtEndereco.Text.Trim = "", "É necessário informar a endereço.", ""))
        Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtBairro,
                If(txtBairro.Text.Trim = "", "É necessário informar a txtBairro.", ""))

        ' The number check applies only while txtNumero is visible; otherwise an empty message is
        ' passed.
        Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtNumero,
                If(txtNumero.Visible And Not IsNumeric(txtNumero.Text), "É necessário informar o número.", ""))

        frm_Principal.st_Status.Text = "Pronto."

        If Funcoes.Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
            MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Exclamation,
                   My.Application.Info.Title)
            ' Moves focus to the first field the provider flags so the user can correct it.
            Procedures.Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Switches to add mode. With validarRegistro True (button, shortcut, failed lookup), it
    ''' respects btnNovo and, when the form is in add or edit mode with a description typed, offers
    ''' to save first. With False (constructor, after delete), it skips those checks.
    ''' </summary>
    Private Sub Novo(validarRegistro As Boolean)
        frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."
        Me.estado = "NOVO"
        Application.DoEvents()
        If validarRegistro = True Then
            If Not btnNovo.Enabled Then Exit Sub

            If Not btnEditar.Enabled Then
                If btnSalvar.Enabled = True Then
                    If Not (Me.txtDescricao.Text = "") Then
                        If MsgBox("Salvar Registro?", MsgBoxStyle.YesNo + vbQuestion,
                                  My.Application.Info.Title) = MsgBoxResult.Yes Then
                            ' A failed save still continues into add mode, so the unsaved input is
                            ' dropped.
                            Gravar()
                        End If
                    End If
                End If
            End If
        End If
        ControlarBotoes(ADICIONAR_REGISTRO)
        codigoIdAtual = 0
        frm_Principal.st_Status.Text = "Pronto."
    End Sub
    ''' <summary>
    ''' With a numeric item, edits are discarded by reloading the saved entry from the database;
    ''' otherwise the form simply stays in add mode.
    ''' </summary>
    Private Sub Cancelar()
        If IsNumeric(txtItem.Text) Then
            Localizar(txtItem.Text)
        Else
            Me.estado = "NOVO"
            Call ControlarBotoes(ADICIONAR_REGISTRO)
        End If
        Return
    End Sub
    ''' <summary>
    ''' Applies a mode. Add and edit enable the fields, clear toolbar state for saving and keep
    ''' Excluir available as "cancel entry". View disables the panel, enables Novo and Editar, and
    ''' writes the change log when a previous snapshot exists.
    ''' </summary>
    Private Sub ControlarBotoes(ByVal Comando As Byte)
        Try
            Select Case Comando
                Case ADICIONAR_REGISTRO
                    ' Resetting both snapshots to one element keeps the next view-mode switch, the
                    ' save of a new entry, from logging a change against an empty screen.
                    dadosAtual = New String(0) {}
                    dadosAnterior = New String(0) {}
                    btnCancelar.Enabled = True
                    btnEditar.Enabled = False
                    btnExcluir.Enabled = True
                    btnNovo.Enabled = False
                    btnSalvar.Enabled = True
                    Call AtivaCamposEdicao()
                    Call frm_Principal.ErrorProvider.Clear()
                    Call Procedures.Loading_Fim()

                    ' Add mode resets the panel fields through their tags; edit mode leaves the
                    ' loaded values in place.
                    Call FuncoesClientesInscricoesProdutor.InicializaCamposPorTag(Me.pnlProdutos.Controls)

                    Call bar_Menu.Focus()
                Case ALTERAR_REGISTRO
                    btnCancelar.Enabled = True
                    btnEditar.Enabled = False
                    btnExcluir.Enabled = True
                    btnSalvar.Enabled = True

                    Call AtivaCamposEdicao()
                    Call SetarFocoBarMenu(Me, Me.bar_Menu)

                Case LOCALIZAR_REGISTRO
                    Call DesabilitarControles(Me.pnlProdutos.Controls)
                    btnCancelar.Enabled = False
                    btnEditar.Enabled = True
                    btnExcluir.Enabled = False
                    btnNovo.Enabled = True
                    btnSalvar.Enabled = False
                    Call SetarFocoBarMenu(Me, Me.bar_Menu)

                    Call frm_Principal.ErrorProvider.Clear()
                    dadosAtual = Procedures.Carrega_Vetor_Dados_Tela(Me)
                    ' A snapshot with more than one entry exists only after a previous load. Load
                    ' then save logs the differences, while the first load after add mode does
                    ' not.
                    If dadosAnterior.Length > 1 Then
                        'Atualizando dados de alteração pois existe mais de 1 item no vetor.
                        Call Procedures.Grava_Vetor_Dados_Tela(Me, "TBL_CLIENTES_INSCRICOES_PRODUTOR", lbl_Cod.Text, dadosAtual, dadosAnterior, frm_Principal.st_Usuario.Text)
                    End If
                    ' The current screen becomes the baseline for the next save or cancel.
                    dadosAnterior = dadosAtual
            End Select
            If frm_Principal.ActiveMdiChild Is Me Then Call bar_Menu.Focus()
            ' The item number is always locked after any mode change because Gravar assigns it for
            ' new entries.
            txtItem.Enabled = False

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodInfo.GetCurrentMethod().Name}", Me.Name)
        End Try
        Exit Sub
    End Sub
    ''' <summary>
    ''' Enables every TextBox directly on the panel. The net result leaves txtItem, txtCidade and
    ''' btnCidade enabled, and ControlarBotoes then locks txtItem again.
    ''' </summary>
    Private Sub AtivaCamposEdicao()
        For Each item In pnlProdutos.Controls.OfType(Of TextBox)()
            item.Enabled = True
        Next
        DesativarCamposReadOnly()
        txtItem.Enabled = True
        txtCidade.Enabled = True
        btnCidade.Enabled = True
    End Sub
    Private Sub DesativarCamposReadOnly()
        Me.txtItem.Enabled = False
        Me.txtCidade.Enabled = False
    End Sub
    ''' <summary>
    ''' Recursively sets Enabled on TextBox, Button and ComboBox controls, descending into Panel,
    ''' FlowLayoutPanel and GroupBox containers. Other control types are left as they are. With the
    ''' default ativo False it disables them, which is how view mode locks the panel.
    ''' </summary>
    Public Function DesabilitarControles(ByRef controles As Control.ControlCollection, Optional ByVal ativo As Boolean = False)
        For Each controle As Control In controles
            If TypeOf (controle) Is Panel Or
                TypeOf (controle) Is FlowLayoutPanel Or
                TypeOf (controle) Is GroupBox Then

                DesabilitarControles(controle.Controls, ativo)

            ElseIf TypeOf (controle) Is TextBox Or
                TypeOf (controle) Is Button Or
                TypeOf (controle) Is ComboBox Then

                controle.Enabled = ativo

            End If

        Next
    End Function
    ''' <summary>
    ''' Focus moves only when this form is the active MDI child, so a background form does not take
    ''' focus.
    ''' </summary>
    Public Sub SetarFocoBarMenu(ByRef formulario As Form, ByRef barMenu As ToolStrip)
        If frm_Principal.ActiveMdiChild Is formulario Then _
            barMenu.Focus()
    End Sub
    Public Sub ChamarPesquisasSecundariosDigitacao()
        If txtCidade.Focused Then
            btnCidade.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Opens the shared search dialog over TBL_ENDERECO_CIDADES. The code is reset before the
    ''' dialog opens so a value left from an earlier search is not taken as this selection. A
    ''' positive code afterwards fills txtCidade and lblCidade.
    ''' </summary>
    Private Sub btnCidade_Click(sender As Object, e As EventArgs) Handles btnCidade.Click
        Variaveis.frm_Nome = Me.Name
        Variaveis.frm_Nome = Me.Name
        Variaveis.Codigo_Pesquisado = Nothing

        Dim parametros As New ParametrosPesquisa

        parametros.tituloFormulario = "Pesquisa de Cidades"
        parametros.AdicionarColunaGrid("Código", "CD_CIDADE", False, 160, True, False)
        parametros.AdicionarColunaGrid("Nome", "DS_CIDADE", False, 160)
        parametros.AdicionarColunaGrid("Estado", "DS_UF",,)

        parametros.tabelaPesquisa = "TBL_ENDERECO_CIDADES"
        parametros.tituloFormulario = "Pesquisa de Cidades"
        parametros.sqlPesquisa = "SELECT CD_CIDADE, DS_CIDADE, DS_UF FROM TBL_ENDERECO_CIDADES"

        Dim frm = New frmPesquisaPadraoPraticagem(parametros)
        frm.ShowDialog()
        frm.Dispose()

        If Variaveis.Codigo_Pesquisado > 0 Then
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(Variaveis.Codigo_Pesquisado, "TBL_ENDERECO_CIDADES", lblCidade, txtCidade, "DS_CIDADE", "CD_CIDADE", "", True)
        End If
    End Sub
    ''' <summary>
    ''' A blank city clears its error; any other text is looked up, which fills lblCidade on a
    ''' match.
    ''' </summary>
    Private Sub txtCidade_Validating(sender As Object, e As CancelEventArgs) Handles txtCidade.Validating
        If txtCidade.Text.Trim = "" Then
            Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtCidade, "")
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtCidade.Text, "TBL_ENDERECO_CIDADES", lblCidade, txtCidade, "DS_CIDADE", "CD_CIDADE", "", True)
        End If
    End Sub
    ''' <summary>
    ''' Each typed character in city and number is replaced by whatever character Funcoes.Numeros
    ''' returns for its code.
    ''' </summary>
    Private Sub txtCidade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCidade.KeyPress, txtNumero.KeyPress
        e.KeyChar = ChrW(Funcoes.Numeros(Asc(e.KeyChar)))
    End Sub
    Private Sub dgvDetalhamento_DoubleClick(sender As Object, e As EventArgs) Handles dgvDetalhamento.DoubleClick
        If dgvDetalhamento.RowCount > 0 Then
            ' The CD_ITEM cell value is passed to Localizar as the item number.
            Localizar(dgvDetalhamento.CurrentRow.Cells("CD_ITEM").Value)
        End If
    End Sub

    ''' <summary>
    ''' Requires a CEP and looks it up only when it has exactly 8 characters after removing hyphens.
    ''' For example, "12345-678" becomes 8 characters and fills city, district and street;
    ''' "1234-567" becomes 7 and is flagged invalid.
    ''' </summary>
    Private Sub txtCep_Validating(sender As Object, e As CancelEventArgs) Handles txtCep.Validating
        Try
            If Trim(Replace(Me.txtCep.Text, "-", "")) = "" Then
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtCep, "Número do CEP é Obrigatório.")
                Exit Sub
            End If

            ' Text equal to Variaveis.txt_DescCampo ends the check without a lookup or an error
            ' change.
            If Me.txtCep.Text = Variaveis.txt_DescCampo Then
                Exit Sub
            End If

            If Len(Replace(Me.txtCep.Text, "-", "")) = 8 Then
                Dim Cep As String = Me.txtCep.Text
                Call FuncoesClientesInscricoesProdutor.Get_CEP(Me.txtCep, Me.txtCidade, Me.lblCidade, Me.txtBairro, Me.txtEndereco,, , True)
            ElseIf Trim(Me.txtCep.Text) = "" Then
                Call Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtCep, "Número do CEP é Obrigatório.")
            Else
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtCep,
               "Número do CEP Informado é Inválido.")
            End If
        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodInfo.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub

    Private Sub txtInscricaoProdutor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtInscricaoProdutor.KeyPress
        e.KeyChar = ChrW(Funcoes.Numeros(Asc(e.KeyChar)))
    End Sub
    Private Sub txtCep_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCep.KeyPress
        e.KeyChar = ChrW(Funcoes.Numeros(Asc(e.KeyChar)))
    End Sub
    ''' <summary>
    ''' Validates the producer registration against the state of the chosen city. lblCidade must
    ''' already be filled by a city lookup. A blank value becomes "ISENTO" before the check. An
    ''' empty result from Funcoes.CheckIE means valid, and the text is then reformatted with the
    ''' state's mask.
    ''' </summary>
    Private Sub txtInscricaoProdutor_Validating(sender As Object, e As CancelEventArgs) Handles txtInscricaoProdutor.Validating
        Try
            If lblCidade.Text = "" Then
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtInscricaoProdutor,
               "Necessário Informar o campo Cidade para validar Inscrição Estadual.")

                Exit Sub
            End If
            ' Val turns non-numeric city text into 0, so the query runs with code 0 instead of
            ' raising an error.
            Dim consultaUf = $"SELECT DS_UF as UF FROM TBL_ENDERECO_CIDADES WHERE CD_CIDADE = {CLng(Val(txtCidade.Text))}"
            Dim UF = RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(consultaUf)

            If Trim(Me.txtInscricaoProdutor.Text) = "" Then
                Me.txtInscricaoProdutor.Text = "ISENTO"
            End If

            Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtInscricaoProdutor,
                   Funcoes.CheckIE(Me.txtInscricaoProdutor.Text, UF.UF))

            If frm_Principal.ErrorProvider.GetError(txtInscricaoProdutor) <> "" Then
                ' The message is repeated with the rejected value appended; for example, message
                ' "X" for input "123" becomes "X - 123".
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtInscricaoProdutor,
                   Funcoes.CheckIE(Me.txtInscricaoProdutor.Text, UF.UF) & " - " & Me.txtInscricaoProdutor.Text)
            Else
                Procedures.Provider_Erro(frm_Principal.ErrorProvider, txtInscricaoProdutor, "")
                Me.txtInscricaoProdutor.Text = Funcoes.Mascara_IE(UF.UF, Me.txtInscricaoProdutor.Text)
            End If
        Catch ex As Exception
            Procedures.Trata_Erros($"{ex.Message}{vbNewLine}Natureza do Evento: {System.Reflection.MethodInfo.GetCurrentMethod().Name}", Me.Name)
        End Try
    End Sub


    ''' <summary>
    ''' The change-log search opens only when the customer code is numeric. The form name is stored
    ''' in Variaveis.frm_Nome first.
    ''' </summary>
    Private Sub btnHistoricoAlteracoes_Click(sender As Object, e As EventArgs) Handles btnHistoricoAlteracoes.Click
        If IsNumeric(txtCliente.Text) Then
            Variaveis.frm_Nome = Me.Name
            Procedures.Centra_Pesquisa(frm_PesqLog_Alteracoes, "")
        End If

    End Sub
End Class
