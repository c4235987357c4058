''' <summary>
''' Contracts (frm_Contratos, FrmContratoRcvPendente) and clients (frm_Clientes), driven through the screens' own
''' handlers against the database: a contract saved, found and invoiced, the balance rule of a purchase contract, a transfer between producers,
''' a client saved with its CPF/IE checks, and the CNPJ/CPF rules.
''' </summary>
Public Class ContratosTests

    ''' <summary>A new contract of the seed producer for 100 (or the quantity given) of soy at 10,00, wallet CARTEIRA, cash payment.</summary>
    Private Shared Sub Preencher_Contrato(f As frm_Contratos, tipo As Integer, Optional quantidade As Integer = 100)
        CType(Campo(f, "cmb_Tipo_Contrato"), ComboBox).SelectedIndex = tipo
        Assert.True(Digitar(f, "txt_Entidade", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")))
        Assert.True(Digitar(f, "txt_Produto", Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'SOJA'")))
        Assert.True(Digitar(f, "txt_Carteira", Valor("SELECT CD_CARTEIRA FROM DBO.TBL_FINANCEIRO_CARTEIRA WHERE DS_CARTEIRA = 'CARTEIRA'")))
        Assert.True(Digitar(f, "txt_FrPagto", Valor("SELECT CD_FORMA_PAGAMENTO FROM DBO.TBL_FINANCEIRO_FORMAS_PAGAMENTO WHERE DS_FORMA_PAGAMENTO = 'A VISTA'")))
        Assert.True(Digitar(f, "txt_NrQuantidade", quantidade))
        Assert.True(Digitar(f, "txt_VlUnitario", 10))
    End Sub

    ''' <summary>The credit authorization asked for answered by the seed user.</summary>
    Private Shared Sub Autorizar()
        Dialogos.Quando("frm_Autoriza_Credito", Sub(a)
                                                    Campo(a, "txt_Login").Text = "ADMIN"
                                                    Campo(a, "txt_Senha").Text = "admin"
                                                    CType(Campo(a, "btn_Confirmar"), Button).PerformClick()
                                                End Sub)
    End Sub

    <Fact>
    Public Sub Contrato_gravado_localizado_e_faturado_gera_contas_a_pagar()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            Preencher_Contrato(f, 0)
            Tecla(f, Variaveis.Cd_Salvar)

            Dim codigo = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            Assert.Equal("JOAO DA SILVA", Campo(f, "lbl_Entidade").Text)
            Assert.Equal(1000D, CDec(Valor("SELECT VL_TOTAL FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & codigo)))
            Assert.Equal("1", Campo(f, "ed_Status").Text)

            ' Pendente -> aguardando faturamento -> faturado: the royalty (2% of 1.000,00) comes off the RCV total and
            ' the payable title carries the contract's single cash instalment.
            Chamar(f, "btnAtualizarStatus_Click", f, EventArgs.Empty)
            Assert.Equal("2", Campo(f, "ed_Status").Text)
            Dialogos.Responder(DialogResult.OK)
            Chamar(f, "btnAtualizarStatus_Click", f, EventArgs.Empty)
            Assert.Equal("3", Campo(f, "ed_Status").Text)
            Assert.StartsWith("Lançamento de Contas a Pagar Número:", Dialogos.UltimaMensagem())
            Assert.Equal(980D, CDec(Valor("SELECT VL_TITULO FROM DBO.TBL_FINANCEIRO_TITULOS_APAGAR WHERE CD_RCV = " & codigo)))
            Assert.Equal(980D, CDec(Valor("SELECT SUM(P.VL_PARCELA) FROM DBO.TBL_FINANCEIRO_TITULOS_APAGAR_PARCELAS P " &
                                          "JOIN DBO.TBL_FINANCEIRO_TITULOS_APAGAR T ON T.CD_LANCAMENTO = P.CD_LANCAMENTO WHERE T.CD_RCV = " & codigo)))

            ' The invoiced contract is no longer pending: it is listed under status 3.
            Dim pendentes As New FrmContratoRcvPendente()
            CType(Campo(pendentes, "cmbTipoContrato"), ComboBox).SelectedIndex = 0
            CType(Campo(pendentes, "cmbStatus"), ComboBox).SelectedIndex = 2
            Chamar(pendentes, "btnPesquisar_Click", pendentes, EventArgs.Empty)
            Dim grade = CType(Campo(pendentes, "dgvContratos"), DataGridView)
            Assert.Contains(grade.Rows.Cast(Of DataGridViewRow)(), Function(l) CStr(l.Cells("Codigo").Value) = codigo)
            pendentes.Dispose()
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Compra_acima_do_saldo_sem_autorizacao_nao_e_gravada()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' Far above whatever balance the producer has stored.
            Preencher_Contrato(f, 2, 900000)
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_CONTRATOS")
            Dialogos.Responder(DialogResult.No)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.StartsWith("O valor Quantidade é maior que o valor Saldo.", Dialogos.UltimaMensagem())
            Assert.Equal("", Campo(f, "txtCodigo").Text)
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_CEREAIS_CONTRATOS"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Compra_acima_do_saldo_autorizada_grava_o_usuario_que_autorizou()
        Dim f = Abrir(Of frm_Contratos)()
        Try
            ' Far above whatever balance the producer has stored.
            Preencher_Contrato(f, 2, 900000)
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "txtCodigo").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            Assert.Equal(1, CInt(Valor("SELECT CD_USUARIO_AUTORIZOU_CREDITO FROM DBO.TBL_CEREAIS_CONTRATOS WHERE CD_CONTRATO = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Transferencia_entre_produtores_gravada_e_localizada()
        Dim f = Abrir(Of frm_Cereais_Transferencia_Produtor)()
        Try
            Assert.True(Digitar(f, "txt_DtLancamento", Date.Today.ToString("dd/MM/yyyy")))
            Assert.True(Digitar(f, "txt_Operacao", Valor("SELECT CD_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE NR_TIPO_OPERACAO = 4")))
            Assert.True(Digitar(f, "txt_Produto", Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'SOJA'")))
            Assert.True(Digitar(f, "txt_Produtor_Saida", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")))
            Assert.True(Digitar(f, "txt_Produtor_Entrada", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")))
            Assert.True(Digitar(f, "txt_Nr_Peso", 900000))
            Assert.True(Digitar(f, "txtValorUnitario", 2))

            ' The weight is above the producer's balance: the transfer goes on with a credit authorization.
            Dialogos.Responder(DialogResult.Yes)
            Autorizar()
            Tecla(f, Variaveis.Cd_Salvar)

            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            Assert.Equal("JOAO DA SILVA", Campo(f, "lbl_Produtor_Saida").Text)
            Assert.Equal("MARIA PRODUTORA", Campo(f, "lbl_Produtor_Entrada").Text)
            Assert.Equal(900000, CInt(Valor("SELECT NR_PESO FROM DBO.TBL_CEREAIS_TRANSFERENCIA_PRODUTORES WHERE CD_TRANSFERENCIA = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub Cliente_gravado_com_CPF_mascarado_e_IE_isento()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Campo(f, "txt_Entidade").Text = "MARIA TESTE CONTRATOS"
            Campo(f, "txt_Fantasia").Text = "MARIA TESTE"
            ' Should the CPF be registered already (an earlier run), "Confirma Localizar o Cadastro?" is answered No,
            ' on leaving the field and again on saving.
            Dialogos.Responder(DialogResult.No, DialogResult.No)
            Assert.True(Digitar(f, "txt_NrCNPJ", "11144477735"))
            Assert.Equal("111.444.777-35", Campo(f, "txt_NrCNPJ").Text)
            Campo(f, "txt_CEP").Text = "99010-000"
            Assert.True(Digitar(f, "txt_Cidade", Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'PASSO FUNDO'")))
            Assert.Equal("PASSO FUNDO/RS", Campo(f, "lbl_Cidade").Text)
            Campo(f, "txt_Endereco").Text = "RUA DOS TESTES"
            Campo(f, "txt_Bairro").Text = "CENTRO"
            Campo(f, "txt_Numero").Text = "10"
            CType(Campo(f, "cmb_Produtor"), ComboBox).SelectedIndex = 0
            CType(Campo(f, "cmb_FaturamentoBloqueado"), ComboBox).SelectedIndex = 0

            Tecla(f, Variaveis.Cd_Salvar)

            Dim codigo = Campo(f, "lbl_Cod").Text
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            Assert.Equal("ISENTO", Campo(f, "txt_IE").Text)
            Assert.Equal("111.444.777-35", CStr(Valor("SELECT NR_CPFCNPJ FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
            Assert.Equal("ISENTO", CStr(Valor("SELECT NR_IE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub CPF_com_digito_errado_e_recusado()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Digitar(f, "txt_NrCNPJ", "11144477736")
            Assert.Equal("O Número 11144477736 é um CPF Informado é Inválido.", Erro(f, "txt_NrCNPJ"))
        Finally
            Fechar(f)
        End Try
    End Sub

    <Fact>
    Public Sub CNPJ_valido_e_mascarado_e_com_digito_errado_recusado()
        Dim f = Abrir(Of frm_Clientes)()
        Try
            Digitar(f, "txt_NrCNPJ", "11222333000181")
            Assert.Equal("11.222.333/0001-81", Campo(f, "txt_NrCNPJ").Text)
            Assert.Equal("", Erro(f, "txt_NrCNPJ"))
            Digitar(f, "txt_NrCNPJ", "11222333000182")
            Assert.Equal("O Número 11222333000182 é um CNPJ Informado é Inválido.", Erro(f, "txt_NrCNPJ"))
        Finally
            Fechar(f)
        End Try
    End Sub

End Class
