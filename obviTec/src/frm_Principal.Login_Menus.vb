Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Usuarios
Imports Mivorio.Empresarial.Negocios.Integracoes.Nps
Imports Mivorio.Empresarial.Repositorio.Empresa
Imports Mivorio.Empresarial.Repositorio.Usuarios

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor shows the login before My.Forms holds this form, and screens reached from
    ''' the login (frm_Login_Configuracao) name frm_Principal. Registering the instance being built
    ''' as the default one lets those names find it instead of starting a second frm_Principal.
    ''' </summary>
    Private ReadOnly X_Instancia_Padrao As Boolean = Registra_Instancia_Padrao()

    ''' <summary>
    ''' Called from a field initializer, so it runs while the instance is being constructed, before
    ''' the constructor body goes on to show the login. A live default instance is kept; only a
    ''' missing or disposed one is replaced by Me. The True result exists only to give the ReadOnly
    ''' field a value.
    ''' </summary>
    Private Function Registra_Instancia_Padrao() As Boolean
        If My.Forms.m_frm_Principal Is Nothing OrElse My.Forms.m_frm_Principal.IsDisposed Then My.Forms.m_frm_Principal = Me
        Return True
    End Function

#Region "Formulário"

    ''' <summary>
    ''' After the login: the company in use (the first active one), the period shown to the
    ''' reports, the session row in TBL_USUARIOS_LOGIN and the direct-client licence check.
    ''' </summary>
    Private Sub frm_Principal_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Text = My.Application.Info.Title
            st_Status.Text = "Aguarde... Carregando Configurações."
            ' DoEvents lets the status text paint before the repository and database work below
            ' holds the UI thread.
            Application.DoEvents()

            ' The repository must exist before Seleciona_Empresa, which reads the branch, name and
            ' state through it.
            _empresaRepositorio = New EmpresaRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
            _npsServico = New NpsServico()

            ' The first active company becomes the one in use each time Load runs, including the
            ' rerun after a logoff, so a company chosen earlier is not kept.
            Call Seleciona_Empresa(_empresaRepositorio.ObterPrimeiraEmpresaAtiva())

            ' The reports read the dates by position: characters 1 to 10 and 14 onwards.
            st_Periodo.Text = Format(DateSerial(Year(Now), Month(Now), 1), "dd/MM/yyyy") & " a " & Format(Now, "dd/MM/yyyy")

            ' Runs after the company is chosen and writes one session row per call, so each rerun
            ' of Load after a logoff opens a new one.
            Call Registra_Login()

            ' Without a licence VerificaListaDirect cannot read a reseller code, and the client is
            ' not a direct one.
            Try
                ' Kept in its own Try so a failed licence lookup only clears X_Cliente_Direct.
                ' Otherwise the outer Catch would take over and the status bar would keep its
                ' loading text.
                Call VerificaListaDirect()
            Catch ex As Exception
                X_Cliente_Direct = False
            End Try

            st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Once the window is up: a user without an e-mail is asked for it (FrmCadastroEmailUsuario)
    ''' and the satisfaction survey is looked for.
    ''' </summary>
    Private Sub frm_Principal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            Dim Repositorio_Usuario As New UsuarioRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
            ' CInt narrows Codigo_Usuario for the repository. With no matching user, neither the
            ' e-mail request nor the survey lookup runs.
            Dim Usuario_Logado As Usuario = Repositorio_Usuario.ObterUsuario(CInt(Codigo_Usuario))
            If Usuario_Logado Is Nothing Then Exit Sub

            If String.IsNullOrWhiteSpace(Usuario_Logado.Email) Then
                ' The dialog receives the same Usuario object and is disposed when it closes; the
                ' address is read back from that object afterwards.
                Using Frm_Email_Usuario As New FrmCadastroEmailUsuario(Usuario_Logado)
                    Frm_Email_Usuario.ShowDialog(Me)
                End Using
                ' Saved only when the object now holds a non-blank address, so closing the dialog
                ' without giving one writes nothing.
                If Not String.IsNullOrWhiteSpace(Usuario_Logado.Email) Then Repositorio_Usuario.AtualizarEmail(Usuario_Logado.Codigo, Usuario_Logado.Email)
            End If

            ' The survey lookup runs for every user found, whether or not an e-mail was just asked
            ' for.
            _npsServico.ExistePesquisaPendente(Usuario_Logado)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

    ''' <summary>Makes Cd_Empresa the company in use: its first branch, and its name and the branch's state in the status bar.</summary>
    Public Sub Seleciona_Empresa(Cd_Empresa As Integer)
        Codigo_Empresa = Cd_Empresa
        ' The branch is stored before the state lookup, which reads it through
        ' CInt(Codigo_Filial).
        Codigo_Filial = _empresaRepositorio.ObterPrimeiraFilial(Cd_Empresa)
        st_Empresa.Text = _empresaRepositorio.ObterDescricao(Cd_Empresa)
        st_UF.Text = _empresaRepositorio.ObterUFFilial(CInt(Codigo_Filial))
    End Sub

    ''' <summary>
    ''' Opens the session row (user, CnBanco's server session id, application) that the logoff and
    ''' the closing complete with DT_LOGOUT.
    ''' </summary>
    Private Sub Registra_Login()
        ' pg_backend_pid() returns the PostgreSQL server process id serving this connection. That
        ' id identifies the session row that RegistrarLogout later closes.
        Dim Rst_Sessao As ADODB.Recordset = CnBanco.Execute("SELECT pg_backend_pid()")
        ' CLng turns the returned integer into the Long kept in Cd_SPID_BD, which the logoff tests
        ' against zero.
        Cd_SPID_BD = CLng(Rst_Sessao.Fields(0).Value)
        Rst_Sessao.Close()

        Call New UsuarioRepositorio(RepositorioBaseEmpresarial.ObterInstancia).RegistrarLogin(CInt(Codigo_Usuario), Cd_SPID_BD, My.Application.Info.Title)
        ' Marks the session as open; the logoff sets the flag to True.
        X_Saiu_Logoff = False
    End Sub

    ''' <summary>
    ''' Asks, closes the open screens, writes DT_LOGOUT of the session and shows the login again;
    ''' a new login starts a new session. Cancelling the login ends the program.
    ''' </summary>
    Private Sub st_Logoff_Click(sender As Object, e As EventArgs) Handles st_Logoff.Click
        Try
            If MsgBox("Confirma Logoff?", (MsgBoxStyle.Question Or MsgBoxStyle.YesNo), My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub

            ' MdiChildren returns an array, so closing children inside the loop does not disturb
            ' it. A child can still cancel its own close.
            For Each Frm_Filho As Form In Me.MdiChildren
                Frm_Filho.Close()
            Next
            ' A screen that refused to close keeps the session.
            If Me.MdiChildren.Length > 0 Then Exit Sub

            ' The logout is written only when a user is known and a session id was read, so a
            ' session that was never registered is not touched.
            If Codigo_Usuario > 0 AndAlso Cd_SPID_BD <> 0 Then
                Call New UsuarioRepositorio(RepositorioBaseEmpresarial.ObterInstancia).RegistrarLogout(CInt(Codigo_Usuario), Cd_SPID_BD, My.Application.Info.Title)
            End If
            ' Set even when the guard above skipped the write.
            X_Saiu_Logoff = True

            ' Each connection is closed only if it is open, and CnBanco_Log may be Nothing, so a
            ' logoff after either connection was dropped does not throw here.
            If CnBanco.State = ADODB.ObjectStateEnum.adStateOpen Then CnBanco.Close()
            If CnBanco_Log IsNot Nothing AndAlso CnBanco_Log.State = ADODB.ObjectStateEnum.adStateOpen Then CnBanco_Log.Close()

            ' The main window stays hidden while the login is shown and reappears only when
            ' ChamarTelaLogin returns.
            Me.Hide()
            Call ChamarTelaLogin()
            Me.Show()
            ' Calling the Load handler directly repeats the whole start-up for the new user:
            ' repositories, first active company, period, a fresh session row and the licence
            ' check. Show does not raise Shown a second time, so the e-mail request and the survey
            ' lookup do not repeat.
            Call frm_Principal_Load(Me, EventArgs.Empty)
        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, Me.Name)
        End Try
    End Sub

#End Region

#Region "Botões"

    Private Sub btnEmpresas_Click(sender As Object, e As EventArgs) Handles btnEmpresas.Click
        ' The toolbar buttons pass 1 to CentraMDIFilho, while the menu entries for the same
        ' screens, such as frm_Clientes and frm_Cereais_Movimento_Entrada_Saida, pass 11.
        Call CentraMDIFilho(Me, frm_Empresa_Selecao, 1)
    End Sub

    Private Sub btnClientes_Click(sender As Object, e As EventArgs) Handles btnClientes.Click
        ' The same client screen as Cadastros > Cliente, opened here with 1 instead of 11.
        Call CentraMDIFilho(Me, frm_Clientes, 1)
    End Sub

    Private Sub btn_Ticket_Pesagem_Click(sender As Object, e As EventArgs) Handles btn_Ticket_Pesagem.Click
        Call CentraMDIFilho(Me, frm_Cereais_Movimento_Entrada_Saida, 1)
    End Sub

#End Region

#Region "Cadastros"

    Private Sub mnu_Cadastros_Areas_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Areas.Click
        ' Each Cadastros entry opens the default instance of its form as an MDI child of this
        ' window, through CentraMDIFilho with 11.
        Call CentraMDIFilho(Me, frm_Cereais_Areas, 11)
    End Sub

    Private Sub mnu_Cadastros_Classes_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Classes.Click
        Call CentraMDIFilho(Me, frm_Cereais_Classes, 11)
    End Sub

    Private Sub mnu_Cadastros_Cliente_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Cliente.Click
        Call CentraMDIFilho(Me, frm_Clientes, 11)
    End Sub

    Private Sub mnu_Cadastros_Culturas_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Culturas.Click
        Call CentraMDIFilho(Me, frm_Cereais_Culturas, 11)
    End Sub

    Private Sub mnu_Cadastros_Contratos_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Contratos.Click
        Call CentraMDIFilho(Me, frm_Contratos, 11)
    End Sub

    Private Sub mnuConfiguracoesContratoRCV_Click(sender As Object, e As EventArgs) Handles mnuConfiguracoesContratoRCV.Click
        Call CentraMDIFilho(Me, frmConfiguracoesContratoRCV, 11)
    End Sub

    Private Sub mnu_Descontos_Click(sender As Object, e As EventArgs) Handles mnu_Descontos.Click
        Call CentraMDIFilho(Me, frmDescontos, 11)
    End Sub

    Private Sub mnu_Cadastros_Lavouras_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Lavouras.Click
        Call CentraMDIFilho(Me, frm_Cereais_Lavouras, 11)
    End Sub

    Private Sub mnu_Cadastros_Lotes_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Lotes.Click
        Call CentraMDIFilho(Me, frm_Lotes, 11)
    End Sub

    Private Sub mnu_Cadastros_Marcas_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Marcas.Click
        Call CentraMDIFilho(Me, frm_Materiais_Marca, 11)
    End Sub

    Private Sub mnu_Cadastros_Operacoes_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Operacoes.Click
        Call CentraMDIFilho(Me, frm_Cereais_Operacoes, 11)
    End Sub

    Private Sub mnu_Cadastros_Silos_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Silos.Click
        Call CentraMDIFilho(Me, frm_Cereais_Silos, 11)
    End Sub

    Private Sub mnu_Cadastros_Safras_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Safras.Click
        Call CentraMDIFilho(Me, frm_Cereais_Safras, 11)
    End Sub

    Private Sub mnu_Cadastros_TabelaDeDescontos_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_TabelaDeDescontos.Click
        Call CentraMDIFilho(Me, frm_Cereais_Tabela_Descontos, 11)
    End Sub

    Private Sub mnu_Cadastros_TabelaDeMelhoriasDePH_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_TabelaDeMelhoriasDePH.Click
        Call CentraMDIFilho(Me, frm_Melhoria_PH, 11)
    End Sub

    Private Sub mnu_Cadastros_Variedades_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Variedades.Click
        Call CentraMDIFilho(Me, frm_Cereais_Variedades, 11)
    End Sub

    Private Sub mnu_Cadastros_Variacao_Precos_Click(sender As Object, e As EventArgs) Handles mnu_Cadastros_Variacao_Precos.Click
        Call CentraMDIFilho(Me, frm_Cereais_Variacao_Precos, 11)
    End Sub

#End Region

#Region "Pesagem"

    Private Sub mnu_Pesagem_Ticket_Pesagem_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Ticket_Pesagem.Click
        ' The same weighing-ticket screen as the toolbar button, opened with 11.
        Call CentraMDIFilho(Me, frm_Cereais_Movimento_Entrada_Saida, 11)
    End Sub

    Private Sub mnu_Pesagem_Ticket_Pendentes_Pesagem_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Ticket_Pendentes_Pesagem.Click
        ' Pending tickets go through CentraBusca_Pendencias instead of CentraMDIFilho and take no
        ' number.
        Call CentraBusca_Pendencias(Me, frm_Busca_Tickets_Pesagem_Pendentes)
    End Sub

    Private Sub mnu_Pesagem_Ticket_Manutencao_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Ticket_Manutencao.Click
        Call CentraMDIFilho(Me, frm_Cereais_Manutencao_Movimento_Entrada_Saida, 11)
    End Sub

    Private Sub mnu_Pesagem_Transferencia_Produtor_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Transferencia_Produtor.Click
        Call CentraMDIFilho(Me, frm_Cereais_Transferencia_Produtor, 11)
    End Sub

#Region "Relatórios"

    Private Sub mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1.Click

        ' Each click assigns a new frm_Rel_Agricola to this field, so the field points to the
        ' latest window even if an earlier one is still open.
        frm_Rel_Agricola_Extrato_Produtor_Layout_1 = New frm_Rel_Agricola
        ' Every Pesagem report uses the same frm_Rel_Agricola class. The name string, title,
        ' report group and variant caption passed here are what set this window apart.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Extrato_Produtor_Layout_1, "frm_Rel_Agricola_Extrato_Produtor_Layout_1",
                                      "Relatório de Extrato de Produtor - Layout 1", "Extrato - Produtor", "Layout 1", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2.Click

        frm_Rel_Agricola_Extrato_Produtor_Layout_2 = New frm_Rel_Agricola
        ' Same form class as Layout 1; only the field, the name string and the "Layout 2" caption
        ' differ.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Extrato_Produtor_Layout_2, "frm_Rel_Agricola_Extrato_Produtor_Layout_2",
                                      "Relatório de Extrato de Produtor - Layout 2", "Extrato - Produtor", "Layout 2", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Data_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Data.Click

        frm_Rel_Agricola_Diario_Pesagem_Data = New frm_Rel_Agricola
        ' The daily-weighing entries all pass "Diário de Pesagem" as the group caption and vary
        ' the last caption by the field the report groups on.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Data, "frm_Rel_Agricola_Diario_Pesagem_Data",
                                      "Relatório de Diário de Pesagem por Data", "Diário de Pesagem", "Data", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Produto.Click

        frm_Rel_Agricola_Diario_Pesagem_Produto = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Produto, "frm_Rel_Agricola_Diario_Pesagem_Produto",
                                      "Relatório de Diário de Pesagem por Produto", "Diário de Pesagem", "Produto", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Produto_Classe.Click

        frm_Rel_Agricola_Diario_Pesagem_Produto_Classe = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Produto_Classe, "frm_Rel_Agricola_Diario_Pesagem_Produto_Classe",
                                      "Relatório de Diário de Pesagem por Produto - Classe", "Diário de Pesagem", "Produto - Classe", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Area_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Area.Click

        frm_Rel_Agricola_Diario_Pesagem_Area = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Area, "frm_Rel_Agricola_Diario_Pesagem_Area",
                                      "Relatório de Diário de Pesagem por Área", "Diário de Pesagem", "Área", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Silo_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Silo.Click

        frm_Rel_Agricola_Diario_Pesagem_Silo = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Silo, "frm_Rel_Agricola_Diario_Pesagem_Silo",
                                      "Relatório de Diário de Pesagem por Silo", "Diário de Pesagem", "Silo", 11)

    End Sub

    ''' <summary>The menu's Tag is frm_Rel_Agricola_Diario_Pesagem_Silo, so the window takes that name.</summary>
    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Variedade.Click

        frm_Rel_Agricola_Diario_Pesagem_Variedade = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Variedade, "frm_Rel_Agricola_Diario_Pesagem_Silo",
                                      "Relatório de Diário de Pesagem por Variedade", "Diário de Pesagem", "Variedade", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Transportador.Click

        frm_Rel_Agricola_Diario_Pesagem_Transportador = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Transportador, "frm_Rel_Agricola_Diario_Pesagem_Transportador",
                                      "Relatório de Diário de Pesagem por Transportador", "Diário de Pesagem", "Transportador", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Motorista.Click

        frm_Rel_Agricola_Diario_Pesagem_Motorista = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Motorista, "frm_Rel_Agricola_Diario_Pesagem_Motorista",
                                      "Relatório de Diário de Pesagem por Motorista", "Diário de Pesagem", "Motorista", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Operacao.Click

        frm_Rel_Agricola_Diario_Pesagem_Operacao = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Operacao, "frm_Rel_Agricola_Diario_Pesagem_Operacao",
                                      "Relatório de Diário de Pesagem por Operação", "Diário de Pesagem", "Operação", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Diario_Pesagem_Lavoura.Click

        frm_Rel_Agricola_Diario_Pesagem_Lavoura = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Diario_Pesagem_Lavoura, "frm_Rel_Agricola_Diario_Pesagem_Lavoura",
                                      "Relatório de Diário de Pesagem por Lavoura", "Diário de Pesagem", "Lavoura", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Saldos_Entidade_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Saldos_Entidade.Click

        ' The balance entries pass "Saldos" as the group caption and vary the last caption by
        ' entity or product.
        frm_Rel_Agricola_Saldos_Entidade = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Saldos_Entidade, "frm_Rel_Agricola_Saldos_Entidade",
                                      "Relatório de Saldos - Entidade", "Saldos", "Entidade", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Saldos_Produto_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Saldos_Produto.Click

        frm_Rel_Agricola_Saldos_Produto = New frm_Rel_Agricola
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Saldos_Produto, "frm_Rel_Agricola_Saldos_Produto",
                                      "Relatório de Saldos - Produto", "Saldos", "Produto", 11)

    End Sub

    Private Sub mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade_Click(sender As Object, e As EventArgs) Handles mnu_Pesagem_Relatorios_Movimentacao_Produtos_Entidade.Click

        frm_Rel_Agricola_Movimentacao_Produto_Entidade = New frm_Rel_Agricola
        ' The field is named with the singular Produto while the menu uses Produtos; the name
        ' string follows the field.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Agricola_Movimentacao_Produto_Entidade, "frm_Rel_Agricola_Movimentacao_Produto_Entidade",
                                      "Relatório de Movimentação de Produtos - Entidade", "Movimentação de Produto", "Entidade", 11)

    End Sub

#End Region

#End Region

#Region "Administração"

    Private Sub mnu_Administracao_Programas_Click(sender As Object, e As EventArgs) Handles mnu_Administracao_Programas.Click
        ' The only Administração entry, opened like the Cadastros screens.
        Call CentraMDIFilho(Me, frm_Formularios, 11)
    End Sub

#End Region

#Region "Aviação"

    Private Sub mnu_Aviacao_Cadastros_Aeronaves_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Cadastros_Aeronaves.Click
        ' Aviation records open through CentraMDIFilho with 11, like the other Cadastros.
        Call CentraMDIFilho(Me, frm_Aviacao_Aeronave, 11)
    End Sub

    Private Sub mnu_Aviacao_Cadastros_Tipo_Servico_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Cadastros_Tipo_Servico.Click
        Call CentraMDIFilho(Me, frm_Aviacao_Tipo_Servico, 11)
    End Sub

    Private Sub mnu_Aviacao_Cadastros_Culturas_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Cadastros_Culturas.Click
        Call CentraMDIFilho(Me, frm_Aviacao_Cultura, 11)
    End Sub

    Private Sub mnu_Aviacao_Cadastros_Equipes_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Cadastros_Equipes.Click
        Call CentraMDIFilho(Me, frm_Aviacao_Equipes, 11)
    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aplicacao_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aplicacao.Click
        ' This aviation screen opens through CentraMDIFilho, unlike the aviation report entries
        ' below. Each of those passes a new frm_Rel_Aplicacao_Aerea to CentraMDIFilho_Relatorio.
        Call CentraMDIFilho(Me, frm_Aviacao_Relatorio_Aplicacao, 11)
    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Aeronve_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Aeronve.Click

        frm_Rel_Aplicacao_Aerea_Aeronave = New frm_Rel_Aplicacao_Aerea
        ' The aviation reports share "Aviação" as the group caption, and the last caption names
        ' the grouping.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Aeronave, "frm_Rel_Aplicacao_Aerea_Aeronave",
                                      "Relatório de Aviação por Aeronave", "Aviação", "Aeronave", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cidade_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cidade.Click

        frm_Rel_Aplicacao_Aerea_Cidade = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cidade, "frm_Rel_Aplicacao_Aerea_Cidade",
                                      "Relatório de Aviação por Cidade", "Aviação", "Cidade", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cliente_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cliente.Click

        frm_Rel_Aplicacao_Aerea_Cliente = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cliente, "frm_Rel_Aplicacao_Aerea_Cliente",
                                      "Relatório de Aviação por Cliente", "Aviação", "Cliente", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cliente_Inscricao.Click

        frm_Rel_Aplicacao_Aerea_Cliente_Inscricao = New frm_Rel_Aplicacao_Aerea
        ' The caption "Inscrição Cliente" reverses the word order of the title.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cliente_Inscricao, "frm_Rel_Aplicacao_Aerea_Cliente_Inscricao",
                                      "Relatório de Aviação por Cliente - Inscrição", "Aviação", "Inscrição Cliente", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cliente_Sem_Valor.Click

        frm_Rel_Aplicacao_Aerea_Cliente_Sem_Valor = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cliente_Sem_Valor, "frm_Rel_Aplicacao_Aerea_Cliente_Sem_Valor",
                                      "Relatório de Aviação por Cliente - Sem Valor", "Aviação", "Cliente Sem Valor", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cliente_Socio.Click

        frm_Rel_Aplicacao_Aerea_Cliente_Socio = New frm_Rel_Aplicacao_Aerea
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cliente_Socio, "frm_Rel_Aplicacao_Aerea_Cliente_Socio",
                                      "Relatório de Aviação por Cliente - Sócio", "Aviação", "Cliente Sócio", 11)

    End Sub

    Private Sub mnu_Aviacao_Relatorios_Aviacao_Cultura_Click(sender As Object, e As EventArgs) Handles mnu_Aviacao_Relatorios_Aviacao_Cultura.Click

        frm_Rel_Aplicacao_Aerea_Cultura = New frm_Rel_Aplicacao_Aerea
        ' Like the other aviation reports, each click creates a new window and stores it in its
        ' own field.
        Call CentraMDIFilho_Relatorio(Me, frm_Rel_Aplicacao_Aerea_Cultura, "frm_Rel_Aplicacao_Aerea_Cultura",
                                      "Relatório de Aviação por Cultura", "Aviação", "Cultura", 11)

    End Sub

#End Region

End Class
