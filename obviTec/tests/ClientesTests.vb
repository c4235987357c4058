''' <summary>
''' Customers (frm_Clientes and what its menu opens: the CEP search, the producer registrations, the credit limit, the
''' ledger account), driven through the screens' own handlers against the database and the CEP stand-in
''' (stubs/ViaCep on port 8095).
''' </summary>
Public Class ClientesTests

    ''' <summary>
    ''' The digits as typed into txt_NrCNPJ; the screen stores them masked as '12.345.678/0001-95',
    ''' which is the form Excluir_Empresa and the later queries match, so the two must name the same
    ''' number.
    ''' </summary>
    Private Const Cnpj As String = "12345678000195"

    ''' <summary>A company customer of Passo Fundo typed in a new record (CEP 99010-000 fills its address).</summary>
    Private Shared Sub Preencher_Empresa(f As frm_Clientes, nome As String)
        ' Runs before any typing, so a row left by an earlier or failed run with this CNPJ is gone
        ' before the new record is filled.
        Excluir_Empresa()
        ' Digitar returns a Boolean, and each call is asserted, so a field that rejects its input
        ' stops the test here rather than at the save.
        Assert.True(Digitar(f, "txt_Entidade", nome))
        Assert.True(Digitar(f, "txt_NrCNPJ", Cnpj))
        Assert.True(Digitar(f, "txt_CEP", "99010000"))
        Campo(f, "txt_Numero").Text = "100"
        ' Both combos take their first item, so a filled company never depends on an item's text.
        CType(Campo(f, "cmb_Produtor"), ComboBox).SelectedIndex = 0
        CType(Campo(f, "cmb_FaturamentoBloqueado"), ComboBox).SelectedIndex = 0
    End Sub

    ''' <summary>What an earlier run left of the test company (its ledger account stays, as accounts do).</summary>
    Private Shared Sub Excluir_Empresa()
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '12.345.678/0001-95'")
    End Sub

    <Fact>
    Public Sub Cliente_empresa_com_CEP_e_cobranca_pelo_link_gravado_localizado_pelo_nome_editado_e_excluido()
        ' Every test opens its screen before the Try, and Fechar sits in Finally, so the form is
        ' closed even when an assertion fails midway.
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Preencher_Empresa(f, "AGRO TESTE CLIENTES LTDA")
            Assert.Equal("PASSO FUNDO/RS", Campo(f, "lbl_Cidade").Text)
            Assert.Equal("AVENIDA BRASIL CENTRO", Campo(f, "txt_Endereco").Text)
            Assert.Equal("CENTRO", Campo(f, "txt_Bairro").Text)
            ' The address the lookup filled can be searched again by street.
            Assert.True(Campo(f, "btnBuscarCep").Enabled)
            Assert.True(Digitar(f, "txt_IE", "2243658792"))
            ' The RS mask splits the ten digits 3 and 7: 2243658792 becomes 224/3658792.
            Assert.Equal("224/3658792", Campo(f, "txt_IE").Text)
            Campo(f, "txt_Contato").Text = "JOSE COMPRADOR"
            Assert.True(Digitar(f, "txt_Celular", "99998888"))
            ' Eight digits are masked 4 and 4: 99998888 becomes 9999-8888.
            Assert.Equal("9999-8888", Campo(f, "txt_Celular").Text)

            ' OnLinkClicked is called directly with a link of Nothing; the handler copies the main
            ' address into the billing fields, as the next two asserts show.
            Chamar(Campo(f, "lkb_EnderecoCobranca"), "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
            Assert.Equal("AVENIDA BRASIL CENTRO", Campo(f, "txt_Endereco_Cobranca").Text)
            Assert.Equal("PASSO FUNDO/RS", Campo(f, "lbl_Cidade_Cobranca").Text)

            Tecla(f, Variaveis.Cd_Salvar)
            ' lbl_Cod holds the new code only when the save succeeded, so the IsNumeric assert
            ' shows the last dialog message as the reason when it did not.
            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            ' Built from codigo only after it passed IsNumeric, so the WHERE clause compares
            ' against a number.
            Dim onde = " FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo
            Assert.Equal("12.345.678/0001-95", CStr(Valor("SELECT NR_CPFCNPJ" & onde)))
            Assert.Equal("AVENIDA BRASIL CENTRO", CStr(Valor("SELECT DS_ENDERECO_COBRANCA" & onde)))
            ' The billing city copied by the link is the same city code as the main address, and
            ' the number 100 typed in Preencher_Empresa went to NR_NUMERO_COBRANCA too.
            Assert.Equal(CInt(Valor("SELECT CD_CIDADE" & onde)), CInt(Valor("SELECT CD_CIDADE_COBRANCA" & onde)))
            Assert.Equal("100", CStr(Valor("SELECT NR_NUMERO_COBRANCA" & onde)))
            Assert.Equal("JOSE COMPRADOR", CStr(Valor("SELECT DS_CONTATO" & onde)))

            ' Found by name on a new screen, edited and deleted.
            Tecla(f, Variaveis.Cd_Novo)
            ' Registered before the search key is pressed, so the handler is in place when
            ' frm_PesqEntidades appears; it picks the second field and method entries, searches a
            ' part of the name and selects, closing the screen only if Selecionar left it open.
            Dialogos.Quando("frm_PesqEntidades", Sub(p)
                                                     CType(Campo(p, "cmb_Campos"), ComboBox).SelectedIndex = 1
                                                     CType(Campo(p, "cmb_Metodo"), ComboBox).SelectedIndex = 1
                                                     Campo(p, "txt_Texto").Text = "TESTE CLIENTES"
                                                     Chamar(p, "Pesquisar")
                                                     Chamar(p, "Selecionar")
                                                     If p.Visible Then p.Close()
                                                 End Sub)
            Tecla(f, Variaveis.Cd_Pesquisar)
            Dialogos.Iniciar()
            Assert.Equal(codigo, Campo(f, "lbl_Cod").Text)
            ' The record chosen in the search is loaded back, with the same code as the one saved
            ' above.
            Assert.Equal("AGRO TESTE CLIENTES LTDA", Campo(f, "txt_Entidade").Text)

            ' The screen is put into edit mode first, and txt_Fantasia is changed only after that.
            Tecla(f, Variaveis.Cd_Editar)
            Campo(f, "txt_Fantasia").Text = "AGRO TESTE"
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("AGRO TESTE", CStr(Valor("SELECT DS_FANTASIA" & onde)))

            Tecla(f, Variaveis.Cd_Editar)
            ' The Yes is queued before the delete key, so it answers the confirmation whose text
            ' is checked next.
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.StartsWith("Confirma Exclusão do Cliente", Dialogos.UltimaMensagem())
            ' The row is deleted by the test itself, so no Excluir_Empresa runs here; if an
            ' earlier assert fails, the next Preencher_Empresa removes the leftover.
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*)" & onde)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Busca_de_CEP_pela_rua_preenche_o_endereco_escolhido()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            ' The city code is read from the database by name rather than written as a constant.
            Assert.True(Digitar(f, "txt_Cidade", Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'PASSO FUNDO'")))
            Campo(f, "txt_Endereco").Text = "AVENIDA"
            Assert.True(Campo(f, "btnBuscarCep").Enabled)
            Dim linhas As Integer
            ' The handler records how many rows the grid shows and selects the second one (index
            ' 1) before Selecionar.
            Dialogos.Quando("frmBuscarCep", Sub(b)
                                                 Dim grade = CType(Campo(b, "dgv_Pesquisa"), DataGridView)
                                                 linhas = grade.RowCount
                                                 grade.CurrentCell = grade.Rows(1).Cells(0)
                                                 Chamar(b, "Selecionar")
                                             End Sub)
            CType(Campo(f, "btnBuscarCep"), Button).PerformClick()
            Assert.Equal(2, linhas)
            Assert.Equal("99020-000", Campo(f, "txt_CEP").Text)
            ' Text from the chosen row keeps its mixed case, unlike the uppercase address of the
            ' CEP lookup in the first test.
            Assert.Equal("Avenida Presidente Vargas", Campo(f, "txt_Endereco").Text)
            Assert.Equal("Vila Rodrigues", Campo(f, "txt_Bairro").Text)
            Assert.True(Campo(f, "btnBuscarCep").Enabled)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Inscricao_de_produtor_gravada_com_a_mascara_do_estado()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            ' Relies on a customer with this CPF already in the database.
            Dim cliente = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")
            ' Removes rows from earlier runs by description, so the grid check and the value read
            ' later see only this run's row.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE DS_DESCRICAO = 'FAZENDA DO TESTE'")
            ' Codigo_Pesquisado is set before Localizar, which loads that customer into the
            ' screen.
            Codigo_Pesquisado = cliente
            Chamar(f, "Localizar")
            Dim listada As Boolean
            Dialogos.Quando("frmClientesInscricoesProdutor", Sub(i)
                                                                 Campo(i, "txtDescricao").Text = "FAZENDA DO TESTE"
                                                                 Digitar(i, "txtCep", "99010000")
                                                                 Campo(i, "txtNumero").Text = "7"
                                                                 Digitar(i, "txtInscricaoProdutor", "2243658792")
                                                                 Chamar(i, "Gravar")
                                                                 ' The grid is checked while the dialog is still
                                                                 ' open, after Gravar and before the close.
                                                                 listada = CType(Campo(i, "dgvDetalhamento"), DataGridView).Rows.Cast(Of DataGridViewRow)().
                                                                     Any(Function(l) CStr(l.Cells("DS_DESCRICAO").Value) = "FAZENDA DO TESTE")
                                                                 i.Close()
                                                             End Sub)
            ' The button handler is called directly; the queued handler fills and saves the
            ' producer screen before this call returns.
            Chamar(f, "btnInscriçõesDeProdutorUnidadesProdutivas_Click", f, EventArgs.Empty)
            ' The producer registration is stored under the same RS mask as the IE of the first
            ' test: 2243658792 as 224/3658792.
            Assert.Equal("224/3658792", CStr(Valor("SELECT DS_INSCRICAOPRODUTOR FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE DS_DESCRICAO = 'FAZENDA DO TESTE' AND CD_ENTIDADE = " & cliente)))
            Assert.True(listada)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Limite_de_credito_informado_e_gravado()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Dim cliente = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")
            Codigo_Pesquisado = cliente
            Chamar(f, "Localizar")
            ' The InputBox (a form with no name) answered with 15.000,50.
            Dialogos.Quando("", Sub(d)
                                    ' The dialog is found by its controls, its first TextBox and
                                    ' the button whose DialogResult is OK, since it has no name to
                                    ' match.
                                    d.Controls.OfType(Of TextBox)().First().Text = "15.000,50"
                                    d.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                End Sub)
            Chamar(f, "btn_LimitesCreditoMovimentacao_Click", f, EventArgs.Empty)
            ' 15.000,50 is read with dot as thousands and comma as decimal separator, giving
            ' 15000.5.
            Assert.Equal(15000.5D, CDec(Valor("SELECT VL_LIMITE_CREDITO_MOVIMENTACAO FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & cliente)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Conta_contabil_vinculada_uma_vez_no_grupo_de_clientes_da_empresa()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Preencher_Empresa(f, "AGRO CONTA CONTABIL LTDA")
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.True(IsNumeric(Campo(f, "lbl_Cod").Text), Dialogos.UltimaMensagem())

            Chamar(f, "mnu_Vincular_Conta_Ctb_Click", f, EventArgs.Empty)
            Assert.Equal("Conta Contábil vinculada ao cliente.", Dialogos.UltimaMensagem())
            ' Generating every client's account afterwards gives this one no second account.
            Dialogos.Responder(DialogResult.Yes)
            Chamar(f, "btn_Gerar_Contas_Clientes_Click", f, EventArgs.Empty)
            Assert.Equal("Contas Contábeis geradas.", Dialogos.UltimaMensagem())
            Dim onde = " FROM DBO.TBL_CONTABIL_PLANO_CONTAS WHERE CD_EMPRESA = 1 AND NR_CPFCNPJ = '12.345.678/0001-95'"
            ' Exactly one account row in company 1 for this CNPJ, after both the single link and
            ' the generate-all step.
            Assert.Equal(1L, CLng(Valor("SELECT COUNT(*)" & onde)))
            Dim classificacao = CStr(Valor("SELECT DS_CLASSIFICACAO" & onde))
            ' The classification has four levels, the last of exactly four digits, for example
            ' 1.1.2.0001.
            Assert.Matches("^1\.1\.2\.\d{4}$", classificacao)
            Assert.Equal("AGRO CONTA CONTABIL LTDA", CStr(Valor("SELECT DS_CONTA" & onde)))

            ' The client's accounts screen lists it.
            Dim contas As New List(Of String)
            Dialogos.Quando("frm_PesqContas_Contabeis_Entidades", Sub(p)
                                                                       Chamar(p, "Pesquisar")
                                                                       For Each l As DataGridViewRow In CType(Campo(p, "dgv_Pesquisa"), DataGridView).Rows
                                                                           contas.Add(CStr(l.Cells("DS_CLASSIFICACAO").Value))
                                                                       Next
                                                                       p.Close()
                                                                   End Sub)
            Chamar(f, "btn_Contas_Click", f, EventArgs.Empty)
            ' The accounts screen lists exactly one classification, equal to the one in the
            ' database.
            Assert.Equal({classificacao}, contas)
        Finally
            Fechar(f)
            ' Removes only the entity row; the chart-of-accounts row created above is not deleted
            ' here.
            Excluir_Empresa()
        End Try
    End Sub

    <Fact>
    Public Sub Aliquota_de_Funrural_apagada_e_salva_sem_sair_do_campo_grava_zero()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Preencher_Empresa(f, "AGRO FUNRURAL VAZIO LTDA")
            ' Cleared and saved by F8 while still in the field, so its Validating has not run.
            Campo(f, "txt_PrFunrural").Text = ""
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            ' The emptied field, saved without its Validating, is stored as 0 and not rejected.
            Assert.Equal(0D, CDec(Valor("SELECT AL_FUNRURAL FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
        Finally
            Fechar(f)
            Excluir_Empresa()
        End Try
    End Sub

    <Fact>
    Public Sub CPF_CNPJ_e_inscricoes_estaduais_erradas_recusados()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Digitar(f, "txt_NrCNPJ", "39053344706")
            Assert.Equal("O Número 39053344706 é um CPF Informado é Inválido.", Erro(f, "txt_NrCNPJ"))
            ' Differs from the valid Cnpj only in its last digit, 6 instead of 5, and that alone
            ' makes it invalid.
            Digitar(f, "txt_NrCNPJ", "12345678000196")
            Assert.Equal("O Número 12345678000196 é um CNPJ Informado é Inválido.", Erro(f, "txt_NrCNPJ"))
            Digitar(f, "txt_NrCNPJ", "1234567")
            Assert.Equal("Informe um CNPJ ou CPF Válido..", Erro(f, "txt_NrCNPJ"))

            ' Choosing Passo Fundo sets the state to RS, and txt_IE is then checked against the RS
            ' rule.
            Assert.True(Digitar(f, "txt_Cidade", Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'PASSO FUNDO'")))
            ' One digit off the valid 2243658792 of the first test.
            Digitar(f, "txt_IE", "2243658793")
            Assert.Equal("Inscrição Estadual Inválida para RS. - 2243658793", Erro(f, "txt_IE"))

            ' A producer's registration of the seed producer (RS) with "1234" is marked and not saved.
            Dim cliente = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")
            ' The table's row count is taken before, so the refusal is proved by the count being
            ' unchanged.
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR")
            ' The form is constructed with the customer code and never shown, so it is disposed in
            ' Finally instead of closed through Fechar.
            Dim i As New frmClientesInscricoesProdutor(CStr(cliente))
            Try
                Campo(i, "txtDescricao").Text = "FAZENDA RECUSADA"
                Digitar(i, "txtCep", "99010000")
                Campo(i, "txtNumero").Text = "7"
                Digitar(i, "txtInscricaoProdutor", "1234")
                Assert.Equal("Inscrição Estadual Inválida para RS. - 1234", Erro(i, "txtInscricaoProdutor"))
                ' Gravar refuses while a field still has its error mark and shows the warning read
                ' next.
                Chamar(i, "Gravar")
                Assert.Equal("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", Dialogos.UltimaMensagem())
                Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR"))
            Finally
                i.Dispose()
            End Try
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Aberto_pelo_menu_sem_marca_de_erro_pesquisa_pelo_F6()
        ' Entrar runs first, then the screen is opened through its menu item instead of through
        ' Abrir.
        Entrar()
        Dim f = Pelo_Menu(Of frm_Clientes)("mnu_Cadastros_Cliente")
        Try
            ' An empty error text means txt_Entidade carries no error mark right after opening.
            Assert.Equal("", Erro(f, "txt_Entidade"))
            Dim pesquisou = False
            Dialogos.Quando("frm_PesqEntidades", Sub(p)
                                                     pesquisou = True
                                                     p.Close()
                                                 End Sub)
            Tecla(f, Variaveis.Cd_Pesquisar)
            Dialogos.Iniciar()
            Assert.True(pesquisou)
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Inscricao_de_produtor_com_campos_faltando_fica_aberta_ao_salvar_na_saida()
        Entrar()
        Dim cliente = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")
        Dim i As New frmClientesInscricoesProdutor(CStr(cliente))
        Try
            ' Shown for real and messages pumped, so closing goes through the form's closing path.
            i.Show()
            Application.DoEvents()
            Campo(i, "txtDescricao").Text = "FAZENDA SEM ENDERECO"
            ' Two answers are queued: Yes to saving on exit, then OK to the validation warning.
            Dialogos.Responder(DialogResult.Yes, DialogResult.OK)
            i.Close()
            Application.DoEvents()
            Assert.Equal("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", Dialogos.UltimaMensagem())
            ' The missing CEP and number keep the save from passing, so the close is cancelled and
            ' the typed description stays.
            Assert.True(i.Visible)
            Assert.Equal("FAZENDA SEM ENDERECO", Campo(i, "txtDescricao").Text)
        Finally
            ' Answering No lets the form close without saving, so the Dispose that follows acts on
            ' a closed form.
            Dialogos.Responder(DialogResult.No)
            i.Close()
            i.Dispose()
            Provedor().Clear()
        End Try
    End Sub

End Class
