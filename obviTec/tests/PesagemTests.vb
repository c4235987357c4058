Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The weighing ticket (frm_Cereais_Movimento_Entrada_Saida) and the pending list, driven through the screens' own
''' handlers: a ticket filled through the field searches and weighed in stays pending, opens from the pending list,
''' closes with its second weight, is found, printed and deleted; and the net weight rules (entry/exit, grades in and
''' out of the discount table's ranges, single grades, no table).
''' </summary>
Public Class PesagemTests
    Implements IDisposable

    ''' <summary>
    ''' Highest ticket code in the table when the test starts; Dispose deletes every ticket above
    ''' it. COALESCE turns an empty table into 0, so in that case every ticket saved during the test
    ''' is above the mark.
    ''' </summary>
    Private ReadOnly Ultimo_Ticket As Long

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test signs in and takes its own ticket
    ''' mark before it runs.
    ''' </summary>
    Public Sub New()
        Entrar()
        Ultimo_Ticket = CLng(Valor("SELECT COALESCE(MAX(CD_LANCAMENTO), 0) FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"))
    End Sub

    ''' <summary>The tickets a test weighed are removed after it.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit calls Dispose after each test even when an assertion failed. The delete covers the
        ' tickets the screens saved during the test as long as their codes come after the maximum
        ' read in the constructor.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO > " & Ultimo_Ticket)
    End Sub

    ''' <summary>
    ''' Material code looked up by its exact description, so the tests type the seed's codes rather
    ''' than fixed numbers.
    ''' </summary>
    Private Shared Function Material(nome As String) As Long
        Return CLng(Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_MATERIAL = '" & nome & "'"))
    End Function

    ''' <summary>
    ''' Entity code looked up by its exact description, the same way Material does it for products.
    ''' </summary>
    Private Shared Function Entidade(nome As String) As Long
        Return CLng(Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE DS_ENTIDADE = '" & nome & "'"))
    End Function

    ''' <summary>
    ''' The discount tables the rules are tried on, in branch 1 (other tests change the seed's): SOJA by grade ranges
    ''' of the registered discounts (moisture 14,01-18: 3 %, 18,01-25: 8 %; impurity 1,01-3: 1,5 %), MILHO by single
    ''' grades (14: none; 15: moisture 1,5 %, impurity 1 %, drying 0,5 %), TRIGO without a table.
    ''' </summary>
    Private Shared Sub Tabelas_Descontos()
        ' The three products' branch 1 rows are cleared first. The inserts below then make up the
        ' whole table for SOJA and MILHO, and TRIGO is left with no row at all, which the no-table
        ' case relies on.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_FILIAL = 1 AND CD_MATERIAL IN (" &
                                  Material("SOJA EM GRAOS") & ", " & Material("MILHO EM GRAOS") & ", " & Material("TRIGO EM GRAOS") & ")")
        ' Each VALUES tuple is (discount name, first grade, last grade, percent). The join swaps
        ' the name for the registered CD_DESCONTO, so a name missing from TBL_CEREAIS_DESCONTOS
        ' adds no row for its range. The flag 1 marks the range mode, and every range gets a
        ' tolerance of 0.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_TABELAS_DESCONTOS (CD_MATERIAL, CD_FILIAL, X_UTILIZA_TABELA_DESCONTOS, CD_DESCONTO, NR_GRAU, NR_GRAU_FINAL, VL_PERCENTUAL_DESCONTO, NR_TOLERANCIA) " &
                                  "SELECT " & Material("SOJA EM GRAOS") & ", 1, 1, D.CD_DESCONTO, F.GRAU, F.FINAL, F.PERCENTUAL, 0 FROM DBO.TBL_CEREAIS_DESCONTOS D JOIN " &
                                  "(VALUES ('UMIDADE', 14.01, 18.00, 3.00), ('UMIDADE', 18.01, 25.00, 8.00), ('IMPUREZA', 1.01, 3.00, 1.50)) AS F(DESCONTO, GRAU, FINAL, PERCENTUAL) ON D.DS_DESCONTO = F.DESCONTO")
        ' MILHO uses flag 0: one row per single grade, holding the moisture, impurity and drying
        ' percents together. Grade 14's row is all zero, so a grade from 14 up to below 15
        ' discounts nothing.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_TABELAS_DESCONTOS (CD_MATERIAL, CD_FILIAL, X_UTILIZA_TABELA_DESCONTOS, NR_GRAU, NR_PR_DESCONTO_UMIDADE, NR_PR_DESCONTO_IMPUREZA, NR_PR_DESCONTO_SECAGEM) " &
                                  "VALUES (" & Material("MILHO EM GRAOS") & ", 1, 0, 14, 0, 0, 0), (" & Material("MILHO EM GRAOS") & ", 1, 0, 15, 1.5, 1, 0.5)")
    End Sub

    ''' <summary>The field's "..." button, its search answered with the code.</summary>
    Private Shared Sub Pesquisar(f As Form, botao As String, pesquisa As String, codigo As Object)
        ' The answer is registered before the click, so the search form opened by the button's
        ' handler finds it and picks codigo through Escolher.
        Dialogos.Quando(pesquisa, Sub(p) Escolher(p, codigo))
        Chamar(f, botao & "_Click", f, EventArgs.Empty)
        Dialogos.Iniciar()
        ' DoEvents lets the screen process the window messages left by the search before the
        ' caller reads the labels it filled.
        Application.DoEvents()
    End Sub

    ''' <summary>A new ticket of the entry operation (1) or the given one, its product and first weight typed.</summary>
    Private Shared Function Novo_Ticket(produto As String, entrada As Integer, Optional operacao As Integer = 1) As frm_Cereais_Movimento_Entrada_Saida
        ' Digitar returns whether the field accepted the value. Asserting each one makes a bad
        ' seed code fail here rather than surface later as a wrong weight. Operation 1 is the
        ' entry operation.
        Dim f = Abrir(Of frm_Cereais_Movimento_Entrada_Saida)()
        Assert.True(Digitar(f, "txt_Operacao", operacao))
        Assert.True(Digitar(f, "txt_Entidade", Entidade("JOAO DA SILVA")))
        Assert.True(Digitar(f, "txt_Produto", Material(produto)))
        Assert.True(Digitar(f, "txt_Peso_Entrada", entrada))
        Return f
    End Function

    ''' <summary>
    ''' CDbl reads the label under the current culture, the same one in which fields such as "15,5"
    ''' are typed.
    ''' </summary>
    Private Shared Function Liquido(f As Form) As Double
        Return CDbl(Campo(f, "lbl_Peso_Liquido").Text)
    End Function

    <Fact>
    Public Sub Ticket_preenchido_pelas_pesquisas_e_pesado_na_entrada_fica_pendente()
        Dim f = Abrir(Of frm_Cereais_Movimento_Entrada_Saida)()
        Try
            ' Each search answers with a code, and the assertion after it checks that the screen
            ' loaded the matching description into its label.
            Pesquisar(f, "btn_Operacao", "frm_PesqCereais_Operacoes", 1)
            Assert.Equal("ENTRADA PARA DEPÓSITO", Campo(f, "lbl_Operacao").Text)
            Pesquisar(f, "btn_Entidade", "frm_PesqEntidades", Entidade("MARIA PRODUTORA"))
            Assert.Equal("MARIA PRODUTORA", Campo(f, "lbl_Entidade").Text)
            Pesquisar(f, "btn_Produto", "frm_PesqMateriais", Material("SOJA EM GRAOS"))
            Assert.Equal("SOJA EM GRAOS", Campo(f, "lbl_Produto").Text)
            Pesquisar(f, "btn_Silo", "frm_PesqCereais_Silos", 1)
            Assert.Equal("SILO 01", Campo(f, "lbl_Silo").Text)
            Pesquisar(f, "btn_Safra", "frm_PesqCereais_Safras", 1)
            Pesquisar(f, "btn_FrPagto", "frm_PesqForma_Pagamento", 1)
            Assert.Equal("A VISTA", Campo(f, "lbl_FrPagto").Text)
            Campo(f, "txt_Placa").Text = "ABC1D23"
            Campo(f, "txt_NFP").Text = "1234"
            Assert.True(Digitar(f, "txt_Peso_Entrada", "32000"))
            ' Only the first weight is typed before saving, which is what leaves the ticket with
            ' status 1 and the PENDENTE label.
            Tecla(f, Variaveis.Cd_Salvar)

            ' The code the save assigned is read back from the screen, and the database checks
            ' below use it.
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal(1, CInt(Valor("SELECT CD_STATUS FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal(1L, CLng(Valor("SELECT CD_SAFRA FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal("PENDENTE", Campo(f, "lbl_Status").Text)
            ' With no second weight, the view's weight balance is the whole first weight, 32000.
            Assert.Equal(32000D, CDec(Valor("SELECT NR_SALDO_PESO FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal("ABC1D23", Valor("SELECT DS_PLACA FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo))
        Finally
            ' Fechar sits in Finally so a failed assertion doesn't leave the screen open for the
            ' next test.
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Pendente_aberto_da_lista_fecha_com_o_segundo_peso_e_os_descontos()
        ' The tables are written before the ticket so the SOJA ranges apply when the grades are
        ' typed later.
        Tabelas_Descontos()
        Dim f = Novo_Ticket("SOJA EM GRAOS", 30000)
        ' Saving with only the first weight puts the ticket on the pending list opened below.
        Tecla(f, Variaveis.Cd_Salvar)
        Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
        Fechar(f)

        Dim lista = Abrir(Of frm_Busca_Tickets_Pesagem_Pendentes)()
        Dim dgv = CType(Campo(lista, "dgv_Pesquisa"), DataGridView)
        ' The row is found by its first cell. First throws when the ticket isn't listed, which
        ' fails the test at this point.
        Dim linha = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(l) CLng(l.Cells(0).Value) = codigo)
        dgv.CurrentCell = linha.Cells(0)
        ' CurrentCell is set first because the double-click handler opens the ticket of the
        ' current row. The list is closed once the weighing screen has it.
        Chamar(lista, "dgv_Pesquisa_DoubleClick", dgv, EventArgs.Empty)
        Application.DoEvents()
        lista.Close()

        f = Padrao(Of frm_Cereais_Movimento_Entrada_Saida)()
        Try
            ' The code label proves the screen taken through Padrao holds the pending ticket, and
            ' the enabled exit weight shows it is waiting for its second weight.
            Assert.Equal(CStr(codigo), Campo(f, "lbl_Cod").Text)
            Assert.True(Campo(f, "txt_Peso_Saida").Enabled)
            Assert.True(Digitar(f, "txt_Peso_Saida", "10000"))
            Assert.True(Digitar(f, "txt_Umidade", "15"))
            Assert.True(Digitar(f, "txt_Impureza", "2"))
            ' Grade 15 falls in the 14,01-18 moisture range and 2 in the 1,01-3 impurity range,
            ' giving 30000 - 10000 - 600 - 300 = 19100.
            Tecla(f, Variaveis.Cd_Salvar)

            ' 20.000 Kg less 3 % moisture (600) and 1,5 % impurity (300).
            Assert.Equal(2, CInt(Valor("SELECT CD_STATUS FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal(19100D, CDec(Valor("SELECT NR_PESO_LIQUIDO FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal(600D, CDec(Valor("SELECT NR_VL_DESC_UMIDADE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            ' No pending row without a second weight may remain for this code once it is closed.
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM DBO.SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_STATUS = 1 AND NR_PESO_SAIDA <= 0 AND CD_LANCAMENTO = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Ticket_localizado_impresso_e_excluido()
        ' MILHO here relies on no table rows, so it only needs a first weight to be saved.
        Dim f = Novo_Ticket("MILHO EM GRAOS", 25000)
        Try
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)

            ' Novo clears the screen and Pesquisar fills dgv_Pesquisa. The row is then picked by
            ' its CD_LANCAMENTO column and opened with the same double-click handler.
            Tecla(f, Variaveis.Cd_Novo)
            Tecla(f, Variaveis.Cd_Pesquisar)
            Dim dgv = CType(Campo(f, "dgv_Pesquisa"), DataGridView)
            dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(l) CLng(l.Cells("CD_LANCAMENTO").Value) = codigo).Cells(0)
            Chamar(f, "dgv_Pesquisa_DoubleClick", dgv, EventArgs.Empty)
            Assert.Equal(CStr(codigo), Campo(f, "lbl_Cod").Text)
            Assert.Equal("MILHO EM GRAOS", Campo(f, "lbl_Produto").Text)

            ' The report windows already open are listed first, so the new one is the window
            ' missing from that list even if others are left over.
            Dim antes = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().ToList()
            Tecla(f, Variaveis.Cd_Imprimir)
            Application.DoEvents()
            Dim janela = Application.OpenForms.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
            ' The report is filtered to exactly this ticket through its selection formula.
            Assert.Equal("{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_LANCAMENTO} = " & codigo, CType(janela.Viewer.ReportSource, ReportDocument).RecordSelectionFormula)
            janela.Close()

            ' Yes is answered in advance for the confirmation the delete shows.
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_LANCAMENTO FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo))
            ' The row is gone from the table and the code label is empty again.
            Assert.Equal("", Campo(f, "lbl_Cod").Text)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Codigo_errado_recusado_com_mensagem_e_ticket_sem_obrigatorios_nao_gravado()
        Dim f = Abrir(Of frm_Cereais_Movimento_Entrada_Saida)()
        Try
            ' 999999 is refused as a product code, and the product label stays empty.
            Assert.False(Digitar(f, "txt_Produto", "999999"))
            Assert.Equal("Nenhum Registro com este Código.", Erro(f, "txt_Produto"))
            Assert.Equal("", Campo(f, "lbl_Produto").Text)
            ' The seed producer's code, which txt_Entidade accepts in Novo_Ticket, is refused as a
            ' carrier code.
            Assert.False(Digitar(f, "txt_Transportador", Entidade("JOAO DA SILVA")))
            Assert.Equal("Nenhum Registro com este Código.", Erro(f, "txt_Transportador"))

            ' The count is taken before saving; an equal count afterwards proves the refused save
            ' wrote nothing.
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA")
            ' OK is answered in advance for the warning that the save shows.
            Dialogos.Responder(DialogResult.OK)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.StartsWith("Existem Campos que ainda não Foram Válidados", Dialogos.UltimaMensagem())
            Assert.Equal("Código do Produtor é Obrigatório.", Erro(f, "txt_Entidade"))
            Assert.Equal("Peso de Entrada é Obrigatório.", Erro(f, "txt_Peso_Entrada"))
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Entrada_e_saida_trocam_bruto_e_tara()
        ' Entry: first weight gross, second tare.
        Dim f = Novo_Ticket("TRIGO EM GRAOS", 30000)
        Try
            ' Entry: 30000 gross - 12000 tare = 18000.
            Assert.True(Digitar(f, "txt_Peso_Saida", "12000"))
            Assert.Equal(18000.0, Liquido(f))
            ' 31000 is above the 30000 entry, so the field shows its error and the net weight
            ' drops to 0 rather than going negative.
            Assert.True(Digitar(f, "txt_Peso_Saida", "31000"))
            Assert.Equal("Peso de Saída Maior que o Peso de Entrada.", Erro(f, "txt_Peso_Saida"))
            Assert.Equal(0.0, Liquido(f))
        Finally
            Fechar(f)
        End Try

        ' Exit (operation 2, stock direction 2): first weight tare, second gross.
        f = Novo_Ticket("TRIGO EM GRAOS", 12000, 2)
        Try
            ' Exit: 30000 gross - 12000 tare = 18000, with no error on the field.
            Assert.True(Digitar(f, "txt_Peso_Saida", "30000"))
            Assert.Equal(18000.0, Liquido(f))
            Assert.Equal("", Erro(f, "txt_Peso_Saida"))
            ' 10000 is below the 12000 tare.
            Assert.True(Digitar(f, "txt_Peso_Saida", "10000"))
            Assert.Equal("Peso de Saída Menor que o Peso de Entrada (Tara).", Erro(f, "txt_Peso_Saida"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Descontos_pelos_graus_da_tabela()
        ' The discount tables are rewritten here, so this test doesn't depend on what other tests
        ' left in branch 1.
        Tabelas_Descontos()
        ' Grade ranges (SOJA): in a range, out of every range.
        Dim f = Novo_Ticket("SOJA EM GRAOS", 20000)
        Try
            Assert.True(Digitar(f, "txt_Peso_Saida", "10000"))
            ' Moisture 16 lies in 14,01-18, so 3 % of the 10000 net is 300, leaving 9700.
            Assert.True(Digitar(f, "txt_Umidade", "16"))
            Assert.Equal("3,00 %", Campo(f, "lbl_Pr_Umidade").Text)
            Assert.Equal(9700.0, Liquido(f))
            ' 13 is below the first moisture range and 12 above the last impurity range, so no row
            ' applies and the net stays 10000.
            Assert.True(Digitar(f, "txt_Umidade", "13"))
            Assert.True(Digitar(f, "txt_Impureza", "12"))
            Assert.Equal(10000.0, Liquido(f))
        Finally
            Fechar(f)
        End Try

        ' Single grades (MILHO): the row of the highest grade not above the one typed, with its drying.
        f = Novo_Ticket("MILHO EM GRAOS", 20000)
        Try
            Assert.True(Digitar(f, "txt_Peso_Saida", "10000"))
            ' 15,5 takes the grade 15 row, not grade 14; the discounts add up to 300, so 10000 -
            ' 300 = 9700.
            Assert.True(Digitar(f, "txt_Umidade", "15,5"))
            Assert.True(Digitar(f, "txt_Impureza", "15"))
            ' 1,5 % moisture (150), 0,5 % drying (50), 1 % impurity (100).
            Assert.Equal(9700.0, Liquido(f))
        Finally
            Fechar(f)
        End Try

        ' No discount table (TRIGO), and an operation that uses none (2): the grades discount nothing.
        f = Novo_Ticket("TRIGO EM GRAOS", 20000)
        Try
            Assert.True(Digitar(f, "txt_Peso_Saida", "10000"))
            ' TRIGO has no row left in branch 1, so moisture 20 changes nothing.
            Assert.True(Digitar(f, "txt_Umidade", "20"))
            Assert.Equal(10000.0, Liquido(f))
        Finally
            Fechar(f)
        End Try
        ' SOJA does have ranges, but under operation 2 its moisture of 16 discounts nothing: 20000
        ' - 10000 = 10000.
        f = Novo_Ticket("SOJA EM GRAOS", 10000, 2)
        Try
            Assert.True(Digitar(f, "txt_Peso_Saida", "20000"))
            Assert.True(Digitar(f, "txt_Umidade", "16"))
            Assert.Equal(10000.0, Liquido(f))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>A ticket code the company has none under, left in the field being edited, doesn't keep the maintenance open (F12).</summary>
    <Fact>
    Public Sub Manutencao_fecha_com_ticket_recusado_no_campo()
        ' The maintenance screen is opened through its main-menu entry, as a user would open it.
        Dim f = Pelo_Menu(Of frm_Cereais_Manutencao_Movimento_Entrada_Saida)("mnu_Pesagem_Ticket_Manutencao")
        Try
            f.ActiveControl = Campo(f, "txt_Ticket")
            ' No ticket was saved in this test, so Ultimo_Ticket + 1 is a code no ticket has yet.
            Campo(f, "txt_Ticket").Text = CStr(Ultimo_Ticket + 1)
            Tecla(f, Variaveis.Cd_Sair)
            ' The screen must be disposed after Cd_Sair even though the focused field holds a
            ' refused code.
            Assert.True(f.IsDisposed)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Saldo_do_contrato_pelos_tickets_do_produtor()
        Tabelas_Descontos()
        ' A 50000 contract for the seed producer and TRIGO; MAX(CD_CONTRATO) is read next as its
        ' code.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_CONTRATOS (CD_EMPRESA, CD_FILIAL, CD_ENTIDADE, CD_MATERIAL, NR_QUANTIDADE) VALUES (1, 1, " &
                                  Entidade("JOAO DA SILVA") & ", " & Material("TRIGO EM GRAOS") & ", 50000)")
        Dim contrato = CLng(Valor("SELECT MAX(CD_CONTRATO) FROM DBO.TBL_CEREAIS_CONTRATOS"))
        Dim f = Novo_Ticket("TRIGO EM GRAOS", 30000)
        Try
            Assert.True(Digitar(f, "txt_Contrato", contrato))
            Assert.Equal("Contratado: 50.000   Movimentado: 0   Saldo: 50.000", Campo(f, "lbl_Saldo_Contrato").Text)
            Assert.True(Digitar(f, "txt_Peso_Saida", "12000"))
            Tecla(f, Variaveis.Cd_Salvar)
            ' TRIGO has no discounts, so the net is 30000 - 12000 = 18000, and the balance is
            ' 50000 - 18000 = 32000.
            Assert.Equal("Contratado: 50.000   Movimentado: 18.000   Saldo: 32.000", Campo(f, "lbl_Saldo_Contrato").Text)
        Finally
            Fechar(f)
            ' The contract is removed here, while the ticket goes in Dispose with the others above
            ' the mark.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & contrato)
        End Try
    End Sub

End Class
