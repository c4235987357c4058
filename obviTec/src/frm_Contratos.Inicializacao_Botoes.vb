' Builds the contract form, wires permissions to the toolbar, and runs its Novo/Editar/Localizar
' state changes, printing, deletion and balance display for the chosen entity and product. Both
' constructors create the RCV service, load the current user's permissions for this form's Name,
' mark the caption read-only if needed, then load branch and tax settings. Controla_Botoes is the
' central state switch: Alterar and Cancelar route through it, and its Localizar branch takes a
' screen snapshot for the change log. The two snapshot arrays are shared between Controla_Botoes
' and GravarLogTela, so the order of resets and saves decides whether a log entry is written.
Imports System.ComponentModel
Imports System.Reflection
Imports System.Text
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Design.ViewModels.Cereais.ContratosRCV
Imports Mivorio.Empresarial.Design.ViewModels.Cereais.LavourasView
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Cereais
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Entities.Faturamentos
Imports Mivorio.Empresarial.Entities.Impostos
Imports Mivorio.Empresarial.Entities.Padroes
Imports Mivorio.Empresarial.Negocios.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio
Imports Mivorio.Empresarial.Repositorio.Cadastros
Imports Mivorio.Empresarial.Repositorio.Cereais
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos
Imports Mivorio.Empresarial.Repositorio.Faturamentos
Imports Mivorio.Empresarial.Repositorio.FilialRepositorio
Imports Mivorio.Empresarial.Repositorio.Impostos
Imports Mivorio.Empresarial.Repositorio.Padroes
Imports Mivorio.Modulos.Cereais
Imports Mivorio.Empresarial.Repositorio.Financeiro
Imports Mivorio.Empresarial.Design.ViewModels.Financeiro
Imports Mivorio.Empresarial.Entities.Financeiro
Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Snapshots of screen values for the change log; a one-element array means no earlier snapshot
    ''' exists yet, which GravarLogTela tests with Length &gt; 1.
    ''' </summary>
    Private Vetor_Dados_Atual(0) As String
    Private Vetor_Dados_Anterior(0) As String

    Private _contratoRepositorio As New ContratosRepositorio
    Private _operacaoCompra As New Operacao
    Private _repositorioContrato As New ContratosRepositorio()
    Private _repositorioEntidade As New EntidadeRepositorio

    ''' <summary>
    ''' Balances for the current entity and product, overwritten by the Buscar methods and reset by
    ''' LimparSaldos.
    ''' </summary>
    Private _saldoDisponivel = 0D
    Private _saldoFaturado = 0D
    Private _saldoBloqueado = 0D

    ''' <summary>
    ''' Default constructor: no contract is preselected, so Codigo_Pesquisado starts at 0.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs right after InitializeComponent so the service exists before any balance lookup on
        ' the form.
        InicializarServicos()

        Codigo_Pesquisado = 0
        _repositorioPadroes = New PadroesRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        ' Permissions are keyed by user code and form Name, and must be loaded before
        ' VerificarPermissoesFormulario and Controla_Botoes read them.
        _usuarioPremissao = _repositorioPadroes.ObterDadosUsuariosPermissao(Codigo_Usuario, Name)

        _lancamentoCerealRepositorio = New LancamentoCerealRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _repositorioFinanceiro = New FinanceiroRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _contratoRcv = New ContratoRcv
        VerificarPermissoesFormulario()
        InstanciarRepositorios()

    End Sub

    ''' <summary>
    ''' Same setup as the default constructor, but keeps the given contract code in
    ''' Codigo_Pesquisado.
    ''' </summary>
    Public Sub New(codigoContrato As Integer)
        InitializeComponent()
        InicializarServicos()

        Codigo_Pesquisado = codigoContrato
        _repositorioPadroes = New PadroesRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _usuarioPremissao = _repositorioPadroes.ObterDadosUsuariosPermissao(Codigo_Usuario, Name)

        _lancamentoCerealRepositorio = New LancamentoCerealRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _repositorioFinanceiro = New FinanceiroRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
        _contratoRcv = New ContratoRcv
        VerificarPermissoesFormulario()
        InstanciarRepositorios()

    End Sub


    Private Sub InicializarServicos()
        ' The service is bound to the current company and branch, so every balance it returns is
        ' scoped to them.
        _contratoRcvServico = New ContratoRcvServico(RepositorioBaseEmpresarial.ObterInstancia, Codigo_Empresa, Codigo_Filial)
    End Sub


    Private Sub InstanciarRepositorios()
        Dim repositorioFilial As New FilialRepositorio
        Dim repositorioFaturamento As New FaturamentoRepositorio

        ' Loads the current branch record and the company's tax settings into form fields.
        _filial = repositorioFilial.ObterFilial(Codigo_Filial, Codigo_Empresa)
        _imposto = repositorioFaturamento.ObterConfiguacoesImpostoEmpresa(Codigo_Empresa)

    End Sub

    Private Sub VerificarPermissoesFormulario()

        ' Appends the read-only suffix to the caption when the user lacks any write permission.
        Me.Text = If(FormularioSomenteLeitura(), $"{Me.Text} - SOMENTE LEITURA", Me.Text)

    End Sub

    Private Function FormularioSomenteLeitura() As Boolean

        ' The form is editable only when Incluir, Excluir and Alterar are all granted; with
        ' Incluir and Alterar but no Excluir, this returns True and the form is read-only.
        Return Not (_usuarioPremissao.Incluir And _usuarioPremissao.Excluir And _usuarioPremissao.Alterar)

    End Function

#Region "Configurações Forms"

    Private Sub CarregarIcones()
        Try

            ' Icons come by position from the main form's shared image list; an index outside that
            ' list raises an exception that is passed to Trata_Erros.
            Me.bar_Menu.ImageList = frm_Principal.img_Menus
            Me.btn_Novo.Image = frm_Principal.img_Menus.Images.Item(0)
            Me.btn_Editar.Image = frm_Principal.img_Menus.Images.Item(1)
            Me.btn_Excluir.Image = frm_Principal.img_Menus.Images.Item(2)
            Me.btn_Pesquisar.Image = frm_Principal.img_Menus.Images.Item(3)
            Me.btn_Imprimir.Image = frm_Principal.img_Menus.Images.Item(4)
            Me.btn_Salvar.Image = frm_Principal.img_Menus.Images.Item(5)
            Me.btn_Cancelar.Image = frm_Principal.img_Menus.Images.Item(6)
            Me.btnCancelarFaturamento.Image = frm_Principal.img_Menus.Images.Item(22)
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
            Me.btn_Historico_Alteracoes.Image = frm_Principal.img_Menus.Images.Item(56)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
            Me.btnAtualizarStatus.Image = frm_Principal.img_Menus.Images.Item(25)
            Me.btnVoltarStatus.Image = frm_Principal.img_Menus.Images.Item(26)
            Me.btnDetalhamento.Image = frm_Principal.img_Menus.Images.Item(10)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    Private Sub InformarSaldos()

        ' Balances are fetched only when both entity and product hold numbers; otherwise the label
        ' keeps its previous text.
        If IsNumeric(txt_Entidade.Text) AndAlso IsNumeric(txt_Produto.Text) Then

            Dim view = New StringBuilder()

            ' All three balances are refreshed, though the label below shows only the available
            ' and blocked ones.
            BuscarSaldoDisponivel()
            BuscarSaldoFaturado()
            BuscarSaldoBloqueado()

            ' The "Standard" format gives thousands separators and two decimals, e.g. 1234.5 shows
            ' as 1.234,50 under a Brazilian culture.
            view.Append($"Saldo Disponível: {Format(_saldoDisponivel, "Standard")}")
            view.Append(" ")
            view.Append($"Saldo Bloqueado: {Format(_saldoBloqueado, "Standard")}")

            lblSaldos.Text = view.ToString()
        End If

    End Sub

    Private Sub BuscarSaldoDisponivel()
        _saldoDisponivel = _contratoRcvServico.ObterSaldoProdutoDisponivel(txt_Entidade.Text, txt_Produto.Text)
    End Sub

    Private Sub BuscarSaldoBloqueado()
        ' A blank unit field is sent as a null Integer?, otherwise its text is converted with
        ' CInt.
        _saldoBloqueado = _contratoRcvServico.ObterSaldoProdutoBloqueada(txt_Entidade.Text, txt_Produto.Text, If(Not txtUnidadeProdutiva.Text.Equals(""), CInt(txtUnidadeProdutiva.Text), CType(Nothing, Integer?)))
    End Sub

    Private Sub BuscarSaldoFaturado()
        _saldoFaturado = _contratoRcvServico.ObterSaldoProdutoFaturado(txt_Entidade.Text, txt_Produto.Text, If(Not txtUnidadeProdutiva.Text.Equals(""), CInt(txtUnidadeProdutiva.Text), CType(Nothing, Integer?)))
    End Sub

    Private Sub LimparSaldos()
        _saldoDisponivel = 0
        _saldoBloqueado = 0
        ' The label text is fixed with comma decimals, matching what InformarSaldos shows for zero
        ' balances.
        lblSaldos.Text = "Saldo Disponível: 0,00 Saldo Bloqueado: 0,00"
    End Sub

    Private Sub Controla_Botoes(ByVal acao As AcaoFormulario)

        Try

            ' DoEvents lets the status bar repaint before the button work begins.
            frm_Principal.st_Status.Text = "Aguarde... Configurando Menu."
            Application.DoEvents()

            ' Baseline states come straight from the permissions; each action case below overrides
            ' them.
            btn_Novo.Enabled = Not FormularioSomenteLeitura()
            btn_Salvar.Enabled = _usuarioPremissao.Incluir
            btn_Editar.Enabled = _usuarioPremissao.Alterar
            btn_Excluir.Enabled = _usuarioPremissao.Excluir

            ' Read-only users get every field disabled and leave here, skipping the action cases
            ' and the final formatting.
            If FormularioSomenteLeitura() Then
                Habilita_Campo(Campo_Desabilitado, Me)
                Exit Sub
            End If

            Select Case acao
                Case AcaoFormulario.Novo

                    HabilitarCampos(_usuarioPremissao.Incluir)

                    ' Resetting both snapshots to one element means the first snapshot of the new
                    ' record will not be logged as a change.
                    Vetor_Dados_Atual = New String(0) {}
                    Vetor_Dados_Anterior = New String(0) {}

                    btn_Salvar.Enabled = _usuarioPremissao.Incluir
                    btn_Excluir.Enabled = _usuarioPremissao.Incluir
                    btn_Novo.Enabled = False
                    btn_Editar.Enabled = False
                    btn_Cancelar.Enabled = True
                    ' The issue date comes from the server, not the local clock.
                    txt_DtEmissao.Text = Busca_DataHora_Servidor(1)

                    pnlStatus.Visible = False

                    frm_Principal.ErrorProvider.Clear()

                Case AcaoFormulario.Editar
                    If _usuarioPremissao.Alterar Then

                        ' Status "2" blocks editing; Exit Select skips the two lines that disable
                        ' Salvar and Excluir, so those run only when editing is refused.
                        If Not ed_Status.Text = "2" Then

                            Habilita_Campo(Campo_Habilitado, Me)

                            btn_Salvar.Enabled = True
                            btn_Editar.Enabled = False
                            btn_Excluir.Enabled = _usuarioPremissao.Excluir
                            btn_Cancelar.Enabled = True
                            Exit Select

                        End If

                    End If

                    ' Reached when the user lacks Alterar or the contract status is "2", leaving
                    ' the record view-only.
                    btn_Salvar.Enabled = False
                    btn_Excluir.Enabled = False
                ' Found records open with fields locked; editing needs the Editar button.
                Case AcaoFormulario.Localizar
                    Habilita_Campo(Campo_Desabilitado, Me)
                    btn_Novo.Enabled = _usuarioPremissao.Incluir
                    btn_Salvar.Enabled = False
                    btn_Editar.Enabled = _usuarioPremissao.Alterar
                    btn_Excluir.Enabled = False
                    btn_Cancelar.Enabled = False
                    HabilitarCampos()

                    frm_Principal.ErrorProvider.Clear()

                    ' Each Localizar takes a fresh snapshot, so the log compares the record as
                    ' last loaded with how it looks now.
                    GravarLogTela()
            End Select

            Formata_Campos()
            ' Cancelling billing is allowed exactly when editing is.
            btnCancelarFaturamento.Enabled = btn_Editar.Enabled

            ' Totals and tax values are never typed in by the user, whatever the action.
            txt_VlTotal.Enabled = False
            txtValorFunrural.Enabled = False
            txtValorSenar.Enabled = False
            txtTotalRCV.Enabled = False
            txtValorRoyalties.Enabled = False
            pnlPrincipal.Enabled = True
            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub GravarLogTela()
        'Grava Log de Alterações
        Vetor_Dados_Atual = Carrega_Vetor_Dados_Tela(Me)

        ' A write happens only when an earlier snapshot exists; after Novo resets the arrays, the
        ' first call only stores the baseline.
        If Vetor_Dados_Anterior.Length > 1 Then
            Grava_Vetor_Dados_Tela(Me, "TBL_CEREAIS_CONTRATOS", txtCodigo.Text, Vetor_Dados_Atual,
                                   Vetor_Dados_Anterior, frm_Principal.st_Usuario.Text)
        End If
        ' The current snapshot becomes the baseline for the next comparison.
        Vetor_Dados_Anterior = Vetor_Dados_Atual
    End Sub

    Private Sub Relatorio()

        Try

            ' An unsaved record is saved first; if it still has no numeric code, the save did not
            ' complete and nothing is printed.
            If Not IsNumeric(txtCodigo.Text) Then

                Gravar(0)

                If Not IsNumeric(txtCodigo.Text) Then
                    Exit Sub
                End If

            Else

                If _usuarioPremissao.Alterar Then

                    ' Editar being disabled means an edit is in progress, so the user is offered a
                    ' save before printing.
                    If btn_Editar.Enabled = False Then

                        If MsgBox("Salvar Registro?", _
                                  vbQuestion + vbYesNo, _
                                  My.Application.Info.Title) = vbYes Then

                            Gravar(0)

                        End If
                    End If
                End If
            End If

            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' The selection formula limits the report to the contract on screen.
            Ds_Formula_Relatorio = "{SEL_CEREAIS_CONTRATOS.CD_CONTRATO} = " & _
                txtCodigo.Text

            Centra_Relatorio("rel_Cereais_Contratos.lay", _
                             "RELAÇÃO DE CONTRATOS CADASTRADOS.", _
                             "Relatório de Contratos Cadastrados")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub Alterar()
        Try

            ' Respects the button state, so calling this when Editar is disabled does nothing.
            If btn_Editar.Enabled = False Then Exit Sub
            If Not ValidarStatus() Then Exit Sub

            Controla_Botoes(AcaoFormulario.Editar)

            If txt_Entidade.Enabled Then
                txt_Entidade.Focus()
            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub Cancelar()

        Try
            ' A saved record is reloaded by its code, dropping unsaved edits; an unsaved one is
            ' cleared and the form returns to the Novo state.
            If IsNumeric(txtCodigo.Text) Then
                Codigo_Pesquisado = txtCodigo.Text
                Localizar()
            Else
                Type_Cast(Me)
                Controla_Botoes(AcaoFormulario.Novo)
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub Excluir()

        Try
            If btn_Excluir.Enabled = False Then Exit Sub

            ' Contracts of type index 2 or 3 can be deleted only while their status is 1.
            If cmb_Tipo_Contrato.SelectedIndex = 2 OrElse cmb_Tipo_Contrato.SelectedIndex = 3 Then
                If ed_Status.Text <> 1 Then Exit Sub
            End If

            frm_Principal.st_Status.Text = "Aguarde... Excluíndo Dados."
            Application.DoEvents()

            If IsNumeric(txtCodigo.Text) Then

                If MsgBox($"Confirma Exclusão do contrato RCV : {txtCodigo.Text}?",
                            vbQuestion + vbYesNo + vbDefaultButton2,
                            My.Application.Info.Title) = vbNo Then

                    Exit Sub
                End If

                Dim objcmd As RepositorioBaseEmpresarial

                objcmd = RepositorioBaseEmpresarial.ObterInstancia

                ' Installments are removed before the contract itself so no installment rows are
                ' left pointing at a deleted contract.
                objcmd.Query($"delete from TBL_CEREAIS_CONTRATOS_PARCELAS where CD_CONTRATO = {txtCodigo.Text}")
                objcmd.Query($"delete from TBL_CEREAIS_CONTRATOS  where CD_CONTRATO = {txtCodigo.Text}")

                ' Clears the remembered code so the deleted contract is not looked up again.
                Codigo_Pesquisado = 0

            Else
                ' With no saved code there is nothing to delete, so the choice is only whether to
                ' drop the data being entered.
                If MsgBox("Cancelar Cadastro?", _
                      vbQuestion + vbYesNo + vbDefaultButton2, _
                      My.Application.Info.Title) = vbNo Then

                    Exit Sub
                End If
            End If

            ' After deletion or cancellation the form is reset to a blank record.
            Novo(2)

            If txt_Entidade.Enabled Then
                txt_Entidade.Focus()
            End If

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

#End Region

#Region "Valdiações de Negocio"

    Private Function ValidarUnidadeProdutivaObrigatoria() As Boolean
        ' Reads the system-wide flag from the configuration table that says whether a productive
        ' unit must be filled in.
        Return RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(
            "SELECT X_UNIDADE_PRODUTIVA_OBRIGATORIA AS UnidadeProdutivaObrigatoria FROM TBL_CONFIGURACOES_PADRAO_SISTEMA").UnidadeProdutivaObrigatoria
    End Function

#End Region

End Class
