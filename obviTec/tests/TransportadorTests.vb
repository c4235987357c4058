''' <summary>
''' Carriers and vehicles from the weighing ticket, the CNPJ import from the CNPJ service (stubs/CNPJ), the ticket
''' maintenance screen and the grain report sources, driven through the screens' own handlers.
''' </summary>
Public Class TransportadorTests

    ''' <summary>The ticket screen open (its default instance, which the carrier and vehicle screens write into).</summary>
    Private Shared Function Ticket() As frm_Cereais_Movimento_Entrada_Saida
        ' Padrao gives the screen's default instance, the one the carrier and vehicle screens
        ' write back into. The screen is shown only when it is hidden, and DoEvents then handles
        ' the pending window messages before the test sets any fields.
        Dim t = Padrao(Of frm_Cereais_Movimento_Entrada_Saida)()
        If Not t.Visible Then t.Show()
        Application.DoEvents()
        Return t
    End Function

    <Fact>
    Public Sub Transportador_cadastrado_pelo_ticket_volta_ao_ticket()
        Entrar()
        ' Rows are matched through DBO.NUMEROS_STRING against the unpunctuated digits. A leftover
        ' row from an earlier run is removed whatever form its CNPJ was stored in. The same
        ' statement runs again in Finally.
        Const Limpar = "DELETE FROM DBO.TBL_ENTIDADES WHERE DBO.NUMEROS_STRING(NR_CPFCNPJ) = '44555666000181'"
        ConexaoBd.CnBanco.Execute(Limpar)
        Dim t = Ticket()
        ' An exception inside a dialog callback is caught into falha. The callback still closes
        ' its screen, and the exception is rethrown after the ticket's button returns, so it fails
        ' the test.
        Dim falha As Exception = Nothing, aberto As String = Nothing
        Try
            ' The ticket's "+" opens the carrier screen, where a new carrier is registered.
            t.txt_Transportador.Text = ""
            ' Quando is registered before the Chamar that opens frm_Transportador, so the callback
            ' runs on the screen the "+" button opens.
            Dialogos.Quando("frm_Transportador", Sub(f)
                                                     Try
                                                         Digitar(f, "txt_Entidade", "TRANSPORTES TESTE LTDA")
                                                         Digitar(f, "txt_Fantasia", "TRANSTESTE")
                                                         Digitar(f, "txt_NrCNPJ", "44555666000181")
                                                         Digitar(f, "txt_CEP", "98005-000")
                                                         ' The city code is looked up by name rather than
                                                         ' written as a fixed number.
                                                         Digitar(f, "txt_Cidade", CStr(Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'CRUZ ALTA'")))
                                                         Digitar(f, "txt_Endereco", "RUA GENERAL OSORIO")
                                                         Digitar(f, "txt_Bairro", "CENTRO")
                                                         Tecla(f, Variaveis.Cd_Salvar)
                                                     Catch ex As Exception
                                                         falha = ex
                                                     End Try
                                                     f.Close()
                                                 End Sub)
            Chamar(t, "btn_Cadastro_Transportador_Click", t, EventArgs.Empty)
            If falha IsNot Nothing Then Throw falha
            ' The row is found by the punctuated CNPJ and X_TRANSPORTADOR = 1, while the digits
            ' were typed without punctuation. So the lookup also checks that saving stored the
            ' CNPJ formatted and flagged the entity as a carrier.
            Dim codigo = CLng(Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '44.555.666/0001-81' AND X_TRANSPORTADOR = 1"))
            Assert.Equal(CStr(codigo), t.txt_Transportador.Text)
            Assert.Equal("TRANSPORTES TESTE LTDA", t.lbl_Transportador.Text)

            ' Opened again from the ticket, the screen shows the ticket's carrier.
            Dialogos.Quando("frm_Transportador", Sub(f)
                                                     ' The fields are read before Close, while the screen
                                                     ' still holds what the ticket loaded into it.
                                                     aberto = Campo(f, "txt_Codigo").Text & " " & Campo(f, "txt_Entidade").Text
                                                     f.Close()
                                                 End Sub)
            Chamar(t, "btn_Cadastro_Transportador_Click", t, EventArgs.Empty)
            Assert.Equal(codigo & " TRANSPORTES TESTE LTDA", aberto)
        Finally
            Fechar(t)
            ConexaoBd.CnBanco.Execute(Limpar)
        End Try
    End Sub

    ''' <summary>A carrier for the test (deleted by the caller), as frm_Transportador registers it.</summary>
    Private Shared Function Novo_Transportador(nome As String) As Long
        ' The name is concatenated into the SQL, so it must not contain a quote. The NR_CPFCNPJ is
        ' empty, so Limpar-style cleanups by CNPJ never touch these rows; callers delete them by
        ' code.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES (CD_FILIAL, DS_ENTIDADE, DS_FANTASIA, NR_CPFCNPJ, NR_IE, X_TRANSPORTADOR, X_ATIVO) " &
                                  "VALUES (1, '" & nome & "', '" & nome & "', '', 'ISENTO', 1, 1)")
        ' The new code is taken as MAX(CD_ENTIDADE). This holds only if codes grow with each
        ' insert and no other insert runs in between.
        Return CLng(Valor("SELECT MAX(CD_ENTIDADE) FROM DBO.TBL_ENTIDADES"))
    End Function

    <Fact>
    Public Sub Veiculo_cadastrado_e_pesquisado_pelo_ticket_volta_ao_ticket()
        Entrar()
        Dim transportador = Novo_Transportador("TRANSPORTADORA DO VEICULO")
        ' The second carrier later gets its own vehicle, so the search can show that vehicles of
        ' other carriers are left out.
        Dim outro = Novo_Transportador("OUTRA TRANSPORTADORA")
        Dim t = Ticket()
        Try
            t.txt_Transportador.Text = CStr(transportador)
            t.txt_Veiculo.Text = ""
            ' The ticket's "+" opens the vehicle screen: a carrier code that is no carrier is refused, the vehicle saved.
            Dim falha As Exception = Nothing, recusa As String = Nothing
            Dialogos.Quando("frmTransportadorVeiculos", Sub(f)
                                                            Try
                                                                ' Digitar returns False when the field's validation
                                                                ' refuses the value, and Erro then reads the message
                                                                ' shown for that field. The code 999999 is assumed
                                                                ' to belong to no carrier.
                                                                If Not Digitar(f, "txt_Transportador", "999999") Then recusa = Erro(f, "txt_Transportador")
                                                                Digitar(f, "txt_Transportador", transportador)
                                                                Digitar(f, "txt_Veiculo", "CAMINHAO TESTE")
                                                                Digitar(f, "txt_Placa", "ABC1D23")
                                                                Digitar(f, "txt_UFVeiculo", Valor("SELECT CD_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE DS_UF = 'RS'"))
                                                                Campo(f, "txt_ANTT").Text = "12345678"
                                                                ' Cd_Salvar is cast to Keys and sent through the
                                                                ' form's own KeyDown handler, so it must be a valid
                                                                ' key code.
                                                                Chamar(f, "frm_Transportador_Veiculos_KeyDown", f, New KeyEventArgs(CType(Variaveis.Cd_Salvar, Keys)))
                                                            Catch ex As Exception
                                                                falha = ex
                                                            End Try
                                                            f.Close()
                                                        End Sub)
            Chamar(t, "btn_Cadastro_Veiculo_Click", t, EventArgs.Empty)
            If falha IsNot Nothing Then Throw falha
            ' The refusal is checked only after any callback exception has been rethrown, so a
            ' crash inside the screen is reported first.
            Assert.Equal("Nenhum Registro com este Código.", recusa)
            ' The carrier has only this vehicle at this point, because the other vehicle is
            ' inserted afterwards under outro. So the scalar query is unambiguous.
            Dim codigo = CLng(Valor("SELECT CD_VEICULO FROM DBO.TBL_ENTIDADES_VEICULOS WHERE CD_TRANSPORTADOR = " & transportador))
            Assert.Equal(CStr(codigo), t.txt_Veiculo.Text)
            Assert.Equal("CAMINHAO TESTE", t.lbl_Veiculo.Text)
            ' This vehicle is inserted after the save, under the other carrier. A search that
            ' ignored the ticket's carrier would list it too.
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES_VEICULOS (CD_TRANSPORTADOR, DS_VEICULO, NR_PLACA) VALUES (" & outro & ", 'CAMINHAO DE OUTRO', 'OUT0A00')")

            ' The ticket's vehicle search lists only its carrier's vehicles and hands back plate, state and ANTT.
            t.txt_Veiculo.Text = "" : t.txt_Placa.Text = "" : t.txt_UFVeiculo.Text = "" : t.txt_ANTT.Text = ""
            ' The search callback collects DS_VEICULO from every grid row before Selecionar picks
            ' the current one.
            Dim listados As New List(Of String)
            Dialogos.Quando("frm_PesqTransportador_Veiculos", Sub(p)
                                                                 Chamar(p, "Pesquisar")
                                                                 Dim dgv = CType(Campo(p, "dgv_Pesquisa"), DataGridView)
                                                                 listados.AddRange(dgv.Rows.Cast(Of DataGridViewRow).Select(Function(l) CStr(l.Cells("DS_VEICULO").Value)))
                                                                 Chamar(p, "Selecionar")
                                                             End Sub)
            Chamar(t, "btn_Veiculo_Click", t, EventArgs.Empty)
            ' An exact one-item list fails if the other carrier's vehicle or a duplicate row shows
            ' up.
            Assert.Equal({"CAMINHAO TESTE"}, listados)
            Assert.Equal("CAMINHAO TESTE", t.lbl_Veiculo.Text)
            Assert.Equal("ABC1D23", t.txt_Placa.Text)
            ' The vehicle screen was given the state's CD_ESTADO, but the ticket gets the
            ' abbreviation "RS" back from the search.
            Assert.Equal("RS", t.txt_UFVeiculo.Text)
            Assert.Equal("12345678", t.txt_ANTT.Text)
        Finally
            Fechar(t)
            ' Vehicles are deleted before the carriers they point at through CD_TRANSPORTADOR.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES_VEICULOS WHERE CD_TRANSPORTADOR IN (" & transportador & ", " & outro & ")")
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE IN (" & transportador & ", " & outro & ")")
        End Try
    End Sub

    ''' <summary>
    ''' Starts a loopback stand-in of stubs/ (python3) on its port unless one already answers there; the process started is
    ''' returned to be ended by the caller (Nothing when one was running).
    ''' </summary>
    Private Shared Function Servico(script As String, porta As Integer) As Diagnostics.Process
        Dim escuta = Function()
                         Try
                             Using c As New Net.Sockets.TcpClient("127.0.0.1", porta)
                                 Return True
                             End Using
                         Catch
                             Return False
                         End Try
                     End Function
        ' When a service already answers, no process is started. Returning Nothing makes Parar
        ' leave that service running.
        If escuta() Then Return Nothing
        ' The folder holding stubs is taken to be five levels above the test's BaseDirectory, so
        ' this depends on the depth of the build output.
        Dim raiz = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", ".."))
        ' With UseShellExecute False, python3 is started directly and found on PATH, with the
        ' script path as its argument.
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("python3", IO.Path.Combine(raiz, "stubs", script)) With {.UseShellExecute = False})
        ' Polls up to 50 times at 100 ms, about 5 s in all. If the port never answers, the process
        ' is still returned and the test goes on to fail on its own assertions.
        For i = 1 To 50
            If escuta() Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Return p
    End Function

    Private Shared Sub Parar(p As Diagnostics.Process)
        ' A process that was never started or has already exited is skipped. WaitForExit makes
        ' sure the process is gone before the next test checks the port.
        If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill() : p.WaitForExit()
    End Sub

    <Fact>
    Public Sub Cnpj_consultado_no_servico_preenche_o_transportador()
        Dim cnpj = Servico("CNPJ/cnpj_local.py", 8096)
        ' The CEP service is started as well, because the city is filled by the screen's CEP
        ' validation, not by the CNPJ answer.
        Dim cep = Servico("ViaCep/viacep_local.py", 8095)
        Dim f = Abrir(Of frm_Transportador)()
        Try
            Campo(f, "txt_NrCNPJ").Text = "11.222.333/0001-81"
            ' The callback presses Importar on the search dialog, so the screen fills from the
            ' local service's answer for this CNPJ.
            Dialogos.Quando("frmBuscaCNPJReceitaWS", Sub(p) CType(Campo(p, "btn_Importar"), Button).PerformClick())
            Chamar(f, "btnReceitaBigData_Click", f, EventArgs.Empty)
            Assert.Equal("TRANSPORTES SERRA GAUCHA LTDA", Campo(f, "txt_Entidade").Text)
            Assert.Equal("TRANSSERRA", Campo(f, "txt_Fantasia").Text)
            Assert.Equal("99020-000", Campo(f, "txt_CEP").Text)
            Assert.Equal("1500", Campo(f, "txt_Numero").Text)
            Assert.Equal("54", Campo(f, "txt_DDD").Text)
            Assert.Equal("33112200", Campo(f, "txt_Telefone").Text)
            ' The caller's CEP validation fills the city.
            Assert.Equal(CStr(Valor("SELECT CD_CIDADE FROM DBO.TBL_ENDERECO_CIDADES WHERE DS_CIDADE = 'PASSO FUNDO'")), Campo(f, "txt_Cidade").Text)
        Finally
            Fechar(f)
            ' Only processes this test started are stopped; a service that was already running
            ' stays up.
            Parar(cnpj) : Parar(cep)
        End Try
    End Sub

    <Fact>
    Public Sub Cadastro_importado_por_cnpj_vira_transportador()
        ' Both CNPJs used below are cleared, before the test and again in Finally, whatever
        ' punctuation they were stored with.
        Const Limpar = "DELETE FROM DBO.TBL_ENTIDADES WHERE DBO.NUMEROS_STRING(NR_CPFCNPJ) IN ('77888999000181', '20304050000170')"
        Dim cnpj = Servico("CNPJ/cnpj_local.py", 8096)
        Dim f = Abrir(Of frm_Transportador)()
        ConexaoBd.CnBanco.Execute(Limpar)
        Try
            ' SEFAZ-RS: a new carrier with its state registration and the city of its IBGE code, loaded on the screen.
            Campo(f, "txt_NrCNPJ").Text = "77888999000181"
            Dialogos.Quando("frm_Busca_Dados_SRF", Sub(p) CType(Campo(p, "btn_Importar"), Button).PerformClick())
            ' Gives the answer No to the dialog the import raises.
            Dialogos.Responder(DialogResult.No)
            Chamar(f, "btn_Importar_Cadastro_Sefaz_RS_Click", f, EventArgs.Empty)
            ' The typed digits come back stored punctuated and flagged as a carrier. This shows
            ' the import created the row itself.
            Dim codigo = CLng(Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '77.888.999/0001-81' AND X_TRANSPORTADOR = 1"))
            Assert.Equal(CStr(codigo), Campo(f, "txt_Codigo").Text)
            Assert.Equal("OESTE LOGISTICA AGRICOLA S.A.", Campo(f, "txt_Entidade").Text)
            Assert.Equal("255123450", Campo(f, "txt_IE").Text)
            ' The city is shown as name/UF, resolved from the code in the service's answer.
            Assert.Equal("CHAPECO/SC", Campo(f, "lbl_Cidade").Text)

            ' An entity already registered under the CNPJ (a producer) becomes a carrier: no second row.
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES (CD_FILIAL, DS_ENTIDADE, DS_FANTASIA, NR_CPFCNPJ, NR_IE, X_PRODUTOR_RURAL, X_ATIVO) " &
                                      "VALUES (1, 'PLANALTO JA CADASTRADA', 'PLANALTO', '20304050000170', 'ISENTO', 1, 1)")
            ' The CNPJ is typed punctuated, while the existing row holds bare digits, so the
            ' import must find the entity across both forms.
            Campo(f, "txt_NrCNPJ").Text = "20.304.050/0001-70"
            Dialogos.Responder(DialogResult.No)
            Chamar(f, "btn_Importar_Cadastro_Receita_Federal_Click", f, EventArgs.Empty)
            ' A count of 1 means the import reused the inserted producer row instead of adding a
            ' second one.
            Assert.Equal(1, CInt(Valor("SELECT COUNT(*) FROM DBO.TBL_ENTIDADES WHERE DBO.NUMEROS_STRING(NR_CPFCNPJ) = '20304050000170'")))
            ' The screen shows the name already on record, not one from the service.
            Assert.Equal("PLANALTO JA CADASTRADA", Campo(f, "txt_Entidade").Text)

            ' A CNPJ the service doesn't know is refused with its message and imports nothing.
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_ENTIDADES")
            Campo(f, "txt_NrCNPJ").Text = "11222333000182"
            ' This time the search dialog is just closed, so nothing is imported from it.
            Dialogos.Quando("frm_Busca_Dados_SRF", Sub(p) p.Close())
            ' Two answers in the order they are asked for: No, then OK for the message that
            ' reports the unknown CNPJ.
            Dialogos.Responder(DialogResult.No, DialogResult.OK)
            Chamar(f, "btn_Importar_Cadastro_Receita_Federal_Click", f, EventArgs.Empty)
            Assert.Equal("CNPJ não encontrado", Dialogos.UltimaMensagem())
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_ENTIDADES"))
            ' An empty code shows that no record was loaded after the refusal.
            Assert.Equal("", Campo(f, "txt_Codigo").Text)
        Finally
            Fechar(f)
            Parar(cnpj)
            ConexaoBd.CnBanco.Execute(Limpar)
        End Try
    End Sub

    <Fact>
    Public Sub Ticket_carregado_corrigido_e_excluido_na_manutencao()
        Entrar()
        ' Any existing entity will do for the ticket's CD_ENTIDADE, so the smallest code is taken.
        Dim e = CLng(Valor("SELECT MIN(CD_ENTIDADE) FROM DBO.TBL_ENTIDADES"))
        ' A closed entry ticket: 30.000 in, 12.000 out, 3 % moisture discount.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA (CD_EMPRESA, CD_FILIAL, CD_STATUS, CD_OPERACAO, CD_ENTIDADE, CD_PRODUTO, " &
                                  "NR_PESO_ENTRADA, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, VL_DESCONTOS, NR_PESO_LIQUIDO, NR_PLACA, DT_ENTRADA) " &
                                  $"VALUES (1, 1, 2, 1, {e}, 1, 30000, 12000, 18000, 3, 540, 540, 17460, 'ABC1D23', LOCALTIMESTAMP)")
        Dim codigo = CLng(Valor("SELECT MAX(CD_LANCAMENTO) FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA"))
        ' Re-reads the stored net weight on each call. Inserted: 30000 − 12000 = 18000, less 3 %
        ' (540) gives 17460.
        Dim liquido = Function() CDec(Valor("SELECT NR_PESO_LIQUIDO FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo))
        Dim f = Abrir(Of frm_Cereais_Manutencao_Movimento_Entrada_Saida)()
        Try
            ' The company comes from its search; a code the company has no ticket under is refused.
            Campo(f, "txt_Empresa").Text = ""
            ' The company search is answered by choosing company 1, the company the ticket was
            ' inserted under.
            Dialogos.Quando("frm_PesqEmpresa", Sub(p) Escolher(p, 1))
            Chamar(f, "btn_Empresa_Click", f, EventArgs.Empty)
            Assert.Equal("1", Campo(f, "txt_Empresa").Text)
            ' Ticket code + 1000 is assumed not to exist for company 1, so the field is refused.
            Assert.False(Digitar(f, "txt_Ticket", codigo + 1000))
            Assert.Equal("Nenhum Ticket de Pesagem com este Código na Empresa.", Erro(f, "txt_Ticket"))
            Assert.True(Digitar(f, "txt_Ticket", codigo))
            Assert.Equal(CStr(codigo), Campo(f, "lbl_Cod").Text)
            ' The label shows the net weight with a dot as thousands separator: 17460 as "17.460".
            Assert.Equal("17.460", Campo(f, "lbl_Peso_Liquido").Text)

            ' A second weight above the entry weight of an entry is refused and writes nothing.
            Tecla(f, Variaveis.Cd_Editar)
            ' 31000 is above the entry weight of 30000, which an entry ticket must not allow.
            Campo(f, "txt_Peso_Saida").Text = "31000"
            ' Answers OK to the message the refused save shows.
            Dialogos.Responder(DialogResult.OK)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("Peso de Saída Maior que o Peso de Entrada.", Erro(f, "txt_Peso_Saida"))
            ' The stored net weight is unchanged, so the refused save wrote nothing.
            Assert.Equal(17460D, liquido())
            ' Cancel leaves edit mode, so the next Editar starts from the stored ticket.
            Tecla(f, Variaveis.Cd_Cancelar)

            ' Corrected: the net weight comes again from the weights with the ticket's discount.
            Tecla(f, Variaveis.Cd_Editar)
            Campo(f, "txt_Peso_Saida").Text = "13000"
            Campo(f, "txt_Placa").Text = "XYZ9A99"
            Tecla(f, Variaveis.Cd_Salvar)
            ' 30000 − 13000 = 17000, and 3 % of 17000 is 510, giving 16490. Keeping the old 540
            ' would give 16460, so this shows the discount is recomputed from its percentage.
            Assert.Equal(16490D, liquido())
            Assert.Equal("XYZ9A99", CStr(Valor("SELECT NR_PLACA FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)))
            Assert.Equal("16.490", Campo(f, "lbl_Peso_Liquido").Text)

            ' Yes confirms the deletion question raised by Excluir.
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            ' Valor gives Nothing when the query finds no row, so the ticket is gone.
            Assert.Null(Valor("SELECT CD_LANCAMENTO FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo))
            Assert.Equal("", Campo(f, "lbl_Cod").Text)
        Finally
            Fechar(f)
            ' Deletes again in case a step failed before Excluir ran.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA WHERE CD_LANCAMENTO = " & codigo)
        End Try
    End Sub

    <Fact>
    Public Sub Veiculo_com_RG_pontuado_editado_e_gravado_mantem_o_RG()
        Entrar()
        Dim transportador = Novo_Transportador("TRANSPORTADORA DO RG")
        ' The RG is stored with its punctuation; the check below is that an edit and save keep it
        ' exactly.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES_VEICULOS (CD_TRANSPORTADOR, DS_VEICULO, NR_PLACA, CD_UF_PLACA, NR_RG, NR_TIPO_HORIMETRO, X_ATIVO) " &
                                  "VALUES (" & transportador & ", 'CAMINHAO DO RG', 'RGT1A23', (SELECT CD_ESTADO FROM DBO.TBL_ENDERECO_ESTADOS WHERE DS_UF = 'RS'), '12.345.678-9', 0, 1)")
        Dim onde = " FROM DBO.TBL_ENTIDADES_VEICULOS WHERE CD_TRANSPORTADOR = " & transportador
        Dim f = Abrir(Of frmTransportadorVeiculos)()
        Try
            ' Localizar loads the vehicle whose code is in Codigo_Pesquisado, so it is set first.
            Codigo_Pesquisado = CLng(Valor("SELECT CD_VEICULO" & onde))
            Chamar(f, "Localizar")
            Chamar(f, "frm_Transportador_Veiculos_KeyDown", f, New KeyEventArgs(CType(Variaveis.Cd_Editar, Keys)))
            ' The record is saved with nothing changed in between. The stored RG must still read
            ' '12.345.678-9', so loading and saving neither drops nor alters its punctuation.
            Chamar(f, "frm_Transportador_Veiculos_KeyDown", f, New KeyEventArgs(CType(Variaveis.Cd_Salvar, Keys)))
            Assert.Equal("12.345.678-9", CStr(Valor("SELECT NR_RG" & onde)))
        Finally
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE" & onde)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = " & transportador)
        End Try
    End Sub

End Class
