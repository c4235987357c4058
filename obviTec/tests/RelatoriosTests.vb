Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Reports: each report screen opened from its menu entry, filled as a user would and run through its own
''' handlers; the report engine's stand-in receives what the screen computed (report file, selection formula,
''' formula fields, parameters), and the rows the screen copied for the user are read back.
''' </summary>
Public Class RelatoriosTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new instance, so every test signs in before it runs.
    ''' </summary>
    Public Sub New()
        Entrar()
    End Sub

    ''' <summary>The report windows a test opened are closed after it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot, because closing a window removes it from OpenForms during the
        ' loop.
        For Each janela In Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().ToList()
            janela.Close()
        Next
        ' DoEvents lets the closes finish before the next test opens its screens.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Dates go in the current culture's short format. The two name parameters serve the screens
    ''' whose date fields are named txtDataInicial and txtDataFinal.
    ''' </summary>
    Private Shared Sub Datas(f As Form, inicial As Date, final As Date, Optional nomeInicial As String = "txt_DtInicial", Optional nomeFinal As String = "txt_DtFinal")
        Campo(f, nomeInicial).Text = inicial.ToShortDateString()
        Campo(f, nomeFinal).Text = final.ToShortDateString()
    End Sub

    ''' <summary>
    ''' Smallest entity code, used as a producer that exists; adding 1000000 to it gives a code that
    ''' doesn't match it.
    ''' </summary>
    Private Shared Function Entidade() As Long
        Return CLng(Valor("SELECT MIN(CD_ENTIDADE) FROM DBO.TBL_ENTIDADES"))
    End Function

    ''' <summary>Clicks an entry of the main screen's menu and returns the screen it opened (by its name).</summary>
    Private Shared Function Menu(entrada As String, tela As String) As Form
        ' Item finds the menu entry by name. Last takes the newest form of that name in case an
        ' earlier one is still open.
        Item(entrada).PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Name = tela)
    End Function

    ''' <summary>Runs the screen's Executar button; returns the report its new report window shows (Nothing when none opened).</summary>
    Private Shared Function Executar(f As Form) As ReportDocument
        ' The report windows already open are recorded, so the window this run opens is the one
        ' missing from the list. FirstOrDefault gives Nothing when validation stopped the run.
        Dim antes = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().ToList()
        Chamar(f, "btn_Executar_Click", f, EventArgs.Empty)
        Application.DoEvents()
        Dim janela = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().FirstOrDefault(Function(j) Not antes.Contains(j))
        If janela Is Nothing Then Return Nothing
        Dim relatorio = CType(janela.Viewer.ReportSource, ReportDocument)
        ' The viewer's text must contain the selection formula, which ties the window to the
        ' report the screen set up.
        Assert.Contains(relatorio.RecordSelectionFormula, janela.Viewer.TextoRelatorio)
        Return relatorio
    End Function

    ''' <summary>Removes the weighing tickets these tests put in the grain reports' source.</summary>
    Private Shared Sub Limpar()
        ' These tests insert their tickets only with codes from 990000 to 990099. They call this
        ' before inserting, to drop leftovers, and again in Finally.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO BETWEEN 990000 AND 990099")
    End Sub

    Private Shared Function Parametro(relatorio As ReportDocument, nome As String) As String
        ' The parameter is found by name and its current value is returned as text.
        Return CStr(relatorio.ParameterFields.Find(nome).CurrentValue)
    End Function

    <Fact>
    Public Sub Diario_de_pesagem_por_data_copia_so_o_periodo_a_entidade_e_o_produto()
        Dim e = Entidade(), p = CLng(Valor("SELECT MIN(CD_MATERIAL) FROM DBO.SEL_MATERIAIS"))
        Limpar()
        ' Three tickets: one dated today for e, one dated 40 days back and so outside the 7-day
        ' period, and one for the non-matching entity e + 1000000. Only 990001 should be copied.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_LANCAMENTO, CD_ENTIDADE, CD_PRODUTO, CD_STATUS, DT_ENTRADA) VALUES " &
                                  $"(990001, {e}, {p}, 2, CURRENT_DATE), (990002, {e}, {p}, 2, CURRENT_DATE - 40), (990003, {e + 1000000}, {p}, 2, CURRENT_DATE)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Data", "frm_Rel_Agricola_Diario_Pesagem_Data")
        Try
            Datas(f, Date.Today.AddDays(-7), Date.Today)
            Assert.True(Digitar(f, "txt_Entidade", e))
            Assert.True(Digitar(f, "txt_Produto", p))

            Dim relatorio = Executar(f)

            ' string_agg joins every copied code for this user, so a result of exactly "990001"
            ' shows that both other tickets were left out.
            Assert.Equal("990001", CStr(Valor("SELECT string_agg(CD_LANCAMENTO::text, ',') FROM DBO.TMP_CEREAIS_EXTRATO_PRODUTOR WHERE CD_USUARIO = " & Variaveis.Codigo_Usuario)))
            Assert.EndsWith("rel_Cereais_Diario_Pessagem_Data.lay", relatorio.FilePath)
            Assert.Equal("{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Variaveis.Codigo_Usuario, relatorio.RecordSelectionFormula)
            ' The title formula is a quoted string literal, which is why the single quotes are
            ' part of the expected text.
            Assert.Equal("'DIÁRIO DE PESAGEM.'", relatorio.DataDefinition.FormulaFields("Titulo_Relatorio").Text)
        Finally
            Limpar()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Extrato_sem_produtor_e_com_data_final_anterior_e_recusado()
        Dim f = Menu("mnu_Pesagem_Relatorios_Extrato_Produtor_Layout2", "frm_Rel_Agricola_Extrato_Produtor_Layout_2")
        Try
            ' The final date is a day before the initial one, and no producer is typed.
            Datas(f, Date.Today, Date.Today.AddDays(-1))

            ' Nothing means no report window opened.
            Assert.Null(Executar(f))

            Assert.Equal("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", Dialogos.UltimaMensagem())
            Assert.Equal("Data Final inferior a Data Inicial.", Erro(f, "txt_DtInicial"))
            Assert.Equal("Código do Produtor é Obrigatório.", Erro(f, "txt_Entidade"))
        Finally
            Provedor().Clear()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Saldos_por_entidade_entrega_periodo_usuario_e_filtro_monsanto()
        Dim e = Entidade()
        Limpar()
        ' A status 5 ticket for e, dated today.
        ConexaoBd.CnBanco.Execute($"INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_LANCAMENTO, CD_ENTIDADE, CD_PRODUTO, CD_STATUS, DT_ENTRADA) VALUES (990011, {e}, 1, 5, CURRENT_DATE)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Saldos_Entidade", "frm_Rel_Agricola_Saldos_Entidade")
        Try
            Datas(f, Date.Today, Date.Today)
            Assert.True(Digitar(f, "txt_Entidade", e))
            ' Index 1 of the Monsanto combo makes the screen pass the NR_MONSANTO_SOJA = 1 filter
            ' as a parameter.
            CType(Campo(f, "cmb_Soja_Monsanto"), ComboBox).SelectedIndex = 1

            Dim relatorio = Executar(f)

            Assert.EndsWith("rel_Cereais_Saldos_Entidade.lay", relatorio.FilePath)
            ' This report takes its period and user as parameters rather than through a copied
            ' table.
            Assert.Equal(Date.Today.ToShortDateString(), Parametro(relatorio, "dataInicial"))
            Assert.Equal(CStr(Variaveis.Codigo_Usuario), Parametro(relatorio, "codigoUsuario"))
            Assert.Equal(" AND (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_MONSANTO_SOJA = 1)", Parametro(relatorio, "filtroMonsanto"))
            Assert.Equal("'AGRUPADO POR ENTIDADE'", relatorio.DataDefinition.FormulaFields("Titulo_Relatorio").Text)
        Finally
            Limpar()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Aplicacao_aerea_por_cliente_copia_os_relatorios_do_cliente()
        Dim e = Entidade()
        ' An aerial application report row for e, removed again in Finally.
        ConexaoBd.CnBanco.Execute($"INSERT INTO DBO.TBL_AVIACAO_RELATORIO_APLICACAO (NR_RELATORIO_APLICACAO, CD_CLIENTE, CD_PRODUTO, CD_STATUS, DT_LANCAMENTO) VALUES (990021, {e}, 1, 1, CURRENT_DATE)")
        Dim f = Menu("mnu_Aviacao_Relatorios_Aviacao_Cliente", "frm_Rel_Aplicacao_Aerea_Cliente")
        Try
            Datas(f, Date.Today, Date.Today)
            Assert.True(Digitar(f, "txt_Entidade", e))

            Dim relatorio = Executar(f)

            ' One copy of the row must be in the temporary table under this user, and the report
            ' then selects by user.
            Assert.Equal("1", CStr(Valor("SELECT COUNT(*) FROM DBO.TMP_AVIACAO_RELATORIO_APLICACAO WHERE NR_RELATORIO_APLICACAO = 990021 AND CD_USUARIO = " & Variaveis.Codigo_Usuario)))
            Assert.EndsWith("rel_Aviacao_Cliente.lay", relatorio.FilePath)
            Assert.Equal("{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = " & Variaveis.Codigo_Usuario, relatorio.RecordSelectionFormula)
        Finally
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO WHERE NR_RELATORIO_APLICACAO = 990021")
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Diario_de_pesagem_de_devolucao_seleciona_tipo_periodo_produtor_e_produto()
        Dim e = Entidade(), p = CLng(Valor("SELECT MIN(CD_MATERIAL) FROM DBO.TBL_MATERIAIS"))
        Dim f = Menu("DevoluçãoToolStripMenuItem", "frmRelatoriosDiarioPesagem")
        Try
            ' This screen names its date fields differently, hence the two extra arguments.
            Datas(f, New Date(2026, 12, 1), New Date(2026, 12, 14), "txtDataInicial", "txtDataFinal")
            Assert.True(Digitar(f, "txtProdutor", e))
            Assert.True(Digitar(f, "txtMaterial", p))

            Dim relatorio = Executar(f)

            Assert.EndsWith("rel_Cereais_Diario_Pesagem_Devolucao.lay", relatorio.FilePath)
            ' The formula selects operation type 2, the typed period, the producer and the
            ' product, joined by AND in that order.
            Assert.Equal("{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_TIPO_OPERACAO} = 2 AND Date({SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.DT_ENTRADA}) in Date(2026, 12, 1) to Date(2026, 12, 14)" &
                         $" AND {{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_ENTIDADE}} = {e} AND {{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_PRODUTO}} = {p}", relatorio.RecordSelectionFormula)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Relatorio_de_contratos_entrega_o_filtro_do_produtor()
        Dim e = Entidade()
        Dim f = Menu("tsmContratos", "frmRelatorioContrato")
        Try
            Assert.True(Digitar(f, "txtProdutor", e))

            Dim relatorio = Executar(f)

            ' The producer goes into the filtros parameter as an IN list holding only e.
            Assert.Equal($" AND TBL_CEREAIS_CONTRATOS.CD_ENTIDADE in ({e})", Parametro(relatorio, "filtros"))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A harvest and a producer picked through the searches of two grain reports opened from the menu land each in
    ''' the report window whose button asked (the user switches to it first), as a code typed and left there does.
    ''' </summary>
    <Fact>
    Public Sub Safra_e_produtor_escolhidos_na_pesquisa_chegam_a_janela_do_relatorio_que_pediu()
        Dim e = Entidade(), safra = CLng(Valor("SELECT MIN(CD_SAFRA) FROM DBO.TBL_CEREAIS_SAFRAS"))
        Dim f = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Data", "frm_Rel_Agricola_Diario_Pesagem_Data")
        ' Two report screens are open at the same time, so each search result has two possible
        ' destinations.
        Dim g = Menu("mnu_Pesagem_Relatorios_Extrato_Produtor_Layout1", "frm_Rel_Agricola_Extrato_Produtor_Layout_1")
        Try
            ' Both searches are answered before either button is clicked.
            Dialogos.Quando("frm_PesqCereais_Safras", Sub(p) Escolher(p, safra))
            Dialogos.Quando("frm_PesqEntidades", Sub(p) Escolher(p, e))
            ' Each screen is activated before its button is clicked, as a user switching windows
            ' would do.
            f.Activate()
            Chamar(f, "btn_Safra_Click", f, EventArgs.Empty)
            g.Activate()
            Chamar(g, "btn_Entidade_Click", g, EventArgs.Empty)

            Assert.Equal(CStr(safra), Campo(f, "txt_Safra").Text)
            Assert.Equal(CStr(e), Campo(g, "txt_Entidade").Text)
            ' Joining the two fields that must stay empty shows neither value reached the other
            ' screen.
            Assert.Equal("", Campo(g, "txt_Safra").Text & Campo(f, "txt_Entidade").Text)
        Finally
            f.Close() : g.Close()
        End Try
    End Sub

    ''' <summary>The first harvest picked through the search right after a report ran (its window still open) lands in the report screen.</summary>
    <Fact>
    Public Sub Safra_escolhida_logo_apos_o_relatorio_chega_na_primeira_vez()
        Dim safra = CLng(Valor("SELECT MIN(CD_SAFRA) FROM DBO.TBL_CEREAIS_SAFRAS"))
        Limpar()
        ConexaoBd.CnBanco.Execute($"INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_LANCAMENTO, CD_ENTIDADE, CD_PRODUTO, CD_STATUS, DT_ENTRADA) VALUES (990071, {Entidade()}, 1, 2, CURRENT_DATE)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Data", "frm_Rel_Agricola_Diario_Pesagem_Data")
        Try
            Datas(f, Date.Today, Date.Today)
            ' The report runs first, so its window is still open when the harvest search is used.
            Assert.NotNull(Executar(f))
            Dialogos.Quando("frm_PesqCereais_Safras", Sub(p) Escolher(p, safra))
            f.Activate()
            Chamar(f, "btn_Safra_Click", f, EventArgs.Empty)

            ' The harvest must land on this first search, with no repeat needed.
            Assert.Equal(CStr(safra), Campo(f, "txt_Safra").Text)
        Finally
            Limpar()
            f.Close()
        End Try
    End Sub

    ''' <summary>One message received as an SMTP server on this machine would take it (the user's server for the test).</summary>
    Private Shared Function Receber(servidor As Net.Sockets.TcpListener) As String
        ' The greeting is 220, and every command gets 250 except DATA, which gets 354. Lines after
        ' DATA are collected until the "." line; QUIT outside the data, or a closed connection,
        ' ends the loop.
        Using cliente = servidor.AcceptTcpClient(), fluxo = cliente.GetStream(), leitor As New IO.StreamReader(fluxo), escritor As New IO.StreamWriter(fluxo) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim mensagem As New Text.StringBuilder, dados As Boolean
            escritor.WriteLine("220 localhost")
            Do
                Dim linha = leitor.ReadLine()
                ' ReadLine returns Nothing once the client has closed the connection.
                If linha Is Nothing OrElse (Not dados AndAlso linha.StartsWith("QUIT")) Then Exit Do
                If dados AndAlso linha <> "." Then
                    mensagem.AppendLine(linha)
                Else
                    ' After "." dados turns false again, because "." doesn't start with DATA, and
                    ' the 250 written acknowledges the whole message.
                    escritor.WriteLine(If(linha.StartsWith("DATA"), "354 Fim com .", "250 OK"))
                    dados = linha.StartsWith("DATA")
                End If
            Loop
            Return mensagem.ToString()
        End Using
    End Function

    ''' <summary>
    ''' A report e-mailed from its window (the menu its viewer offers, Enviar Relatório por Email) reaches the user's
    ''' SMTP server with the report attached, and the e-mail is recorded with its attachment.
    ''' </summary>
    <Fact>
    Public Sub Relatorio_enviado_por_email_chega_ao_servidor_SMTP_com_o_relatorio_anexado()
        ' Listens on the IPv4 address of localhost. Port 0 lets the system pick a free port, which
        ' is read back from LocalEndpoint.
        Dim servidor As New Net.Sockets.TcpListener(Net.Dns.GetHostAddresses("localhost").First(Function(a) a.AddressFamily = Net.Sockets.AddressFamily.InterNetwork), 0)
        servidor.Start()
        ' User 1's port is kept so Finally can restore it, or set it to NULL when Valor gave
        ' Nothing.
        Dim porta = Valor("SELECT NR_PORTA FROM DBO.TBL_USUARIOS WHERE CD_CODUSUARIO = 1")
        ' User 1's SMTP port is pointed at the listener, so the e-mail goes to Receber.
        ConexaoBd.CnBanco.Execute("UPDATE DBO.TBL_USUARIOS SET NR_PORTA = " & CType(servidor.LocalEndpoint, Net.IPEndPoint).Port & " WHERE CD_CODUSUARIO = 1")
        Limpar()
        ConexaoBd.CnBanco.Execute($"INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_LANCAMENTO, CD_ENTIDADE, CD_PRODUTO, CD_STATUS, DT_ENTRADA) VALUES (990061, {Entidade()}, 1, 2, CURRENT_DATE)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Data", "frm_Rel_Agricola_Diario_Pesagem_Data")
        Try
            Datas(f, Date.Today, Date.Today)
            Dim relatorio = Executar(f)
            ' AcceptTcpClient blocks, so Receber runs on a worker thread while the UI thread
            ' sends.
            Dim recebido = Task.Run(Function() Receber(servidor))
            ' The e-mail form is filled and sent, then closed with Cancelar.
            Dialogos.Quando("frm_Email", Sub(m)
                                             Campo(m, "txt_Destinatario").Text = "cliente@localhost"
                                             Campo(m, "txt_Assunto").Text = "Diário de pesagem"
                                             Campo(m, "txt_Mensagem").Text = "Segue o relatório."
                                             CType(Campo(m, "btn_Enviar"), Button).PerformClick()
                                             CType(Campo(m, "btn_Cancelar"), Button).PerformClick()
                                         End Sub)

            ' The last report window is the one Executar just opened; its viewer's context menu
            ' starts the e-mail.
            Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().Last().Viewer.ContextMenuStrip.Items("mnu_Relatorios_Email").PerformClick()

            ' Waits up to 10 seconds. On a timeout, the messages the screens showed become the
            ' failure text.
            Assert.True(recebido.Wait(10000), String.Join(" | ", Dialogos.Mensagens))
            ' The group takes the base64 body that follows the attachment's filename header and
            ' the blank line after it.
            Dim anexo = Text.RegularExpressions.Regex.Match(recebido.Result, "filename=Relatorio\.pdf\r?\n\r?\n([A-Za-z0-9+/=\r\n]+)").Groups(1).Value
            ' The decoded attachment must contain the report's selection formula.
            Assert.Contains(relatorio.RecordSelectionFormula, Text.Encoding.UTF8.GetString(Convert.FromBase64String(anexo)))
            Assert.Contains("E-mail Enviado com Sucesso!", Dialogos.Mensagens)
            ' The newest e-mail recorded as sent must have Relatorio.pdf as its attachment.
            Assert.Equal("Relatorio.pdf", Valor("SELECT DS_NOME_ARQUIVO FROM DBO.TBL_EMAIL_ENVIADO_ANEXO WHERE CD_EMAIL = (SELECT MAX(CD_EMAIL) FROM DBO.TBL_EMAIL_ENVIADO WHERE X_ENVIADO_SUCESSO = 1)"))
        Finally
            servidor.Stop()
            ConexaoBd.CnBanco.Execute("UPDATE DBO.TBL_USUARIOS SET NR_PORTA = " & CStr(If(porta, "NULL")) & " WHERE CD_CODUSUARIO = 1")
            Limpar()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Movimento_de_contratos_filtra_por_uma_lista_de_filiais()
        ' The query is kept as text and run after each report run.
        Dim ticket = "SELECT CD_LANCAMENTO FROM DBO.SRE_TMP_CEREAIS_CONTRATOS WHERE CD_USUARIO = " & Variaveis.Codigo_Usuario & " AND CD_LANCAMENTO = 990041"
        Limpar()
        ConexaoBd.CnBanco.Execute($"INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_LANCAMENTO, CD_EMPRESA, CD_FILIAL, CD_STATUS, CD_OPERACAO, CD_ENTIDADE, CD_PRODUTO, CD_CONTRATO, DT_ENTRADA) " &
                                  $"VALUES (990041, 1, 1, 2, 1, {Entidade()}, 1, 1, LOCALTIMESTAMP)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Saldos_Contratos", "frm_Rel_Agricola_Saldos_Contratos")
        Try
            Datas(f, Date.Today, Date.Today)
            ' The branches are typed as a semicolon list: "2;3" leaves out the branch 1 ticket,
            ' and "2;1" takes it in.
            Campo(f, "txt_Filial").Text = "2;3"
            Executar(f)
            Assert.Null(Valor(ticket))

            ' Dialogos.Iniciar runs before the second report, as it does before each later run in
            ' the next test.
            Dialogos.Iniciar()
            Campo(f, "txt_Filial").Text = "2;1"
            Executar(f)
            Assert.Equal(990041, CInt(Valor(ticket)))
        Finally
            Limpar()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Relatorios_de_pesagem_leem_os_tickets_e_filtram_pela_safra()
        Dim e = Entidade(), p = CLng(Valor("SELECT MIN(CD_MATERIAL) FROM DBO.TBL_MATERIAIS"))
        Dim safra = CLng(Valor("SELECT MIN(CD_SAFRA) FROM DBO.TBL_CEREAIS_SAFRAS"))
        ' The table name is reused in every interpolated statement of this test.
        Dim ticket = "DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"
        Dim usuario = " WHERE CD_USUARIO = " & Variaveis.Codigo_Usuario
        ' Any earlier copy of 990031 is deleted before the insert.
        ConexaoBd.CnBanco.Execute($"DELETE FROM {ticket} WHERE CD_LANCAMENTO = 990031")
        ConexaoBd.CnBanco.Execute($"INSERT INTO {ticket} (CD_LANCAMENTO, CD_EMPRESA, CD_FILIAL, CD_STATUS, CD_OPERACAO, CD_ENTIDADE, CD_PRODUTO, CD_SAFRA, CD_CONTRATO, " &
                                  $"NR_PESO_ENTRADA, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PESO_LIQUIDO, DT_ENTRADA) VALUES (990031, 1, 1, 2, 1, {e}, {p}, {safra}, 1, 30000, 12000, 18000, 17500, LOCALTIMESTAMP)")
        Dim f = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Data", "frm_Rel_Agricola_Diario_Pesagem_Data")
        Dim g = Menu("mnu_Pesagem_Relatorios_Saldos_Contratos", "frm_Rel_Agricola_Saldos_Contratos")
        Dim h As Form = Nothing
        Try
            ' The weighing diary (and the statement and balances, which copy the same source) takes the harvest's ticket.
            Datas(f, Date.Today, Date.Today)
            Assert.True(Digitar(f, "txt_Safra", safra))
            Dim relatorio = Executar(f)
            Assert.Equal("{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Variaveis.Codigo_Usuario, relatorio.RecordSelectionFormula)
            Assert.Equal(17500D, CDec(Valor("SELECT NR_PESO_LIQUIDO FROM DBO.TMP_CEREAIS_EXTRATO_PRODUTOR" & usuario & " AND CD_LANCAMENTO = 990031")))
            ' Another harvest leaves it out.
            ConexaoBd.CnBanco.Execute($"UPDATE {ticket} SET CD_SAFRA = NULL WHERE CD_LANCAMENTO = 990031")
            Executar(f)
            Assert.Null(Valor("SELECT CD_LANCAMENTO FROM DBO.TMP_CEREAIS_EXTRATO_PRODUTOR" & usuario & " AND CD_LANCAMENTO = 990031"))

            ' The contract movement reads the contract's tickets (the print settings dialog answered again).
            Dialogos.Iniciar()
            Datas(g, Date.Today, Date.Today)
            relatorio = Executar(g)
            Assert.Equal("{SRE_TMP_CEREAIS_CONTRATOS.CD_USUARIO} = " & Variaveis.Codigo_Usuario, relatorio.RecordSelectionFormula)
            ' The contract movement copy keeps the ticket's contract, 1.
            Assert.Equal(1, CInt(Valor("SELECT CD_CONTRATO FROM DBO.SRE_TMP_CEREAIS_CONTRATOS" & usuario & " AND CD_LANCAMENTO = 990031")))

            ' The deposit diary selects the tickets of the direct deposit operation: the entry operation's ticket.
            Dialogos.Iniciar()
            h = Menu("mnu_Pesagem_Relatorios_Diario_Pesagem_Deposito", "frmRelatoriosDiarioPesagem")
            Datas(h, Date.Today, Date.Today, "txtDataInicial", "txtDataFinal")
            ' The deposit diary selects operation type 1, which the next assertion shows the view
            ' gives this ticket.
            Assert.StartsWith("{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_TIPO_OPERACAO} = 1 AND", Executar(h).RecordSelectionFormula)
            Assert.Equal(1, CInt(Valor("SELECT NR_TIPO_OPERACAO FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = 990031")))
        Finally
            ConexaoBd.CnBanco.Execute($"DELETE FROM {ticket} WHERE CD_LANCAMENTO = 990031")
            f.Close() : g.Close()
            ' h is opened last, so it may still be Nothing if an earlier step failed.
            If h IsNot Nothing Then h.Close()
        End Try
    End Sub

End Class

