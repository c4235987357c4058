''' <summary>
''' Carriers and vehicles from the weighing ticket, the CNPJ import from the CNPJ service (stubs/CNPJ), the ticket
''' maintenance screen and the grain report sources, driven through the screens' own handlers.
''' </summary>
Public Class TransportadorTests

    ''' <summary>The ticket screen open (its default instance, which the carrier and vehicle screens write into).</summary>
    Private Shared Function Ticket() As frm_Cereais_Movimento_Entrada_Saida
        Dim t = Padrao(Of frm_Cereais_Movimento_Entrada_Saida)()
        If Not t.Visible Then t.Show()
        Application.DoEvents()
        Return t
    End Function

    <Fact>
    Public Sub Transportador_cadastrado_pelo_ticket_volta_ao_ticket()
        Entrar()
        Dim t = Ticket()
        Try
            t.txt_Transportador.Text = ""
            Dim f = Abrir(Of frm_Transportador)()
            Try
                Assert.True(Digitar(f, "txt_Entidade", "TRANSPORTES TESTE LTDA"))
                Assert.True(Digitar(f, "txt_Fantasia", "TRANSTESTE"))
                Assert.True(Digitar(f, "txt_NrCNPJ", "44555666000181"))
                Assert.True(Digitar(f, "txt_CEP", "98005-000"))
                Assert.True(Digitar(f, "txt_Cidade", CStr(Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'CRUZ ALTA'"))))
                Assert.True(Digitar(f, "txt_Endereco", "RUA GENERAL OSORIO"))
                Assert.True(Digitar(f, "txt_Bairro", "CENTRO"))
                Tecla(f, Variaveis.Cd_Salvar)
                Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
                Assert.Equal(1, CInt(Valor("SELECT X_TRANSPORTADOR FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & codigo)))
                Assert.Equal(CStr(codigo), t.txt_Transportador.Text)
                Assert.Equal("TRANSPORTES TESTE LTDA", t.lbl_Transportador.Text)
            Finally
                Fechar(f)
            End Try

            ' Opened again from the ticket, the screen shows the ticket's carrier.
            Dim g = Abrir(Of frm_Transportador)()
            Try
                Assert.Equal(t.txt_Transportador.Text, Campo(g, "txt_Codigo").Text)
                Assert.Equal("TRANSPORTES TESTE LTDA", Campo(g, "txt_Entidade").Text)
            Finally
                Fechar(g)
            End Try
        Finally
            Fechar(t)
        End Try
    End Sub

    ''' <summary>A carrier for the test (deleted by the caller), as frm_Transportador registers it.</summary>
    Private Shared Function Novo_Transportador(nome As String) As Long
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES (CD_FILIAL, DS_ENTIDADE, DS_FANTASIA, NR_CPFCNPJ, NR_IE, X_TRANSPORTADOR, X_ATIVO) " &
                                  "VALUES (1, '" & nome & "', '" & nome & "', '', 'ISENTO', 1, 1)")
        Return CLng(Valor("SELECT MAX(CD_ENTIDADE) FROM DBO.TBL_ENTIDADES"))
    End Function

    <Fact>
    Public Sub Veiculo_cadastrado_e_pesquisado_pelo_ticket_volta_ao_ticket()
        Entrar()
        Dim transportador = Novo_Transportador("TRANSPORTADORA DO VEICULO")
        Dim outro = Novo_Transportador("OUTRA TRANSPORTADORA")
        Dim t = Ticket()
        Try
            t.txt_Transportador.Text = CStr(transportador)
            t.txt_Veiculo.Text = ""
            Dim f = Abrir(Of frmTransportadorVeiculos)()
            Try
                Assert.False(Digitar(f, "txt_Transportador", "999999"))
                Assert.Equal("Nenhum Registro com este Código.", Erro(f, "txt_Transportador"))
                Assert.True(Digitar(f, "txt_Transportador", transportador))
                Assert.True(Digitar(f, "txt_Veiculo", "CAMINHAO TESTE"))
                Assert.True(Digitar(f, "txt_Placa", "ABC1D23"))
                Assert.True(Digitar(f, "txt_UFVeiculo", Valor("SELECT CD_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE DS_UF = 'RS'")))
                Campo(f, "txt_ANTT").Text = "12345678"
                Chamar(f, "frm_Transportador_Veiculos_KeyDown", f, New KeyEventArgs(CType(Variaveis.Cd_Salvar, Keys)))
                Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
                Assert.Equal(transportador, CLng(Valor("SELECT CD_TRANSPORTADOR FROM DBO.TBL_ENTIDADES_VEICULOS WHERE CD_VEICULO = " & codigo)))
                Assert.Equal(CStr(codigo), t.txt_Veiculo.Text)
                Assert.Equal("CAMINHAO TESTE", t.lbl_Veiculo.Text)
            Finally
                Fechar(f)
            End Try
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES_VEICULOS (CD_TRANSPORTADOR, DS_VEICULO, NR_PLACA) VALUES (" & outro & ", 'CAMINHAO DE OUTRO', 'OUT0A00')")

            ' The ticket's vehicle search lists only its carrier's vehicles and hands back plate, state and ANTT.
            t.txt_Veiculo.Text = "" : t.txt_Placa.Text = "" : t.txt_UFVeiculo.Text = "" : t.txt_ANTT.Text = ""
            Dim listados As New List(Of String)
            Dialogos.Quando("frm_PesqTransportador_Veiculos", Sub(p)
                                                                 Chamar(p, "Pesquisar")
                                                                 Dim dgv = CType(Campo(p, "dgv_Pesquisa"), DataGridView)
                                                                 listados.AddRange(dgv.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr(l.Cells("DS_VEICULO").Value)))
                                                                 Chamar(p, "Selecionar")
                                                             End Sub)
            Variaveis.frm_Nome = "frm_Cereais_Movimento_Entrada_Saida"
            Centra_Pesquisa(New frmPesqTransportadorVeiculos, "frm_Cereais_Movimento_Entrada_Saida")
            Assert.Equal({"CAMINHAO TESTE"}, listados)
            Assert.Equal("CAMINHAO TESTE", t.lbl_Veiculo.Text)
            Assert.Equal("ABC1D23", t.txt_Placa.Text)
            Assert.Equal("RS", t.txt_UFVeiculo.Text)
            Assert.Equal("12345678", t.txt_ANTT.Text)
        Finally
            Fechar(t)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES_VEICULOS WHERE CD_TRANSPORTADOR IN (" & transportador & ", " & outro & ")")
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE IN (" & transportador & ", " & outro & ")")
        End Try
    End Sub

End Class
