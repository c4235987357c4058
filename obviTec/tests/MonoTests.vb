''' <summary>
''' The rules every screen passes through (Procedures, Funcoes) as a user meets them on Mono, driven through the screens'
''' own handlers.
''' </summary>
Public Class MonoTests

    <Fact>
    Public Sub Marca_de_erro_some_quando_o_campo_e_corrigido()
        Entrar()
        Item("mnu_Pesagem_Relatorios_Diario_Pesagem_Data").PerformClick()
        Application.DoEvents()
        Dim relatorio = Application.OpenForms.Cast(Of Form)().Last(Function(t) t.Name = "frm_Rel_Agricola_Diario_Pesagem_Data")
        Dim aeronave = Abrir(Of frm_Aviacao_Aeronave)()
        Dim variacao = Abrir(Of frm_Cereais_Variacao_Precos)()
        Try
            ' A date (Format_Data), then the period the report refused, mended by its final date.
            Digitar(relatorio, "txt_DtInicial", "")
            Assert.Equal("A Data Inicial é Obrigatório.", Erro(relatorio, "txt_DtInicial"))
            Assert.True(Digitar(relatorio, "txt_DtInicial", "10032090"))
            Assert.Equal("", Erro(relatorio, "txt_DtInicial"))
            Assert.True(Digitar(relatorio, "txt_DtFinal", "01032090"))
            Chamar(relatorio, "btn_Executar_Click", relatorio, EventArgs.Empty)
            Assert.Equal("Data Final inferior a Data Inicial.", Erro(relatorio, "txt_DtInicial"))
            Assert.True(Digitar(relatorio, "txt_DtFinal", "31032090"))
            Chamar(relatorio, "btn_Executar_Click", relatorio, EventArgs.Empty)
            Assert.Equal("", Erro(relatorio, "txt_DtInicial"))

            ' An hour (Format_Hora).
            Tecla(aeronave, Variaveis.Cd_Novo)
            Digitar(aeronave, "txt_Horas_Totais", "")
            Assert.Equal("O Total de Hora é Obrigatório.", Erro(aeronave, "txt_Horas_Totais"))
            Assert.True(Digitar(aeronave, "txt_Horas_Totais", "0930"))
            Assert.Equal("", Erro(aeronave, "txt_Horas_Totais"))

            ' The maximum value of a refused save.
            Tecla(variacao, Variaveis.Cd_Novo)
            Digitar(variacao, "txt_VlMaximo", "0", "txt_Grau_Validating")
            Tecla(variacao, Variaveis.Cd_Salvar)
            Assert.Equal("Valor Máximo é Obrigatório.", Erro(variacao, "txt_VlMaximo"))
            Assert.True(Digitar(variacao, "txt_VlMaximo", "150", "txt_Grau_Validating"))
            Assert.Equal("", Erro(variacao, "txt_VlMaximo"))
        Finally
            Fechar(variacao)
            Fechar(aeronave)
            Fechar(relatorio)
        End Try
    End Sub

    <Fact>
    Public Sub Janela_de_erro_e_pesquisa_que_se_encerram_com_Dispose_deixam_o_programa_usavel()
        Dim principal = Entrar()
        Dim f = Abrir(Of frm_Cereais_Operacoes)()
        Try
            Dialogos.Quando("frm_Erros", Sub(e) CType(Campo(e, "btn_OK"), Button).PerformClick())
            Procedures.Trata_Erros("Falha de teste", f.Name)
            Assert.True(principal.Enabled AndAlso f.Enabled)

            Dialogos.Quando("frmPesquisaPadraoPraticagem", Sub(p) Escolher(p, 1))
            Chamar(f, "btn_CME_Click", f, EventArgs.Empty)
            Assert.Equal("1", Campo(f, "txt_CME").Text)
            Assert.True(principal.Enabled AndAlso f.Enabled)
        Finally
            Fechar(f)
        End Try
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub Dialogo_fechado_nao_guarda_a_mensagem_mostrada_sobre_ele()
        Dim f = Abrir(Of frm_Contratos)()
        Dim autorizacao As Form = Nothing
        Try
            ' A message box over a dialog is one of the dialog's owned forms. A dialog never disposed, finalized at exit, let
            ' go of it by laying itself out after its fonts were gone: mono ended with a FATAL, exit code 255.
            Campo(f, "txt_NrQuantidade").Text = "100"
            Dialogos.Responder(DialogResult.Yes)
            Dialogos.Quando("frm_Autoriza_Credito", Sub(a)
                                                        autorizacao = a
                                                        Campo(a, "txt_Login").Text = "ADMIN"
                                                        CType(Campo(a, "btn_Confirmar"), Button).PerformClick()
                                                        CType(Campo(a, "btn_Cancelar"), Button).PerformClick()
                                                    End Sub)
            Assert.False(CBool(Chamar(f, "ValidarSaldo")))
            Assert.Equal("Usuário ou Senha inválidos.", Dialogos.UltimaMensagem())
            Assert.Empty(autorizacao.OwnedForms)
        Finally
            Fechar(f)
        End Try
    End Sub

End Class
