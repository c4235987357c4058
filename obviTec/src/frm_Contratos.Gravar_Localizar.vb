' Saves, reloads and resets a cereal contract (ContratoRcv) on this form. Gravar first marks every
' invalid field through the shared ErrorProvider and stops if any are marked. It then checks the
' soy reporting rules and the balance. Next it updates or inserts through _contratoRcvServico and
' stores the resulting code in Variaveis.Codigo_Pesquisado. Localizar reads that code, loads
' DadosContratoRcv, fills the controls and maps the data into _contratoRcv, whose Codigo later
' decides between update and insert. Novo replaces _contratoRcv with a new instance and prepares
' blank defaults.
Imports MRG.Controls.UI
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Design.Utils
Imports Mivorio.Empresarial.Entities.Bases
Imports Mivorio.Empresarial.Entities.Cadastros
Imports Mivorio.Empresarial.Entities.Cereais.Contratos
Imports Mivorio.Empresarial.Entities.Entidades
Imports Mivorio.Empresarial.Entities.Veiculos
Imports Mivorio.Empresarial.Repositorio.Cereais.Pool
Imports System.Net.Http
Imports Mivorio.Empresarial.Enumeradores
Imports Mivorio.Empresarial.Repositorio.Bases
Imports Mivorio.Empresarial.Utilitarios
Imports Mivorio.Empresarial.Entities.Cereais.Abstratas
Imports Mivorio.Mapper
Imports Microsoft.Web.WebView2.WinForms
Imports nMivorioZip
Imports System.Dynamic
Imports Microsoft.VisualBasic.ApplicationServices
Imports Mivorio.Empresarial.Design.ViewModels

Partial Public Class frm_Contratos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Comando 0 also switches the buttons to the Localizar state after saving; any other value
    ''' leaves them as they are. Any exception, including a failed conversion in PopularContrato, is
    ''' caught below and passed to Trata_Erros together with this method's name.
    ''' </summary>
    Private Sub Gravar(ByVal Comando As Byte)

        Try
            ' Returns silently when the save button is disabled, so a call while the form is not
            ' editable does nothing.
            If Not btn_Salvar.Enabled Then
                Exit Sub
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Validando Campos Obrigatórios."

            ' Lets the status bar text repaint before the validation and database work that
            ' follows.
            Application.DoEvents()

            ' The field checks below only mark the control and do not exit. This way every missing
            ' field is flagged in one pass before the combined check further down.
            If Not IsNumeric(txt_Entidade.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código da Entidade é Obrigatório.")
            End If

            If Not IsNumeric(txt_Produto.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Produto, "Código do Produto é Obrigatório.")
            End If

            If Not IsDate(txt_DtEmissao.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtEmissao, "Data de Emissão é Obrigatório.")
            End If

            If Not IsNumeric(txt_Carteira.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Carteira, "Código da Carteira é Obrigatório.")
            End If

            If Not IsNumeric(txt_FrPagto.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_FrPagto, "Código da Forma de Pagamento é Obrigatório.")
            End If

            ' Contract type index 2 requires both operation codes. For any other type, both fields
            ' get an empty message, so a marker left by an earlier attempt with type 2 does not
            ' block saving.
            If cmb_Tipo_Contrato.SelectedIndex = 2 Then

                If Not IsNumeric(txtOperacaoDevolucao.Text) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txtOperacaoDevolucao, "Código da Operação Devolução é Obrigatório.")
                End If

                If Not IsNumeric(txtOperacaoCompra.Text) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txtOperacaoCompra, "Código da Operação Compra é Obrigatório.")
                End If
            Else
                Call Provider_Erro(frm_Principal.ErrorProvider, txtOperacaoDevolucao, "")
                Call Provider_Erro(frm_Principal.ErrorProvider, txtOperacaoCompra, "")
            End If

            ' The production unit is required only when ValidarUnidadeProdutivaObrigatoria says
            ' so, and it is checked only for being empty, not for being numeric.
            If ValidarUnidadeProdutivaObrigatoria() Then
                If txtUnidadeProdutiva.Text = "" Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txtUnidadeProdutiva, "Código da Unidade Produtiva é Obrigatório.")
                End If
            End If

            ' The crop year is required only when a purchase operation is loaded in
            ' _operacaoCompra and that operation demands it. With no operation loaded, this check
            ' is skipped.
            If _operacaoCompra IsNot Nothing AndAlso _operacaoCompra.ObrigaSafra Then
                If txtSafra.Text = "" Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txtSafra, "Código da Safra é Obrigatório.")
                End If
            End If

            ' This is the single exit for all the field errors collected above: the user is warned
            ' once, and Seta_Foco_Erro is called to move focus.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                Call MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' This runs after the field check, so for type 2 txtOperacaoCompra already holds a
            ' numeric code and CInt succeeds. The operation is read again from the repository
            ' here, not taken from _operacaoCompra.
            If (cmb_Tipo_Contrato.SelectedIndex = 2) AndAlso _repositorioContrato.ObterOperacaoCereal(CInt(txtOperacaoCompra.Text)).ObrigaInfoReporte Then
                ' Index 0 of the Monsanto soy combo counts as "not informed", which the operation
                ' does not accept.
                If Me.cmb_Soja_Monsanto.SelectedIndex = 0 Then
                    Call MsgBox("Operação exige informação Soja Monsanto.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Call Me.cmb_Soja_Monsanto.Focus()
                    Exit Sub
                End If
                ' With soy index 2, the test result must be one of indexes 0 to 3. For example, no
                ' selection (index -1) fails all four comparisons and triggers the message.
                If Me.cmb_Soja_Monsanto.SelectedIndex = 2 AndAlso Not Me.cmb_Resultado_Teste.SelectedIndex = 0 And
                    Not Me.cmb_Resultado_Teste.SelectedIndex = 1 And Not Me.cmb_Resultado_Teste.SelectedIndex = 2 And Not Me.cmb_Resultado_Teste.SelectedIndex = 3 Then
                    Call MsgBox("Para Soja Monsanto Testado, deve ser informado Resultado do Teste.", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Call Me.cmb_Resultado_Teste.Focus()
                    Exit Sub
                End If
            End If

            ' The same check also runs near the end of Localizar.
            VerificarObrigatoriedadeMonsanto()

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Iniciando Gravação."

            Application.DoEvents()

            ' A failed balance validation stops the save before anything is written.
            If Not ValidarSaldo() Then Exit Sub

            ' A positive Codigo exists only after Localizar has mapped a loaded record; it selects
            ' an update and keeps the searched code. On insert, the code returned by the service
            ' becomes the searched code, so Localizar reloads the saved record either way.
            If _contratoRcv.Codigo > 0 Then
                Variaveis.Codigo_Pesquisado = _contratoRcv.Codigo
                _contratoRcvServico.AlterarContratoRcv(PopularContrato())
            Else
                Variaveis.Codigo_Pesquisado = _contratoRcvServico.GravarContratoRcv(PopularContrato())
            End If

            frm_Principal.sta_Menu.Items(0).Text = "Gravação Concluída com Sucesso."

            If Comando = 0 Then
                Call Controla_Botoes(AcaoFormulario.Localizar)
            End If

            ' Reloading from the server refreshes labels and logins and remaps _contratoRcv with
            ' the stored code, so saving again updates instead of inserting a duplicate.
            Call Localizar()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Builds a new ContratoRcv from the controls, carrying over Codigo from _contratoRcv so the
    ''' service can tell which record is meant. Quantity, value, tax and freight texts are converted
    ''' with CDbl without a prior check here; non-numeric text raises an exception that Gravar
    ''' reports.
    ''' </summary>
    Private Function PopularContrato() As ContratoRcv

        Dim contratoRcvResult As ContratoRcv = New ContratoRcv
        contratoRcvResult.Codigo = _contratoRcv.Codigo
        contratoRcvResult.CodigoUsuarioAt = Variaveis.Codigo_Usuario
        contratoRcvResult.CodigoEntidade = txt_Entidade.Text
        contratoRcvResult.CodigoMaterial = txt_Produto.Text
        contratoRcvResult.DataEmissao = CDate(txt_DtEmissao.Text)

        contratoRcvResult.Quantidade = CDbl(txt_NrQuantidade.Text)
        contratoRcvResult.ValorUnitario = CDbl(txt_VlUnitario.Text)
        contratoRcvResult.Valor = CDbl(txt_VlTotal.Text)

        ' The combo index itself is stored as the contract type, so the order of the combo items
        ' is the stored code. PopularFormulario assigns it straight back to SelectedIndex.
        contratoRcvResult.TipoContrato = cmb_Tipo_Contrato.SelectedIndex
        ' Both timestamps come from the server clock through Busca_DataHora_Servidor rather than
        ' the local machine.
        contratoRcvResult.DataAtualizacao = Busca_DataHora_Servidor(4)
        contratoRcvResult.DataCadastro = Busca_DataHora_Servidor(4)

        contratoRcvResult.AliquotaFunrural = CDbl(txtAlFunrural.Text)
        contratoRcvResult.ValorFunrural = CDbl(txtValorFunrural.Text)
        contratoRcvResult.DescontoFunrural = chkGerarDescontoFunrural.Checked
        contratoRcvResult.DescontoSenar = chkGerarDescontoSenar.Checked
        contratoRcvResult.AliquotaSenar = CDbl(txtAlSenar.Text)
        contratoRcvResult.ValorSenar = CDbl(txtValorSenar.Text)
        contratoRcvResult.AliquotaRoyalties = CDbl(txtAlRoyalties.Text)
        contratoRcvResult.ValorRoyalties = CDbl(txtValorRoyalties.Text)
        contratoRcvResult.ValorTotalRcv = CDbl(txtTotalRCV.Text)

        contratoRcvResult.ValorUnitarioDevolucao = CDbl(txtValorUnitarioDevolucao.Text)
        contratoRcvResult.ValorFrete = CDbl(txtValorFrete.Text)

        contratoRcvResult.CodigoStatus = ed_Status.Text

        ' An empty freight code is sent as Nothing instead of an empty string; the crop field code
        ' below follows the same rule.
        contratoRcvResult.CodigoFrete =
            If(txtFrete.Text <> "",
               txtFrete.Text,
               Nothing)

        ' The balance-block and billing dates are always sent empty from this form; they are shown
        ' only as read-only text by RetornarDataBloqueioSaldo.
        contratoRcvResult.DataBloqueioSaldo = CType(Nothing, System.Nullable(Of Date))
        contratoRcvResult.DataFaturamento = CType(Nothing, System.Nullable(Of Date))

        contratoRcvResult.CodigoLavoura = If(txtLavoura.Text <> "", txtLavoura.Text, Nothing)

        ' The optional codes below are assigned only when their fields are filled, otherwise the
        ' new object keeps its default values.
        If Not txtSafra.Text.Equals("") Then
            contratoRcvResult.CodigoSafra = CInt(txtSafra.Text)
        End If

        If Not txt_OBS.Text.Equals("") Then
            contratoRcvResult.Observacao = txt_OBS.Text
        End If

        If Not txt_FrPagto.Text.Equals("") Then
            contratoRcvResult.CodigoFormaPagamento = CInt(txt_FrPagto.Text)
        End If

        If Not txt_Carteira.Text.Equals("") Then
            contratoRcvResult.CodigoCarteira = txt_Carteira.Text
        End If

        If Not txtUnidadeProdutiva.Text.Equals("") Then
            contratoRcvResult.CodigoUnidadeProdutiva = CInt(txtUnidadeProdutiva.Text)
        End If

        ' The authorizing user is recorded only when the quantity exceeds _saldoDisponivel. For
        ' example, 120 against a balance of 100 stores Variaveis.codigoUsuarioAutorizou, while 80
        ' leaves it unset.
        If CDbl(txt_NrQuantidade.Text) > _saldoDisponivel Then
            contratoRcvResult.CodigoUsuarioAutorizouCredito = Variaveis.codigoUsuarioAutorizou
        End If

        ' Soy index 0 is not stored. The test result is stored only for soy index 2, the same case
        ' that Gravar validates.
        If cmb_Soja_Monsanto.SelectedIndex > 0 Then
            contratoRcvResult.NumeroMonsantoSoja = cmb_Soja_Monsanto.SelectedIndex
        End If

        If cmb_Soja_Monsanto.SelectedIndex = 2 Then
            contratoRcvResult.NumeroMonsantoResultadoTeste = cmb_Resultado_Teste.SelectedIndex
        End If

        If IsNumeric(txt_Cod_Outro_Recebedor.Text) Then
            contratoRcvResult.CodigoMonsantoOutroRecebedor = CInt(txt_Cod_Outro_Recebedor.Text)
        End If

        If IsNumeric(txtOperacaoCompra.Text) Then
            contratoRcvResult.CodigoOperacaoCompra = CInt(txtOperacaoCompra.Text)
        End If

        If IsNumeric(txtOperacaoDevolucao.Text) Then
            contratoRcvResult.CodigoOperacaoDevolucao = CInt(txtOperacaoDevolucao.Text)
        End If

        Return contratoRcvResult

    End Function

    ''' <summary>
    ''' Copies a loaded contract into the controls. Optional codes that are Nothing leave their
    ''' fields untouched, so this relies on Localizar calling Type_Cast first. The unit price uses
    ''' the branch's decimal places; for example, CasasDecimaisValorUnitario 4 gives format "N4".
    ''' </summary>
    Private Sub PopularFormulario(dadosContratoCereal As DadosContratoRcv)


        txtCodigo.Text = dadosContratoCereal.Codigo
        txt_Entidade.Text = dadosContratoCereal.CodigoEntidade
        txt_Produto.Text = dadosContratoCereal?.CodigoMaterial
        If dadosContratoCereal.DataEmissao IsNot Nothing Then
            txt_DtEmissao.Text = dadosContratoCereal?.DataEmissao.GetValueOrDefault.ToString("dd/MM/yyyy")
        End If
        txt_NrQuantidade.Text = dadosContratoCereal.Quantidade.ToString("N2")
        If dadosContratoCereal.ValorUnitario.HasValue Then
            txt_VlUnitario.Text = dadosContratoCereal?.ValorUnitario.GetValueOrDefault.ToString(String.Format("N{0}", _filial.CasasDecimaisValorUnitario))
        End If
        txt_VlTotal.Text = dadosContratoCereal.Valor.ToString("N2")
        cmb_Tipo_Contrato.SelectedIndex = dadosContratoCereal.TipoContrato
        lbl_DtAtualizacao.Text = dadosContratoCereal.DataAtualizacao.ToString("dd/MM/yyyy")

        txtAlFunrural.Text = dadosContratoCereal.AliquotaFunrural.ToString("N2")
        txtValorFunrural.Text = dadosContratoCereal.ValorFunrural.ToString("N2")

        chkGerarDescontoFunrural.Checked = dadosContratoCereal.DescontoFunrural
        chkGerarDescontoSenar.Checked = dadosContratoCereal.DescontoSenar

        txtAlSenar.Text = dadosContratoCereal.AliquotaSenar.ToString("N2")
        txtValorSenar.Text = dadosContratoCereal.ValorSenar.ToString("N2")

        txtAlRoyalties.Text = dadosContratoCereal.AliquotaRoyalties.ToString("N2")
        txtValorRoyalties.Text = dadosContratoCereal.ValorRoyalties.ToString("N2")

        txtTotalRCV.Text = dadosContratoCereal.ValorTotalRcv.ToString("N2")

        txtValorUnitarioDevolucao.Text = dadosContratoCereal.ValorUnitarioDevolucao.ToString("N2")
        txtValorFrete.Text = dadosContratoCereal.ValorFrete.ToString("N2")

        ed_Status.Text = dadosContratoCereal.CodigoStatus
        txt_OBS.Text = dadosContratoCereal.Observacao

        txtOperacaoCompra.Text = If(dadosContratoCereal.CodigoOperacaoCompra Is Nothing, "", dadosContratoCereal.CodigoOperacaoCompra)
        txtOperacaoDevolucao.Text = If(dadosContratoCereal.CodigoOperacaoDevolucao Is Nothing, "", dadosContratoCereal.CodigoOperacaoDevolucao)
        txtFrete.Text = dadosContratoCereal.CodigoFrete

        If dadosContratoCereal.CodigoFormaPagamento IsNot Nothing Then txt_FrPagto.Text = dadosContratoCereal.CodigoFormaPagamento
        If dadosContratoCereal.CodigoCarteira IsNot Nothing Then txt_Carteira.Text = dadosContratoCereal.CodigoCarteira
        If dadosContratoCereal.CodigoUnidadeProdutiva IsNot Nothing Then txtUnidadeProdutiva.Text = dadosContratoCereal.CodigoUnidadeProdutiva
        If dadosContratoCereal.CodigoSafra IsNot Nothing Then txtSafra.Text = dadosContratoCereal.CodigoSafra

        ' A crop field code of 0 is treated like a missing one and leaves the field as it was.
        If dadosContratoCereal.CodigoLavoura IsNot Nothing AndAlso dadosContratoCereal.CodigoLavoura <> 0 Then
            txtLavoura.Text = dadosContratoCereal.CodigoLavoura
        End If

        lbl_Usuario.Text = dadosContratoCereal.Login
        lbl_UsuarioAt.Text = dadosContratoCereal.LoginAtualizou

        lbl_Entidade.Text = dadosContratoCereal.Entidade
        lbl_FrPagto.Text = dadosContratoCereal.FormaPagamento
        lbl_Carteira.Text = dadosContratoCereal.Careteira
        lbl_Produto.Text = dadosContratoCereal.Material
        lblUnidadeProdutiva.Text = dadosContratoCereal.UnidadeProdutiva
        lblOperacaoDevolucao.Text = dadosContratoCereal.OperacaoDevolucao
        lblOperacaoCompra.Text = dadosContratoCereal.OperacaoCompra
        lblSafra.Text = dadosContratoCereal.Safra
        lblFrete.Text = dadosContratoCereal.Frete

        lblNotaProdutor.Text = RetornarDescricaoNotaProdutor(Me.txtCodigo.Text)
        lblNotaDevolucao.Text = RetornarDescricaoNotaDevolucao(Me.txtCodigo.Text)

        ' A missing soy value selects index 0 ("not informed"), and a missing test result selects
        ' index 3.
        cmb_Soja_Monsanto.SelectedIndex = If(IsNothing(dadosContratoCereal.NumeroMonsantoSoja), New System.Nullable(Of Integer)(0), dadosContratoCereal.NumeroMonsantoSoja)
        cmb_Resultado_Teste.SelectedIndex = If(IsNothing(dadosContratoCereal.NumeroMonsantoResultadoTeste), New System.Nullable(Of Integer)(3), dadosContratoCereal.NumeroMonsantoResultadoTeste)

        If IsNumeric(dadosContratoCereal.CodigoMonsantoOutroRecebedor) Then
            txt_Cod_Outro_Recebedor.Text = dadosContratoCereal.CodigoMonsantoOutroRecebedor
        End If

        lblNotaContra.Text = RetornarDescricaoContraNota(Me.txtCodigo.Text)
        ' The date label is filled from the loaded values, since PopularContrato never sends these
        ' dates.
        lblDataBloqueio.Text = RetornarDataBloqueioSaldo(dadosContratoCereal.TipoContrato, dadosContratoCereal.DataBloqueioSaldo, dadosContratoCereal.DataFaturamento)

    End Sub

    ''' <summary>
    ''' Returns text only for contract type 2. Each date is added only when it has a value; for
    ''' example, with only a billing date the result starts with " - Data Faturamento". Any other
    ''' type gives an empty string.
    ''' </summary>
    Private Function RetornarDataBloqueioSaldo(tipoContrato As Integer, dataBloqueio As Nullable(Of DateTime), dataFaturamento As Nullable(Of DateTime)) As String
        Dim dataBloqueioSaldo As String = String.Empty
        If tipoContrato = 2 Then
            dataBloqueioSaldo = If(Not IsNothing(dataBloqueio),
                                   $"Data Bloqueio Saldo {dataBloqueio.Value:dd/MM/yyyy}",
                                   "") & If(Not IsNothing(dataFaturamento),
                                   $" - Data Faturamento {dataFaturamento.Value:dd/MM/yyyy}",
                                   "")
        End If
        Return dataBloqueioSaldo
    End Function

    ''' <summary>
    ''' Keeps the loaded record in _contratoRcv so that Gravar sees its Codigo and takes the update
    ''' path.
    ''' </summary>
    Private Sub MapearContratoLocalizado(dadosContratoCereal As DadosContratoRcv)
        _contratoRcv = Mapeador.Mapear(Of ContratoRcv, DadosContratoRcv)(dadosContratoCereal, Nothing)
    End Sub

    ''' <summary>
    ''' Reloads the record whose code is in Variaveis.Codigo_Pesquisado; a code of 0 means nothing
    ''' to load, and the method returns at once.
    ''' </summary>
    Private Sub Localizar()

        Try
            If Variaveis.Codigo_Pesquisado = 0 Then Exit Sub

            Call Type_Cast(Me)

            frm_Principal.sta_Menu.Items(0).Text = "Aguarde... Buscando Registro."

            Application.DoEvents()

            Dim dadosContratoCereal As DadosContratoRcv
            dadosContratoCereal = _contratoRcvServico.ObterDadosContratoRcv(Variaveis.Codigo_Pesquisado)

            ' The controls are filled before mapping, and the status description below reads
            ' ed_Status from the filled form.
            PopularFormulario(dadosContratoCereal)

            MapearContratoLocalizado(dadosContratoCereal)

            ' An empty status code is treated as 0 when building its description.
            lblStatus.Text = AtribuirDescricaoStatus(If(ed_Status.Text = "", 0, ed_Status.Text))

            InformarSaldos()

            Variaveis.txt_DescCampo = Me.ActiveControl.Text

            ' The other receiver's name depends on txt_Cod_Outro_Recebedor, which
            ' PopularFormulario filled just above.
            lblOutroRecebedor.Text = RetornarDescricaoRecebedor()

            VerificarObrigatoriedadeMonsanto()

            Call Controla_Botoes(AcaoFormulario.Localizar)

            frm_Principal.sta_Menu.Items(0).Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento " & Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Returns the name of the entity in txt_Cod_Outro_Recebedor, or an empty string when the field
    ''' is empty or no entity is found.
    ''' </summary>
    Private Function RetornarDescricaoRecebedor() As String

        If Not txt_Cod_Outro_Recebedor.Text.Equals("") Then
            Dim resultDescricaoRecebedor = _repositorioEntidade.ObterEntidade(txt_Cod_Outro_Recebedor.Text)
            If resultDescricaoRecebedor IsNot Nothing Then
                Return resultDescricaoRecebedor.Nome
            End If
            Return ""
        End If

        Return ""

    End Function

    ''' <summary>
    ''' Comando 0 means a user-driven call: it respects the New button state and offers to save
    ''' first when the Edit button is disabled. Other values skip both steps and go straight to
    ''' resetting.
    ''' </summary>
    Private Sub Novo(ByVal Comando As Byte)

        Try
            frm_Principal.st_Status.Text = "Aguarde... Adicionando Novo Registro."

            Application.DoEvents()

            If Comando = 0 Then
                If Not btn_Novo.Enabled Then
                    Exit Sub
                End If

                If Not btn_Editar.Enabled Then
                    If MsgBox("Salvar Registro?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title) = MsgBoxResult.Yes Then
                        ' Gravar(0) switches the buttons to the Localizar state; they are switched
                        ' to Novo further down.
                        Call Gravar(0)
                    End If
                End If
            End If

            ' The loaded contract is replaced, so a later Gravar no longer carries the previous
            ' record's code into PopularContrato.
            _contratoRcv = New ContratoRcv

            ' The entity repository is rebuilt on the shared instance returned by ObterInstancia;
            ' RetornarDescricaoRecebedor uses this repository.
            _repositorioEntidade = New Mivorio.Empresarial.Repositorio.Cadastros.EntidadeRepositorio(Mivorio.Empresarial.DBO.RepositorioBaseEmpresarial.ObterInstancia)

            Call Type_Cast(Me)

            ' A new contract always starts with status code 1.
            ed_Status.Text = 1

            lblStatus.Text = AtribuirDescricaoStatus(ed_Status.Text)

            LimparSaldos()

            Call Controla_Botoes(AcaoFormulario.Novo)

            BuscarInformacoesConfiguracaoOperacao()

            ' Type index 2 is selected after the operation settings are read, so a new contract
            ' starts as the type that requires both operation codes in Gravar.
            Me.cmb_Tipo_Contrato.SelectedIndex = 2


            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception
            Call Trata_Erros(Ex.Message & vbCrLf & "Natureza do Evento " & Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
