' Handles the main window's menu and toolbar clicks for reports, administration, help, contracts,
' discounts and the AI assistant, each by opening a child window through CentraMDIFilho or
' CentraMDIFilho_Relatorio. Report handlers that share one form class create a fresh instance,
' store it in a per-report field, and pass a name, title, group and subgroup that tell the
' variants apart. The help path loads the current user and a decrypted license key, asks the
' support service for a URL and opens it with the system's default handler. VerificaListaDirect
' reads the configuration table to set the X_Cliente_Direct flag.
Imports Ninject
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Cereais.Enumeradores
Imports Mivorio.Empresarial.Entities.Usuarios
Imports Mivorio.Empresarial.Negocios
Imports Mivorio.Empresarial.Negocios.Integracoes.Movidesk
Imports Mivorio.Empresarial.Repositorio.Padroes
Imports Mivorio.Empresarial.Repositorio.Usuarios
Imports Mivorio.SuporteOnline.Exceptions

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Variaveis"

#Region "Relatorios"

    'DECLARACAO DAS VARIAVEIS PARA RELATORIOS

#End Region

#End Region

#Region "Aviação"

#Region "Relatórios"

#Region "Data"

    ''' <summary>
    ''' Every aviation report handler below follows this pattern: the same frm_Rel_Aplicacao_Aerea
    ''' class is instantiated, and only the field, the name string (which repeats the field's name),
    ''' the title and the subgroup differ. A new variant therefore needs its own field and handler
    ''' with its own strings.
    ''' </summary>
    Private Sub mnu_Aviacao_Relatorios_Aviacao_Data_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Data.Click

        ' A new instance is created on each click and replaces whatever form the field held
        ' before, so the field always refers to the most recent one.
        frm_Rel_Aplicacao_Aerea_Data = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Data, "frm_Rel_Aplicacao_Aerea_Data",
                                      "Relatório de Aviação por Data", "Aviação", "Data", 11)

    End Sub

#End Region

#Region "Empresa"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Empresa_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Empresa.Click

        frm_Rel_Aplicacao_Aerea_Empresa = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Empresa, "frm_Rel_Aplicacao_Aerea_Empresa",
                                      "Relatório de Aviação por Empresa", "Aviação", "Empresa", 11)

    End Sub

#End Region

#Region "Equipe"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Equipe_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Equipe.Click

        frm_Rel_Aplicacao_Aerea_Equipe = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Equipe, "frm_Rel_Aplicacao_Aerea_Equipe",
                                      "Relatório de Aviação por Equipe", "Aviação", "Equipe", 11)

    End Sub

#End Region

#Region "Executor"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Executor_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Executor.Click

        frm_Rel_Aplicacao_Aerea_Executor = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Executor, "frm_Rel_Aplicacao_Aerea_Executor",
                                      "Relatório de Aviação por Executor", "Aviação", "Executor", 11)

    End Sub

#End Region

#Region "Piloto"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Piloto_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Piloto.Click

        frm_Rel_Aplicacao_Aerea_Piloto = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Piloto, "frm_Rel_Aplicacao_Aerea_Piloto",
                                      "Relatório de Aviação por Piloto", "Aviação", "Piloto", 11)

    End Sub

#End Region

#Region "Produto"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Produto_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Produto.Click

        frm_Rel_Aplicacao_Aerea_Produto = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Produto, "frm_Rel_Aplicacao_Aerea_Produto",
                                      "Relatório de Aviação por Produto", "Aviação", "Produto", 11)

    End Sub

#End Region

#Region "Safra"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Safra_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Safra.Click

        frm_Rel_Aplicacao_Aerea_Safra = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Safra, "frm_Rel_Aplicacao_Aerea_Safra",
                                      "Relatório de Aviação por Safra", "Aviação", "Safra", 11)

    End Sub

#End Region

#Region "Tipo de Serviço"

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Tipo_Servico.Click

        frm_Rel_Aplicacao_Aerea_Tipo_Servico = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Tipo_Servico, "frm_Rel_Aplicacao_Aerea_Tipo_Servico",
                                      "Relatório de Aviação por Tipo de Serviço", "Aviação", "Tipo Serviço", 11)

    End Sub

#End Region

#End Region

#End Region

#Region "Administracao"

    Private Sub mnu_Administracao_Configuracao_Balanca_Click(sender As Object, e As EventArgs) Handles mnu_Administracao_Configuracao_Balanca.Click

        ' Unlike the report handlers, this passes an existing form field instead of creating a new
        ' instance, so the instance that field already holds is the one shown.
        Call CentraMDIFilho(Me, frm_Configuracao_Balanca, 11)

    End Sub

#End Region

#Region "Ajuda"

    '---------------------------------------------------------------------------------------------------------------------
    '| Rotina:             mnu_Ajuda_SuporteOnLine_Click                                                                 |
    '|-------------------------------------------------------------------------------------------------------------------|
    '| Objetivo:           Rotina responsável para invocar o processo que permite acesso ao sistema de chamados para   |
    '|                     à empresa de desenvolvimento do produto.                                                      |
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub mnu_Ajuda_SuporteOnLine_Click(sender As Object, e As EventArgs) Handles mnu_Ajuda_SuporteOnLine.Click
        ' ResponseErroException is shown as a plain warning with its own message. Any other
        ' failure goes to Trata_Erros with this handler's name appended for context.
        Try
            Dim usuario As Usuario
            Dim personalizacao As String

            ' If Codigo_Usuario cannot be converted to an integer, Convert.ToInt32 throws and the
            ' general Catch below reports it.
            usuario = New UsuarioRepositorio(RepositorioBaseEmpresarial.ObterInstancia).ObterUsuario(Convert.ToInt32(Codigo_Usuario))

            ' The license key is decrypted once here and handed to SuporteOnline, which both
            ' checks it and passes it on to the support service.
            personalizacao = New PadroesRepositorio(RepositorioBaseEmpresarial.ObterInstancia).ObterConfiguracoesPersonalizacao().DesencriptarIdMivorio()

            SuporteOnline(usuario, personalizacao)

        Catch ex As ResponseErroException
            MsgBox(ex.Message, vbExclamation + vbOKOnly, My.Application.Info.Title)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza Do Evento " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

    '---------------------------------------------------------------------------------------------------------------------
    '| Rotina:             SuporteOnline                                                                                 |
    '|-------------------------------------------------------------------------------------------------------------------|
    '| Objetivo:           Rotina responsável para invocar o processo que permite acesso ao sistema de chamados para   |
    '|                     à empresa de desenvolvimento do produto.                                                      |
    '---------------------------------------------------------------------------------------------------------------------
    Private Sub SuporteOnline(usuario As Usuario, personalizacao As String)
        ' A blank or whitespace-only key stops the flow before any service object is built, so the
        ' service never receives an empty license.
        If String.IsNullOrWhiteSpace(personalizacao) Then
            MsgBox("Licença não encontrada.", vbExclamation + vbOKOnly, My.Application.Info.Title)
            Exit Sub
        End If

        Dim servicoSuporte As SuporteOnlineServico
        Dim webServiceUrl As String

        servicoSuporte = New SuporteOnlineServico(personalizacao)
        ' The lookup result is used only for its Url. A blank URL is treated as a not-found case
        ' below rather than being passed to Process.Start.
        webServiceUrl = servicoSuporte.BuscarUsuarioMivorioId(usuario, personalizacao).Url

        If String.IsNullOrWhiteSpace(webServiceUrl) Then
            MsgBox("URL de acesso não encontrada.", vbExclamation + vbOKOnly, My.Application.Info.Title)
            Exit Sub
        End If

        ' Process.Start with a URL hands it to the operating system's default handler, normally
        ' the browser, rather than opening anything inside this application.
        System.Diagnostics.Process.Start(webServiceUrl)
    End Sub

    ''' <summary>
    ''' Decrypts the second selected column and sets X_Cliente_Direct to True when its last three
    ''' characters, read as an integer, equal 3 or 6. The flag is never set to False here, so an
    ''' earlier True value persists.
    ''' </summary>
    Private Sub VerificaListaDirect()
        Dim Rst_Configuracao_Personalizacao As ADODB.Recordset
        Dim S_Sql As String
        Dim s_Crypto As New Cryptografia
        Dim licencaasub As String

        Rst_Configuracao_Personalizacao = New ADODB.Recordset
        Rst_Configuracao_Personalizacao.ActiveConnection = CnBanco
        ' A client-side cursor loads the result into memory, so the fields can still be read after
        ' Abrir_RecordSet returns.
        Rst_Configuracao_Personalizacao.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Rows are ordered by CD_ID and only the current record after opening is read, so the row
        ' with the lowest CD_ID decides the result.
        S_Sql = "SELECT CD_ID_MIVORIO, CD_REVENDA_MIVORIO " &
                "FROM DBO.TBL_CONFIGURACOES_PERSONALIZACAO " &
                "ORDER BY CD_ID"
        Call Abrir_RecordSet(System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name, 0, Rst_Configuracao_Personalizacao, S_Sql)
        S_Sql = ""

        licencaasub = s_Crypto.clsCrypto(Rst_Configuracao_Personalizacao.Fields("CD_REVENDA_MIVORIO").Value, False)
        ' Mid is 1-based, so Mid(s, Length - 2, 3) takes the last three characters. For a
        ' ten-character string it starts at position 8 and returns characters 8, 9 and 10. Or does
        ' not short-circuit, so ToInteger runs twice on the same substring.
        If ToInteger(Mid(licencaasub, licencaasub.Length - 2, 3), 0) = 3 Or ToInteger(Mid(licencaasub, licencaasub.Length - 2, 3), 0) = 6 Then
            X_Cliente_Direct = True
        End If

    End Sub

#End Region

#Region "PESAGEM"

#Region "Relatórios"

#Region "Pesagem"

#Region "Diário de Pesagem"

#Region "Depósito direto"

#End Region

#Region "Saldos Contratos"

    Private Sub mnu_Pesagem_Relatorios_Saldos_Contratos_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Saldos_Contratos.Click

        ' Same pattern as the aviation reports, here with the frm_Rel_Agricola class shared by the
        ' contract balance, monthly report and producer statement variants below.
        frm_Rel_Agricola_Saldos_Contratos = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Saldos_Contratos, "frm_Rel_Agricola_Saldos_Contratos",
                                      "Relatório de Saldos - Contratos", "Contratos", "Contratos", 11)

    End Sub

#End Region

#End Region

#Region "Reporte Mensal"

#Region "Produtor"

    Private Sub mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorio_Reporte_Mensal_Produtor.Click

        frm_Rel_Agricola_Reporte_Mensal_Produtor = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Reporte_Mensal_Produtor, "frm_Rel_Agricola_Reporte_Mensal_Produtor",
                                      "Relatório Reporte Mensal por Produtor", "Reporte Mensal", "Produtor", 11)

    End Sub

#End Region

#End Region

#Region "Extrato do Produtor"

#Region "Descontos"

    Private Sub mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Extrato_Produtor_Descontos.Click

        frm_Rel_Agricola_Extrato_Produtor_Descontos = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Extrato_Produtor_Descontos, "frm_Rel_Agricola_Extrato_Produtor_Descontos",
                                      "Relatório de Extrato de Produtor - Descontos", "Extrato - Produtor", "Descontos", 11)

    End Sub

#End Region

#Region "Produtividade"


    Private Sub mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Extrato_Produtor_Produtividade.Click

        frm_Rel_Agricola_Extrato_Produtor_Produtividade = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Extrato_Produtor_Produtividade, "frm_Rel_Agricola_Extrato_Produtor_Produtividade",
                                      "Relatório de Extrato de Produtor - Produtividade", "Extrato - Produtor", "Produtividade", 11)

    End Sub

#End Region

#End Region

#End Region

#End Region

#End Region

#Region "Contratos"

    Private Sub ContratoRCVPendenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContratoRCVPendenteToolStripMenuItem.Click
        ' Passes the existing FrmContratoRcvPendente field rather than a new instance, with the
        ' same last argument, 11, used by the report menus.
        CentraMDIFilho(Me, FrmContratoRcvPendente, 11)
    End Sub

#End Region

#Region "Botões"

#Region "Pesagem"

    ''' <summary>
    ''' Evento Click no botão de Contratos
    ''' </summary>
    Private Sub btnContrato_Click(sender As Object, e As EventArgs) Handles btnContrato.Click
        ' Both contract entries pass 1 as the last argument, unlike the 11 used by the report
        ' menus. What that value selects is decided inside CentraMDIFilho.
        CentraMDIFilho(Me, frm_Contratos, 1)
    End Sub

#End Region

#Region "Relatórios"

#Region "Contratos"

    ''' <summary>
    ''' Evento Click no menu Contratos
    ''' </summary>
    Private Sub tsmContratos_Click(sender As Object, e As EventArgs) Handles tsmContratos.Click
        CentraMDIFilho(Me, frmRelatorioContrato, 1)
    End Sub

#End Region

#Region "Diário de Pesagem"

    Private Sub tsmRelatorioPesagemDeposito_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito.Click
        ' A new frmRelatoriosDiarioPesagem is built on every click. The TipoOperacao passed to its
        ' constructor, Deposito_Direto here and Devolucao below, is the only thing that tells the
        ' two reports apart.
        CentraMDIFilho(Me, New frmRelatoriosDiarioPesagem(TipoOperacao.Deposito_Direto), 11)
    End Sub

    Private Sub tsmRelatorioPesagemDevolucao_Click(sender As Object, e As EventArgs) Handles DevoluçãoToolStripMenuItem.Click
        CentraMDIFilho(Me, New frmRelatoriosDiarioPesagem(TipoOperacao.Devolucao), 11)
    End Sub

#End Region

#End Region

#End Region

#Region "Desconto"

    Private Sub tsmImportacaoDescontoS21_Click(sender As Object, e As EventArgs) Handles tsmImportacaoDescontoS21.Click
        ' Discount windows are created fresh on every click and passed with 0 as the last
        ' argument.
        CentraMDIFilho(Me, New frmImportacaoDescontoS21, 0)
    End Sub

    Private Sub tsmManutencaoDescontos_Click(sender As Object, e As EventArgs) Handles tsmManutencaoDescontos.Click
        CentraMDIFilho(Me, New frmManutencaoDescontos, 0)
    End Sub

#End Region

#Region "IA"

    Private Sub btnAssistenteIA_Click(sender As Object, e As EventArgs) Handles btnAssistenteIA.Click

        ' Object.Equals is used because Tag is typed as Object. It tolerates a Nothing Tag and,
        ' when Tag holds a string, compares text rather than references. Only windows owned by
        ' this form are searched.
        Dim formOwnerParam As frmVisualizacaoWeb = Me.OwnedForms.OfType(Of frmVisualizacaoWeb).FirstOrDefault(Function(f) Object.Equals(f.Tag, "Assistente_IA"))

        ' Reusing the found window keeps a single assistant open, so a second click only brings it
        ' to the front and focuses it.
        If formOwnerParam IsNot Nothing Then
            formOwnerParam.BringToFront()
            formOwnerParam.Focus()
        Else
            Dim VisualizacaoWebServico = New VisualizacaoWebServico()
            ' The token service is resolved from the Ninject kernel at click time rather than held
            ' in a field, so the kernel's binding decides which implementation the assistant
            ' receives.
            VisualizacaoWebServico.VisualizarAssistenteIA(IoC.Kernel.Get(Of Mivorio.Empresarial.Negocios.Interfaces.IIAMivorioTokenServico)())
        End If
    End Sub

#End Region

End Class
