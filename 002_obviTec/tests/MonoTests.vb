Imports System.Reflection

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
    Public Sub Contrato_sem_frete_aberto_da_Consulta_Contrato_RCV_fecha_com_Sair()
        Dim f = Abrir(Of frm_Contratos)()
        Dim contrato = ""
        Try
            GetType(ContratosTests).GetMethod("Preencher_Contrato", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {f, 0, 100})
            Tecla(f, Variaveis.Cd_Salvar)
            contrato = Campo(f, "txtCodigo").Text
        Finally
            Fechar(f)
        End Try
        Assert.True(IsNumeric(contrato), Dialogos.UltimaMensagem())

        ' A dialog's close validates no field on Windows: Sair closes it though its freight, never filled, is refused.
        Dim fechou = False
        Dialogos.Quando("frm_Contratos", Sub(c)
                                             AddHandler c.FormClosing, Sub(s, a)
                                                                           fechou = Not a.Cancel
                                                                           a.Cancel = False
                                                                       End Sub
                                             Tecla(c, Variaveis.Cd_Sair)
                                         End Sub)
        Item("ContratoRCVPendenteToolStripMenuItem").PerformClick()
        Application.DoEvents()
        Dim pendentes = Application.OpenForms.OfType(Of FrmContratoRcvPendente)().Last()
        Try
            CType(Campo(pendentes, "cmbTipoContrato"), ComboBox).SelectedIndex = 0
            CType(Campo(pendentes, "cmbStatus"), ComboBox).SelectedIndex = 0
            Dim grade = CType(Campo(pendentes, "dgvContratos"), DataGridView)
            grade.CurrentCell = grade.Rows.Cast(Of DataGridViewRow)().First(Function(l) CStr(l.Cells("Codigo").Value) = contrato).Cells("Codigo")
            Chamar(pendentes, "dgvContratos_CellDoubleClick", grade, New DataGridViewCellEventArgs(grade.CurrentCell.ColumnIndex, grade.CurrentCell.RowIndex))
        Finally
            pendentes.Close()
        End Try
        Assert.True(fechou)
    End Sub

End Class
