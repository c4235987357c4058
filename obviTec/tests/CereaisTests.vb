''' <summary>
''' Grain registrations (harvests, operations, discount table, price variation, pH table, lots), driven through the
''' screens' own handlers against the database: each screen's job, and the grade and date range rules.
''' </summary>
Public Class CereaisTests

    ''' <summary>Double-clicks the grid row of that code (the screen's own list of its records).</summary>
    Private Shared Sub Abrir_Linha(f As Form, grade As String, coluna As String, codigo As Long)
        Dim dgv = CType(Campo(f, grade), DataGridView)
        ' The row is found by comparing the column as Long, and First throws if the code is
        ' absent. Setting CurrentCell makes that row current before the handler runs.
        dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(l) CLng(l.Cells(coluna).Value) = codigo).Cells(coluna)
        ' The handler name is the grid name followed by _DoubleClick.
        Chamar(f, grade & "_DoubleClick", dgv, EventArgs.Empty)
    End Sub

    ''' <summary>Saving with the required field empty is refused with its message and writes nothing.</summary>
    Private Shared Sub Recusa_Vazio(f As Form, nome As String, mensagem As String, tabela As String)
        ' The count is taken before the save so that any insert would show.
        Dim antes = Valor("SELECT COUNT(*) FROM DBO." & tabela)
        ' OK answers the warning box the refused save shows.
        Dialogos.Responder(DialogResult.OK)
        Tecla(f, Variaveis.Cd_Salvar)
        Assert.StartsWith("Existem Campos que ainda não Foram Válidados", Dialogos.UltimaMensagem())
        Assert.Equal(mensagem, Erro(f, nome))
        Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO." & tabela))
        ' Clears the marks the refused save left, so later Erro checks on the same screen start
        ' empty.
        Provedor().Clear()
    End Sub

    Private Shared Function Produto() As Object
        ' The lowest material code serves as the product in the discount, price variation and pH
        ' tests.
        Return Valor("SELECT MIN(CD_MATERIAL) FROM DBO.TBL_MATERIAIS")
    End Function

    ''' <summary>The print key on the screen; what the new report window was handed.</summary>
    Friend Shared Function Imprimir(f As Form) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim antes = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().ToList()
        Tecla(f, Variaveis.Cd_Imprimir)
        ' The new window is the first report window missing from the list taken before the key.
        Dim janela = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
        Dim relatorio = CType(janela.Viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' The window is closed before returning, and the document is still read afterwards for its
        ' FilePath and selection formula.
        janela.Close()
        Return relatorio
    End Function

    <Fact>
    Public Sub Safra_cadastrada_localizada_editada_e_excluida()
        Dim f = Abrir(Of frm_Cereais_Safras)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            ' An empty save is refused first, on the same new screen, before the name is typed.
            Recusa_Vazio(f, "txt_Safra", "Nome da Safra é Obrigatório.", "TBL_CEREAIS_SAFRAS")
            Assert.True(Digitar(f, "txt_Safra", "SAFRA TESTE 2030/2031"))
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal("SAFRA TESTE 2030/2031", Valor("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & codigo))

            Tecla(f, Variaveis.Cd_Novo)
            Localizar(f, "frm_PesqCereais_Safras", codigo)
            Assert.Equal("SAFRA TESTE 2030/2031", Campo(f, "txt_Safra").Text)

            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Safra", "SAFRA TESTE 2031/2032"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("SAFRA TESTE 2031/2032", Valor("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & codigo))

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' After a refused save, the name is set straight into Text, so no Validating runs. A second
    ''' save must still store it.
    ''' </summary>
    <Fact>
    Public Sub Nome_da_safra_digitado_depois_da_recusa_grava_sem_sair_do_campo()
        Dim f = Abrir(Of frm_Cereais_Safras)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Dialogos.Responder(DialogResult.OK)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("Nome da Safra é Obrigatório.", Erro(f, "txt_Safra"))
            Campo(f, "txt_Safra").Text = "SAFRA TESTE 2032/2033"
            Tecla(f, Variaveis.Cd_Salvar)
            ' Val gives 0 for a non-numeric label, so a failed save makes the query return no row
            ' instead of throwing on conversion.
            Assert.Equal("SAFRA TESTE 2032/2033", Valor("SELECT DS_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE CD_SAFRA = " & Val(Campo(f, "lbl_Cod").Text)))
        Finally
            Fechar(f)
            ' The row is deleted by name, since its code may never have been read.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA = 'SAFRA TESTE 2032/2033'")
        End Try
    End Sub

    <Fact>
    Public Sub Operacao_cadastrada_localizada_editada_e_excluida()
        Dim f = Abrir(Of frm_Cereais_Operacoes)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Recusa_Vazio(f, "txt_Operacao", "Nome da Operação é Obrigatório.", "TBL_CEREAIS_OPERACOES")
            ' The stock combo's index is set directly, and no handler is called for it.
            CType(Campo(f, "cmb_Estoque"), ComboBox).SelectedIndex = 0
            Assert.True(Digitar(f, "txt_CME", "1"))
            ' CME code 1 shows its description in the label.
            Assert.Equal("ENTRADA PARA DEPÓSITO", Campo(f, "lbl_CME").Text)
            Assert.True(Digitar(f, "txt_Operacao", "OPERAÇÃO TESTE"))
            ' The name typed into txt_Operacao is copied into the report name field.
            Assert.Equal("OPERAÇÃO TESTE", Campo(f, "txt_Operacao_Relatorios").Text)
            ' Index 2 of the NF generation combo is stored as CD_GERACAO_NF 3, and index 1 of
            ' Funrural as X_GERA_FUNRURAL 1. The generation code is therefore the index plus one,
            ' and the Funrural flag is the index itself.
            CType(Campo(f, "cmb_Geracao_NF"), ComboBox).SelectedIndex = 2
            CType(Campo(f, "cmb_Funrural"), ComboBox).SelectedIndex = 1
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal(1, CInt(Valor("SELECT X_GERA_FUNRURAL FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & codigo)))
            Assert.Equal(3, CInt(Valor("SELECT CD_GERACAO_NF FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & codigo)))

            Tecla(f, Variaveis.Cd_Novo)
            Localizar(f, "frm_PesqCereais_Operacoes", codigo)
            Assert.Equal("OPERAÇÃO TESTE", Campo(f, "txt_Operacao").Text)
            ' On reload, the stored Funrural 1 puts the combo back at index 1.
            Assert.Equal(1, CType(Campo(f, "cmb_Funrural"), ComboBox).SelectedIndex)

            Tecla(f, Variaveis.Cd_Editar)
            ' Only the report name is changed in this edit.
            Assert.True(Digitar(f, "txt_Operacao_Relatorios", "OPER. TESTE"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("OPER. TESTE", Valor("SELECT DS_OPERACAO_RELATORIOS FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & codigo))

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Grau_da_tabela_de_descontos_cadastrado_localizado_editado_e_excluido()
        Dim f = Abrir(Of frm_Cereais_Tabela_Descontos)()
        Dim material = Produto()
        ' A grade 31 row left for this product by an earlier run is removed, so the row saved here
        ' is the only one.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = " & material & " AND NR_GRAU = 31")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Recusa_Vazio(f, "txt_Produto", "Código do Produto é Obrigatório.", "TBL_CEREAIS_TABELAS_DESCONTOS")
            Assert.True(Digitar(f, "txt_Produto", material))
            Assert.True(Digitar(f, "txt_Filial", "1"))
            Assert.True(Digitar(f, "txt_Grau", "31"))
            Assert.True(Digitar(f, "txt_Umidade", "3"))
            Assert.True(Digitar(f, "txt_Impureza", "1"))
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            ' The humidity value 3 is stored in NR_PR_DESCONTO_UMIDADE.
            Assert.Equal(3D, CDec(Valor("SELECT NR_PR_DESCONTO_UMIDADE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_TABELA = " & codigo)))

            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "txt_Produto", material))
            ' With a product typed, the search key lists that product's rows in
            ' dgvTabelaDescontos, and the saved row is then opened by double-click.
            Tecla(f, Variaveis.Cd_Pesquisar)
            Abrir_Linha(f, "dgvTabelaDescontos", "CD_TABELA", codigo)
            Assert.Equal(31.0, CDbl(Campo(f, "txt_Grau").Text))
            Assert.Equal(1.0, CDbl(Campo(f, "txt_Impureza").Text))

            ' Printed: the report window shows the product's discount table.
            Dim antes = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().ToList()
            Tecla(f, Variaveis.Cd_Imprimir)
            Dim janela = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
            ' On this screen, the print filter covers the whole product, not one row's key.
            Assert.Equal("{DBO.SEL_CEREAIS_TABELAS_DESCONTOS.CD_MATERIAL} = " & material,
                         CType(janela.Viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).RecordSelectionFormula)
            janela.Close()

            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Umidade", "4"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal(4D, CDec(Valor("SELECT NR_PR_DESCONTO_UMIDADE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_TABELA = " & codigo)))

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_TABELA FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_TABELA = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Tabela_de_descontos_copiada_para_outro_produto_abre_o_destino()
        Dim f = Abrir(Of frm_Cereais_Tabela_Descontos)()
        Dim origem = Produto()
        ' The target is the highest non-service material and the source the lowest, which are
        ' assumed to differ.
        Dim destino = Valor("SELECT MAX(CD_MATERIAL) FROM DBO.TBL_MATERIAIS WHERE X_SERVICO = 0")
        ' Reads the humidity discount at branch 1, grade 32, for the material given.
        Dim Grau = Function(material As Object) Valor("SELECT NR_PR_DESCONTO_UMIDADE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_FILIAL = 1 AND NR_GRAU = 32 AND CD_MATERIAL = " & material)
        ' Clears the target's branch 1 rows and any branch 1 grade 32 row, so that afterwards each
        ' product has at most the one grade 32 row created here.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_FILIAL = 1 AND (CD_MATERIAL = " & destino & " OR NR_GRAU = 32)")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "txt_Produto", origem))
            Assert.True(Digitar(f, "txt_Filial", "1"))
            Assert.True(Digitar(f, "txt_Grau", "32"))
            Assert.True(Digitar(f, "txt_Umidade", "3"))
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "lbl_Cod").Text

            Dialogos.Quando("frm_PesqMateriais", Sub(p) Escolher(p, destino))
            ' Two answers are queued in order: Yes confirms the copy, and OK dismisses the success
            ' message.
            Dialogos.Responder(DialogResult.Yes, DialogResult.OK)
            Chamar(f, "btn_Copiar_Click", f, EventArgs.Empty)
            Assert.Equal("Cópia Efetuada com Sucesso!", Dialogos.UltimaMensagem())
            ' After the copy, the screen moves to the target product and clears the code, so no
            ' record is loaded.
            Assert.Equal(CStr(destino), Campo(f, "txt_Produto").Text)
            Assert.Equal("", Campo(f, "lbl_Cod").Text)
            Dim copia = CLng(Valor("SELECT CD_TABELA FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_FILIAL = 1 AND NR_GRAU = 32 AND CD_MATERIAL = " & destino))
            ' The target's grid already lists the copied row.
            Assert.Contains(copia, CType(Campo(f, "dgvTabelaDescontos"), DataGridView).Rows.Cast(Of DataGridViewRow)().Select(Function(l) CLng(l.Cells("CD_TABELA").Value)))

            ' The copy is edited from the target's grid; the source row stays the source product's.
            Abrir_Linha(f, "dgvTabelaDescontos", "CD_TABELA", copia)
            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Umidade", "4"))
            Tecla(f, Variaveis.Cd_Salvar)
            ' The edit reached the copy and left the source at 3, and the source row still belongs
            ' to the source product.
            Assert.Equal(4D, CDec(Grau(destino)))
            Assert.Equal(3D, CDec(Grau(origem)))
            Assert.Equal(origem, Valor("SELECT CD_MATERIAL FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_TABELA = " & codigo))
        Finally
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_FILIAL = 1 AND (CD_MATERIAL = " & destino & " OR NR_GRAU = 32)")
        End Try
    End Sub

    <Fact>
    Public Sub Intervalos_de_grau_de_um_desconto_nao_se_sobrepoem()
        Dim f = Abrir(Of frm_Cereais_Tabela_Descontos)()
        Dim material = Produto()
        Dim contar = "SELECT COUNT(*) FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_DESCONTO = 1 AND CD_FILIAL = 1 AND CD_MATERIAL = " & material
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_DESCONTO = 1 AND CD_FILIAL = 1 AND CD_MATERIAL = " & material)
        Try
            ' Each range uses discount 1 with option 1 of the grade-range combo, and a 1,5
            ' discount typed with a comma decimal.
            Dim Intervalo = Sub(inicial As String, final As String)
                                Tecla(f, Variaveis.Cd_Novo)
                                Assert.True(Digitar(f, "txt_Produto", material))
                                Assert.True(Digitar(f, "txt_Filial", "1"))
                                CType(Campo(f, "cmbUtilizaTabelaDescontos"), ComboBox).SelectedIndex = 1
                                Assert.True(Digitar(f, "txtDesconto", "1"))
                                Assert.True(Digitar(f, "txtGrau", inicial))
                                Assert.True(Digitar(f, "txtGrauFinal", final))
                                Assert.True(Digitar(f, "txtPerDesconto", "1,5"))
                                Tecla(f, Variaveis.Cd_Salvar)
                            End Sub
            Intervalo("10", "14")
            Assert.Equal(1, CInt(Valor(contar)))
            ' Discount 1 is labelled UMIDADE, and the new-record key clears that label.
            Assert.Equal("UMIDADE", Campo(f, "lblDesconto").Text)
            Tecla(f, Variaveis.Cd_Novo)
            Assert.Equal("", Campo(f, "lblDesconto").Text)

            ' The range 13 to 16 overlaps 10 to 14 at 13 and 14. The save is refused with the
            ' interval message, answered with OK, and the count stays 1.
            Dialogos.Responder(DialogResult.OK)
            Intervalo("13", "16")
            Assert.Contains("INTERVALO DE GRAU JÁ CADASTRADO PARA ESTE DESCONTO", Dialogos.UltimaMensagem())
            Assert.Equal(1, CInt(Valor(contar)))

            ' A final grade of 12 below the initial 15 is marked on the final field, even though
            ' Digitar still gives True.
            Assert.True(Digitar(f, "txtGrau", "15"))
            Assert.True(Digitar(f, "txtGrauFinal", "12"))
            Assert.Equal("O Grau Final deve ser Maior que o Grau Inicial.", Erro(f, "txtGrauFinal"))
            ' The range 15 to 16 does not touch 10 to 14, so after correcting the final grade the
            ' same screen saves a second row.
            Assert.True(Digitar(f, "txtGrauFinal", "16"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal(2, CInt(Valor(contar)))
        Finally
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_DESCONTO = 1 AND CD_FILIAL = 1 AND CD_MATERIAL = " & material)
        End Try
    End Sub

    ''' <summary>
    ''' Fills one price variation on a new screen and reports whether it was saved, judged by
    ''' whether lbl_Cod is numeric.
    ''' </summary>
    Private Shared Function Variacao(f As Form, inicio As Date, fim As Date, maximo As String) As Boolean
        Tecla(f, Variaveis.Cd_Novo)
        Assert.True(Digitar(f, "txt_Filial", "1"))
        Assert.True(Digitar(f, "txt_Produto", Produto()))
        Assert.True(Digitar(f, "txt_Operacao", "1"))
        ' The maximum value is checked by the handler named in Digitar's third argument,
        ' txt_Grau_Validating.
        Assert.True(Digitar(f, "txt_VlMaximo", maximo, "txt_Grau_Validating"))
        Assert.True(Digitar(f, "txt_DtInicial", inicio.ToShortDateString()))
        ' No is queued before the final date is typed. That Digitar is not asserted, because some
        ' callers pass ranges the screen refuses.
        Dialogos.Responder(DialogResult.No)
        Digitar(f, "txt_DtFinal", fim.ToShortDateString())
        Tecla(f, Variaveis.Cd_Salvar)
        Return IsNumeric(Campo(f, "lbl_Cod").Text)
    End Function

    <Fact>
    Public Sub Variacao_de_preco_cadastrada_localizada_editada_e_excluida()
        Dim f = Abrir(Of frm_Cereais_Variacao_Precos)()
        ' Variation rows in the far-future range these tests use are removed first, so a range
        ' saved by an earlier run cannot overlap.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Recusa_Vazio(f, "txt_Filial", "Código da Filial é Obrigatório.", "TBL_CEREAIS_VARIACAO_PRECOS")
            Assert.True(Variacao(f, New Date(2040, 3, 1), New Date(2040, 3, 31), "150"))
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal(150D, CDec(Valor("SELECT VL_MAXIMO FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE CD_VARIACAO_PRECO = " & codigo)))

            Tecla(f, Variaveis.Cd_Novo)
            Tecla(f, Variaveis.Cd_Pesquisar)
            ' The search key lists the variations in dgv_Detalhamento, and the saved one is opened
            ' by its code.
            Abrir_Linha(f, "dgv_Detalhamento", "CD_VARIACAO_PRECO", codigo)
            Assert.Equal(New Date(2040, 3, 31), CDate(Campo(f, "txt_DtFinal").Text))

            Tecla(f, Variaveis.Cd_Editar)
            ' The new maximum goes through the same validation handler as in Variacao.
            Assert.True(Digitar(f, "txt_VlMaximo", "175", "txt_Grau_Validating"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal(175D, CDec(Valor("SELECT VL_MAXIMO FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE CD_VARIACAO_PRECO = " & codigo)))

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_VARIACAO_PRECO FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE CD_VARIACAO_PRECO = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Variacao_de_preco_exige_data_final_depois_da_inicial_e_periodo_novo()
        Dim f = Abrir(Of frm_Cereais_Variacao_Precos)()
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            ' A final date of the 1st, against an initial date of the 10th of the same month, is
            ' refused on the final field.
            Assert.True(Digitar(f, "txt_DtInicial", New Date(2041, 5, 10).ToShortDateString()))
            Digitar(f, "txt_DtFinal", New Date(2041, 5, 1).ToShortDateString())
            Assert.Equal("A Data Final deve ser Maior que a Data Inicial.", Erro(f, "txt_DtFinal"))
            ' The mark is cleared so the next Variacao starts unmarked.
            Provedor().Clear()

            Assert.True(Variacao(f, New Date(2041, 5, 1), New Date(2041, 5, 31), "150"))
            ' No and OK are queued for the second attempt: No for the final date's question, OK
            ' for the refusal box.
            Dialogos.Responder(DialogResult.No, DialogResult.OK)
            ' Days 10 to 20 lie inside the saved range of days 1 to 31, so the save is refused and
            ' only one row remains.
            Assert.False(Variacao(f, New Date(2041, 5, 10), New Date(2041, 5, 20), "160"))
            Assert.Contains("INTERVALO DE VARIAÇÃO DE PREÇO JÁ CADASTRADO", Dialogos.UltimaMensagem())
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")))
        Finally
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")
        End Try
    End Sub

    ''' <summary>No pH table of the product with that grade is left, and the discount table has the grade.</summary>
    Private Shared Sub Preparar_PH(material As Object, grau As Integer)
        ' Items are deleted before their header because they reference it through CD_PH.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_PH_ITENS WHERE CD_PH IN (SELECT CD_PH FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = " & material & " AND NR_GRAU_UMIDADE = " & grau & ")")
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = " & material & " AND NR_GRAU_UMIDADE = " & grau)
        ' A discount row with this grade is added only if missing, because the pH screen accepts a
        ' humidity grade only when the discount table has it.
        If Valor("SELECT CD_TABELA FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = " & material & " AND NR_GRAU = " & grau) Is Nothing Then
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_TABELAS_DESCONTOS (CD_MATERIAL, CD_FILIAL, NR_GRAU) VALUES (" & material & ", 1, " & grau & ")")
        End If
    End Sub

    ''' <summary>One interval typed as a user tabs through it, its insertion confirmed.</summary>
    Private Shared Sub Intervalo_PH(f As Form, inicial As String, correcao As String)
        Assert.True(Digitar(f, "txt_PHInicial", inicial))
        Assert.True(Digitar(f, "txt_NrCorrecao", correcao))
        Dialogos.Responder(DialogResult.Yes)
        ' The final pH box is retyped with its own computed value so that its validation runs, as
        ' tabbing out would. The queued Yes confirms adding the interval.
        Assert.True(Digitar(f, "txt_PHFinal", Campo(f, "txt_PHFinal").Text))
    End Sub

    <Fact>
    Public Sub Tabela_de_ph_com_dois_intervalos_cadastrada_localizada_impressa_e_excluida()
        Dim f = Abrir(Of frm_Melhoria_PH)()
        Dim material = Produto()
        Dim itens = "SELECT COUNT(*) FROM DBO.TBL_CEREAIS_PH_ITENS WHERE CD_PH = "
        Preparar_PH(material, 14)
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Recusa_Vazio(f, "txt_Produto", "Código do Produto é Obrigatório.", "TBL_CEREAIS_PH")
            Dialogos.Quando("frm_PesqMateriais", Sub(p) Escolher(p, material))
            Chamar(f, "btn_Produto_Click", f, EventArgs.Empty)
            Assert.Equal(CStr(material), Campo(f, "txt_Produto").Text)
            Assert.Equal(Valor("SELECT DS_MATERIAL FROM DBO.TBL_MATERIAIS WHERE CD_MATERIAL = " & material), Campo(f, "lbl_Produto").Text)

            ' The grade saves the table and opens its first interval.
            Assert.True(Digitar(f, "txt_NrGrau_Umidade", "14"))
            ' Typing the grade has already saved the header, so lbl_Cod holds its key.
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Intervalo_PH(f, "70", "2")
            Intervalo_PH(f, "72", "1,5")
            Assert.Equal(2, CInt(Valor(itens & codigo)))
            ' The final pH is the initial value plus the correction: 70 + 2 = 72 for item 1, and
            ' 72 + 1,5 = 73.5 for item 2.
            Assert.Equal(73.5D, CDec(Valor("SELECT NR_PH_FINAL FROM DBO.TBL_CEREAIS_PH_ITENS WHERE CD_ITEM = 2 AND CD_PH = " & codigo)))

            ' The empty interval the screen opened next and the second one are removed.
            Dim excluir = CType(Campo(f, "Nav_Bar"), ToolStrip).Items.Cast(Of ToolStripItem)().First(Function(i) i.Name = "btn_Excluir_Intervalo")
            ' The first click removes the empty interval opened after item 2, and the second click
            ' removes item 2 itself.
            excluir.PerformClick()
            excluir.PerformClick()
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal(1, CInt(Valor(itens & codigo)))

            ' No answers the question the new-record key raises on this screen.
            Dialogos.Responder(DialogResult.No)
            Tecla(f, Variaveis.Cd_Novo)
            Localizar(f, "frm_PesqMelhoria_PH", codigo)
            Assert.Equal(codigo.ToString(), Campo(f, "lbl_Cod").Text)
            Assert.Equal(14.0, CDbl(Campo(f, "txt_NrGrau_Umidade").Text))
            ' Only item 1 comes back, and its final pH is 72.
            Assert.Equal(1, CType(Campo(f, "dgv_Intervalos"), DataGridView).RowCount)
            Assert.Equal(72.0, CDbl(Campo(f, "txt_PHFinal").Text))

            Dim relatorio = Imprimir(f)
            ' The print helper returns the document, so both its layout file and its filter can be
            ' checked.
            Assert.EndsWith("rel_Cereais_PH.lay", relatorio.FilePath)
            Assert.Equal("{DBO.SEL_CEREAIS_PH.CD_PH} = " & codigo, relatorio.RecordSelectionFormula)

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_PH FROM DBO.TBL_CEREAIS_PH WHERE CD_PH = " & codigo))
            ' Deleting the table also removes its items.
            Assert.Equal(0, CInt(Valor(itens & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Tabela_de_ph_repetida_abre_a_ja_cadastrada()
        Dim f = Abrir(Of frm_Melhoria_PH)()
        Dim material = Produto()
        Preparar_PH(material, 15)
        ' The header is inserted by SQL with no items, so the screen meets an existing table.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_PH (CD_MATERIAL, NR_GRAU_UMIDADE) VALUES (" & material & ", 15)")
        Dim existente = Valor("SELECT CD_PH FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = " & material & " AND NR_GRAU_UMIDADE = 15")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "txt_Produto", material))
            Dialogos.Responder(DialogResult.OK)
            ' The grade is not asserted, because the screen treats it as a duplicate and loads the
            ' existing table instead.
            Digitar(f, "txt_NrGrau_Umidade", "15")
            ' The message is looked for among all the messages shown, not only the last one.
            Assert.Contains("Tabela de PH já Cadastrada.", Dialogos.Mensagens)
            ' The screen now shows the existing table's code, and no second header row was added.
            Assert.Equal(CStr(existente), Campo(f, "lbl_Cod").Text)
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = " & material & " AND NR_GRAU_UMIDADE = 15")))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Grau_de_umidade_do_ph_so_com_grau_na_tabela_de_descontos()
        Dim f = Abrir(Of frm_Melhoria_PH)()
        Dim material = Produto()
        ' Grade 97 is removed from both tables, so the discount table has no such grade for this
        ' product.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS WHERE CD_MATERIAL = " & material & " AND NR_GRAU = 97")
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = " & material & " AND NR_GRAU_UMIDADE = 97")
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "txt_Produto", material))
            Dialogos.Responder(DialogResult.OK)
            Digitar(f, "txt_NrGrau_Umidade", "97")
            Assert.Equal("Nenhuma Tabela de Descontos Cadastrada com os Dados Fornecidos.", Dialogos.UltimaMensagem())
            ' A non-numeric code shows that no header was saved.
            Assert.False(IsNumeric(Campo(f, "lbl_Cod").Text))
        Finally
            ' Leaving the grade field on the way out refuses it once more.
            Dialogos.Responder(DialogResult.OK)
            Fechar(f)
        End Try
        ' This is checked after the Finally has closed the screen, because leaving the grade field
        ' on close is refused once more.
        Assert.Null(Valor("SELECT CD_PH FROM DBO.TBL_CEREAIS_PH WHERE NR_GRAU_UMIDADE = 97 AND CD_MATERIAL = " & material))
    End Sub

    ''' <summary>A grade typed after the empty screen's save was refused saves the table (seed: product 2 has grade 15).</summary>
    <Fact>
    Public Sub Tabela_de_ph_grava_com_grau_digitado_depois_da_recusa()
        Entrar()
        ' Clears any leftover pH table for product 2 at grade 15, and keeps its discount grade in
        ' place.
        Preparar_PH(2, 15)
        Dim f = Pelo_Menu(Of frm_Melhoria_PH)("mnu_Cadastros_TabelaDeMelhoriasDePH")
        Try
            ' OK answers the warning from the empty save, which marks the grade field.
            Dialogos.Responder(DialogResult.OK)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("Grau de Umidade é Obrigatório.", Erro(f, "txt_NrGrau_Umidade"))
            Assert.True(Digitar(f, "txt_Produto", "2"))
            ' The grade is not asserted because typing it may save the table by itself. The save
            ' key that follows writes it in either case.
            Digitar(f, "txt_NrGrau_Umidade", "15")
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.NotNull(Valor("SELECT CD_PH FROM DBO.TBL_CEREAIS_PH WHERE CD_MATERIAL = 2 AND NR_GRAU_UMIDADE = 15"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Lote_cadastrado_localizado_editado_e_excluido()
        Dim f = Abrir(Of frm_Lotes)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Recusa_Vazio(f, "txt_Lote", "Nome do Lote é Obrigatório.", "TBL_LOTES")
            Assert.True(Digitar(f, "txt_Lote", "LOTE TESTE SOJA"))
            ' The lot number is set directly, without running validation.
            Campo(f, "txt_NrLote").Text = "77"
            Assert.True(Digitar(f, "txt_Safra", "1"))
            Assert.True(Digitar(f, "txt_PrGerminacao", "92"))
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal(77, CInt(Valor("SELECT NR_LOTE FROM DBO.TBL_LOTES WHERE CD_LOTE = " & codigo)))

            Tecla(f, Variaveis.Cd_Novo)
            Localizar(f, "frm_PesqLotes", codigo)
            Assert.Equal("LOTE TESTE SOJA", Campo(f, "txt_Lote").Text)
            Assert.Equal(92.0, CDbl(Campo(f, "txt_PrGerminacao").Text))

            Dim relatorio = Imprimir(f)
            Assert.EndsWith("rel_Lotes.lay", relatorio.FilePath)
            Assert.Equal("{DBO.SEL_LOTES.CD_LOTE} = " & codigo, relatorio.RecordSelectionFormula)

            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Lote", "LOTE TESTE SOJA 2"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("LOTE TESTE SOJA 2", Valor("SELECT DS_LOTE FROM DBO.TBL_LOTES WHERE CD_LOTE = " & codigo))

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            ' The confirmation uses the edited lot name, so the delete acts on the record
            ' currently shown.
            Assert.Equal("Confirma Exclusão do Lote : LOTE TESTE SOJA 2?", Dialogos.UltimaMensagem())
            Assert.Null(Valor("SELECT CD_LOTE FROM DBO.TBL_LOTES WHERE CD_LOTE = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>Closing with "Salvar?" answered Yes while the save fails (weight per package left blank) keeps the lot on screen.</summary>
    <Fact>
    Public Sub Lote_que_nao_gravou_fica_na_tela_ao_fechar()
        Dim f = Abrir(Of frm_Lotes)()
        Try
            Assert.True(Digitar(f, "txt_Lote", "LOTE SEM PESO"))
            ' The weight per package is blanked so that the save fails.
            Campo(f, "txt_NrPeso_Embalagem").Text = ""
            Dialogos.Responder(DialogResult.Yes)
            ' Close asks whether to save, and the queued Yes answers it. Because the save fails,
            ' the lot stays on screen.
            f.Close()
            ' DoEvents lets pending window messages run before IsDisposed is read.
            Application.DoEvents()
            Assert.False(f.IsDisposed)
            Assert.Equal("LOTE SEM PESO", Campo(f, "txt_Lote").Text)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Variacao_de_preco_recusa_periodo_que_cruza_outro()
        Dim f = Abrir(Of frm_Cereais_Variacao_Precos)()
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")
        Try
            Assert.True(Variacao(f, New Date(2042, 5, 1), New Date(2042, 5, 31), "150"))
            Dialogos.Responder(DialogResult.No, DialogResult.OK)
            ' A range starting inside the saved month and ending in the next one crosses its end,
            ' and is refused just like one lying inside it.
            Assert.False(Variacao(f, New Date(2042, 5, 20), New Date(2042, 6, 10), "160"))
            Assert.Contains("INTERVALO DE VARIAÇÃO DE PREÇO JÁ CADASTRADO", Dialogos.UltimaMensagem())
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")))
        Finally
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_VARIACAO_PRECOS WHERE DT_INICIO >= '2040-01-01'")
        End Try
    End Sub

    <Fact>
    Public Sub Evento_de_manifesto_tem_o_Id_com_o_prefixo_ID_o_codigo_a_chave_e_a_sequencia()
        Dim chave = "43201212345678000195550010000012341000012345"
        Dim m As New Mivorio.Empresarial.Entities.Cereais.Manifesto.NfeManifestoDestinatario With {.ChaveNfe = chave, .CodigoEvento = 210210, .DescricaoVersaoMde = "AN_4.0.0"}
        ' The Id joins "ID", the event code 210210, the 44-character key and the sequence "01",
        ' giving 2 + 6 + 44 + 2 = 54 characters.
        Assert.Equal("ID210210" & chave & "01", New MdeAdapter(m, "12345678000195", 2, "RS").ObterEvento().evento.infEvento.Id)
    End Sub

End Class
