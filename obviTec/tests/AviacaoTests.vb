Imports System.ComponentModel

''' <summary>
''' Agricultural aviation: the aircraft screen, the application report and its flight hours, driven through the
''' screens' own handlers against the database. The program's default form instances are used, since its search
''' screens write their choice into them; controls and handlers are Friend/Private there, so they are reached by name.
''' </summary>
Public Class AviacaoTests

    ''' <summary>
    ''' Takes one aircraft through new, save, search, print, edit and delete on the same screen
    ''' instance, reading the table after each write. The Finally closes the screen even when an
    ''' assertion fails partway.
    ''' </summary>
    <Fact>
    Public Sub Aeronave_cadastrada_localizada_editada_e_excluida()
        Dim f = Abrir(Of frm_Aviacao_Aeronave)()
        Try
            ' The lowest supplier code fills both the airframe and the engine manufacturer fields,
            ' so at least one entity with X_FORNECEDOR = 1 must exist.
            Dim fornecedor = Valor("SELECT MIN(CD_ENTIDADE) FROM DBO.SEL_ENTIDADES WHERE X_FORNECEDOR = 1")
            ' Every field is typed after the new-record key, and each Digitar result is asserted
            ' True. A field the screen refuses therefore stops the test at that field rather than
            ' at the save.
            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "txt_Fabricante", fornecedor))
            Assert.True(Digitar(f, "txt_Prefixo", "PR-AVT"))
            Assert.True(Digitar(f, "txt_Modelo", "IPANEMA 202"))
            Assert.True(Digitar(f, "txt_Horas_Totais", "10:30"))
            Assert.True(Digitar(f, "txt_Numero_Serie", "200123"))
            ' The certificate expiry is set one year after today and written as dd/MM/yyyy, so it
            ' is in the future on whatever day this runs.
            Assert.True(Digitar(f, "txt_Data_Validade", Date.Today.AddYears(1).ToString("dd/MM/yyyy")))
            Assert.True(Digitar(f, "txt_Horas_Apos_Revisao", "02:00"))
            Assert.True(Digitar(f, "txt_Fabricante_Motor", fornecedor))
            Assert.True(Digitar(f, "txt_Modelo_Motor", "LYCOMING"))
            Assert.True(Digitar(f, "txt_Horas_Totais_Motor", "10:30"))
            Assert.True(Digitar(f, "txt_Serie_Motor", "L-77"))
            Tecla(f, Variaveis.Cd_Salvar)
            ' After the save, lbl_Cod holds the key the new row was given. CLng throws here if the
            ' save left the label non-numeric.
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            ' Reading the model back shows that the save reached TBL_AVIACAO_AERONAVE and did not
            ' stay only on the screen.
            Assert.Equal("IPANEMA 202", Valor("SELECT DS_MODELO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo))

            ' Found again through its search screen, from a new empty screen.
            Tecla(f, Variaveis.Cd_Novo)
            ' The new-record key first empties the screen. The code and prefix checked next can
            ' then only have come from the record chosen in frm_PesqAviacao_Aeronave.
            Localizar(f, "frm_PesqAviacao_Aeronave", codigo)
            Assert.Equal(codigo.ToString(), Campo(f, "lbl_Cod").Text)
            Assert.Equal("PR-AVT", Campo(f, "txt_Prefixo").Text)

            ' The print helper is shared with CereaisTests. It returns the ReportDocument handed
            ' to the new report window, and the window is already closed when it returns.
            Dim relatorio = CereaisTests.Imprimir(f)
            Assert.EndsWith("rel_Aviacao_Aeronaves.lay", relatorio.FilePath)
            ' The formula selects only the aircraft on screen. For example, code 57 gives
            ' {SEL_AVIACAO_AERONAVE.CD_AERONAVE} = 57.
            Assert.Equal("{SEL_AVIACAO_AERONAVE.CD_AERONAVE} = " & codigo, relatorio.RecordSelectionFormula)

            ' The edit key has to precede the change. The stored model is then compared after the
            ' save.
            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Modelo", "IPANEMA 203"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("IPANEMA 203", Valor("SELECT DS_MODELO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo))

            ' The edit key is pressed again before delete. The Yes is queued before the delete key
            ' so that the confirmation the delete raises is answered.
            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            ' Valor returning Nothing, because no row matches the key, is what proves the delete.
            Assert.Null(Valor("SELECT CD_AERONAVE FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' Checks that saving an edit leaves DT_CADASTRO as it was. The row is created with a fixed
    ''' past registration date, so a save that rewrote it would show.
    ''' </summary>
    <Fact>
    Public Sub Aeronave_editada_guarda_a_data_de_cadastro()
        Dim f = Abrir(Of frm_Aviacao_Aeronave)()
        Dim fornecedor = Valor("SELECT MIN(CD_ENTIDADE) FROM DBO.SEL_ENTIDADES WHERE X_FORNECEDOR = 1")
        ' The row is inserted by SQL instead of through the screen so that DT_CADASTRO can hold a
        ' known past value. CURRENT_DATE + 365 keeps the certificate valid.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_AVIACAO_AERONAVE (CD_EMPRESA, CD_FILIAL, CD_FORNECEDOR, DS_PREFIXO, DS_MODELO, HR_TOTAIS, NR_SERIE, DT_VALIDADE_CA, HR_APOS_REVISAO, " &
                                  $"CD_FABRICANTE_MOTOR, DS_MOTOR_MODELO, HR_MOTOR_TOTAL, NR_MOTOR_SERIE, DT_CADASTRO) VALUES (1, 1, {fornecedor}, 'PR-DTC', 'IPANEMA 202', '10:30', '200124', " &
                                  $"CURRENT_DATE + 365, '02:00', {fornecedor}, 'LYCOMING', '10:30', 'L-78', '2020-01-02')")
        ' MAX(CD_AERONAVE) is taken as the row just inserted. This holds only while keys grow and
        ' no other insert runs in between.
        Dim codigo = CLng(Valor("SELECT MAX(CD_AERONAVE) FROM DBO.TBL_AVIACAO_AERONAVE"))
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Localizar(f, "frm_PesqAviacao_Aeronave", codigo)
            Tecla(f, Variaveis.Cd_Editar)
            Assert.True(Digitar(f, "txt_Modelo", "IPANEMA 203"))
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.Equal("IPANEMA 203", Valor("SELECT DS_MODELO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo))
            ' A save that stored today's date would fail this comparison.
            Assert.Equal(New Date(2020, 1, 2), CDate(Valor("SELECT DT_CADASTRO FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo)))
        Finally
            Fechar(f)
            ' The row was created outside the screen and is never deleted through it, so it is
            ' removed here after the screen closes.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_AVIACAO_AERONAVE WHERE CD_AERONAVE = " & codigo)
        End Try
    End Sub

    ''' <summary>A new report with client, culture and service (picked through their search screens), aircraft and pilot.</summary>
    Private Shared Function NovoRelatorio() As frm_Aviacao_Relatorio_Aplicacao
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        ' The same lowest client code is later typed as the pilot as well.
        Dim entidade = Valor("SELECT MIN(CD_ENTIDADE) FROM DBO.SEL_ENTIDADES WHERE X_CLIENTE = 1")
        Dim material = Valor("SELECT MIN(CD_MATERIAL) FROM DBO.TBL_MATERIAIS")
        ' An aircraft row is inserted only when the table is empty, so the MIN(CD_AERONAVE) typed
        ' below is not null. The row is left in place.
        If Valor("SELECT MIN(CD_AERONAVE) FROM DBO.TBL_AVIACAO_AERONAVE") Is Nothing Then
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_AVIACAO_AERONAVE (DS_MODELO, DS_PREFIXO) VALUES ('AT-502', 'PT-AVI')")
        End If
        Tecla(f, Variaveis.Cd_Novo)
        Assert.True(Digitar(f, "txt_Numero_Relatorio", "4711"))
        Assert.True(Digitar(f, "txt_Cliente", entidade))
        ' Quando registers what to do once frm_PesqAviacao_Culturas opens: choose the lowest
        ' culture code. It is registered before the click that opens that screen.
        Dialogos.Quando("frm_PesqAviacao_Culturas", Sub(p) Escolher(p, Valor("SELECT MIN(CD_CULTURA) FROM DBO.TBL_AVIACAO_CULTURAS")))
        Chamar(f, "btn_Cultura_Click", f, EventArgs.Empty)
        ' This expects the lowest culture code in the data to be the one described as SOJA.
        Assert.Equal("SOJA", Campo(f, "lbl_Cultura").Text)
        Assert.True(Digitar(f, "txt_Aeronave", Valor("SELECT MIN(CD_AERONAVE) FROM DBO.TBL_AVIACAO_AERONAVE")))
        Assert.True(Digitar(f, "txt_Piloto", entidade))
        ' Choosing the lowest service material also fills the unit price. The data is expected to
        ' give APLICACAO AEREA at 35.
        Dialogos.Quando("frm_PesqServico", Sub(p) Escolher(p, Valor("SELECT MIN(CD_MATERIAL) FROM DBO.TBL_MATERIAIS WHERE X_SERVICO = 1")))
        Chamar(f, "btn_Servico_Click", f, EventArgs.Empty)
        Assert.Equal("APLICACAO AEREA", Campo(f, "lbl_Servico").Text)
        Assert.Equal(35.0, CDbl(Campo(f, "txt_Valor_Unitario").Text))
        Assert.True(Digitar(f, "txt_Tipo_Servico", Valor("SELECT MIN(CD_TIPO) FROM DBO.TBL_AVIACAO_TIPO_SERVICO")))
        Assert.True(Digitar(f, "txt_Produto", material))
        ' At least one harvest must exist in TBL_CEREAIS_SAFRAS.
        Assert.True(Digitar(f, "txt_Safra", Valor("SELECT MIN(CD_SAFRA) FROM DBO.TBL_CEREAIS_SAFRAS")))
        ' The screen is returned unsaved, so each caller decides when to press save.
        Return f
    End Function

    ''' <summary>
    ''' Saves the report built by NovoRelatorio, reloads it into an emptied screen through its
    ''' search, and deletes it.
    ''' </summary>
    <Fact>
    Public Sub Relatorio_de_aplicacao_salvo_reaberto_e_excluido()
        Dim f = NovoRelatorio()
        Try
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            ' The number 4711 typed in NovoRelatorio is stored in NR_RELATORIO_APLICACAO.
            Assert.Equal(4711, CInt(Valor("SELECT NR_RELATORIO_APLICACAO FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO WHERE CD_RELATORIO = " & codigo)))

            Tecla(f, Variaveis.Cd_Novo)
            ' The empty client field proves the new-record key cleared the screen, so nothing read
            ' after the search can be left over.
            Assert.Equal("", Campo(f, "txt_Cliente").Text)
            Localizar(f, "frm_PesqAviacao_Relatorio_Aplicacao", codigo)
            Assert.Equal(codigo.ToString(), Campo(f, "lbl_Cod").Text)
            Assert.Equal("4711", Campo(f, "txt_Numero_Relatorio").Text)
            ' Status was never typed, yet the reloaded report reads PENDENTE.
            Assert.Equal("PENDENTE", Campo(f, "lbl_Status").Text)
            Assert.Equal("SOJA", Campo(f, "lbl_Cultura").Text)
            ' Only a non-empty pilot name is checked, because the name depends on whichever entity
            ' has the lowest code.
            Assert.NotEqual("", Campo(f, "lbl_Piloto").Text)

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_RELATORIO FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO WHERE CD_RELATORIO = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the flight hours window from the saved report's detail button. The window is filled
    ''' inside the Quando handler, which runs while btn_Detalhamento_Click is still executing.
    ''' </summary>
    <Fact>
    Public Sub Horas_de_voo_lancadas_pelo_detalhamento_do_relatorio()
        Dim f = NovoRelatorio()
        Try
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "lbl_Cod").Text
            ' Both values are set inside the handler and read only after the click returns.
            Dim relatorioDoVoo As String = Nothing
            ' An exception thrown in the handler is stored here instead of escaping through the
            ' report screen's click.
            Dim falha As Exception = Nothing
            Dialogos.Quando("frm_Aviacao_Relatorio_Aplicacao_Horas_Voo",
                            Sub(v)
                                Try
                                    relatorioDoVoo = Campo(v, "ed_Relatorio").Text
                                    ' Each time is written into its box, and then that box's
                                    ' Validating handler is run by hand, as leaving the field
                                    ' would do. The flight runs from 08:10 to 09:40.
                                    For Each hora In {("txt_Hora_Decolagem", "08:10"), ("txt_Hora_Pouso", "09:40")}
                                        Campo(v, hora.Item1).Text = hora.Item2
                                        Chamar(v, "txt_Hora_Validating", Campo(v, hora.Item1), New CancelEventArgs)
                                    Next
                                    Tecla(v, Variaveis.Cd_Salvar)
                                Catch ex As Exception
                                    falha = ex
                                End Try
                                ' The window is closed whether or not its save failed, so the
                                ' click on the report screen can return.
                                v.Close()
                            End Sub)
            Chamar(f, "btn_Detalhamento_Click", f, EventArgs.Empty)
            ' falha is checked first so that an error inside the hours window is reported with its
            ' own exception, not as a missing row.
            Assert.Null(falha)
            ' The hours window showed the code of the report it was opened from.
            Assert.Equal(codigo, relatorioDoVoo)
            ' The landing time stored under this report's code proves the hours were saved against
            ' it.
            Assert.Equal("09:40", Valor("SELECT HR_POUSO FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO_HORAS_VOO WHERE CD_RELATORIO = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' A code with no aircraft row is refused: Digitar gives False, and the field carries the
    ''' screen's message. The code 987654 is assumed not to exist.
    ''' </summary>
    <Fact>
    Public Sub Codigo_inexistente_e_recusado_com_sua_mensagem()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Assert.False(Digitar(f, "txt_Aeronave", "987654"))
            Assert.Equal("Nenhum Registro este Código.", Erro(f, "txt_Aeronave"))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' Saving an empty new report shows the not-validated warning, marks the client field and
    ''' inserts no row.
    ''' </summary>
    <Fact>
    Public Sub Relatorio_sem_os_campos_obrigatorios_nao_e_gravado()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            ' The row count is taken before the save, so any insert at all would change it.
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO")
            ' OK answers the warning box the refused save shows.
            Dialogos.Responder(DialogResult.OK)
            Tecla(f, Variaveis.Cd_Salvar)
            Assert.StartsWith("Existem Campos que ainda não Foram Válidados", Dialogos.UltimaMensagem())
            ' Only the end of the client field's error text is compared.
            Assert.EndsWith("Código do Cliente é Obrigatório.", Erro(f, "txt_Cliente"))
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_AVIACAO_RELATORIO_APLICACAO"))
            ' A non-numeric lbl_Cod shows that no key was assigned.
            Assert.False(IsNumeric(Campo(f, "lbl_Cod").Text))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' Total hours are the final hourmeter minus the initial one, computed when the total field
    ''' gets focus: 1250.5 - 1248 = 2.5.
    ''' </summary>
    <Fact>
    Public Sub Total_de_horas_e_o_horimetro_final_menos_o_inicial()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            ' CStr writes the numbers in the current culture's format, the same one CDbl uses to
            ' read the total back.
            Campo(f, "txt_Hora_Inicial_Horimetro").Text = CStr(1248)
            Campo(f, "txt_Hora_Final_Horimetro").Text = CStr(1250.5)
            ' The GotFocus handler is called directly, because focus never moves in this test.
            Chamar(f, "txt_Numero_Total_Horas_GotFocus", f, EventArgs.Empty)
            Assert.Equal(2.5, CDbl(Campo(f, "txt_Numero_Total_Horas").Text))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' The total is computed only while the field holds 0: 35 × 120 - 200 = 4000. Once it holds
    ''' another value, such as 3900, focusing it leaves that value alone.
    ''' </summary>
    <Fact>
    Public Sub Valor_total_e_calculado_so_enquanto_zero()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Campo(f, "txt_Valor_Unitario").Text = "35"
            Campo(f, "txt_Numero_Hectares").Text = "120"
            Campo(f, "txt_Desconto").Text = "200"
            Campo(f, "txt_Valor_Total").Text = "0"
            Chamar(f, "txt_Valor_Total_GotFocus", f, EventArgs.Empty)
            Assert.Equal(4000.0, CDbl(Campo(f, "txt_Valor_Total").Text))

            Campo(f, "txt_Valor_Total").Text = "3900"
            Chamar(f, "txt_Valor_Total_GotFocus", f, EventArgs.Empty)
            Assert.Equal(3900.0, CDbl(Campo(f, "txt_Valor_Total").Text))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' The hours handler is called with an empty initial hourmeter and has no assert, so reaching
    ''' the next step is the check that nothing was thrown.
    ''' </summary>
    <Fact>
    Public Sub Totais_com_um_campo_vazio_nao_derrubam_a_tela()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Campo(f, "txt_Hora_Inicial_Horimetro").Text = ""
            Campo(f, "txt_Hora_Final_Horimetro").Text = CStr(1250.5)
            Chamar(f, "txt_Numero_Total_Horas_GotFocus", f, EventArgs.Empty)

            Campo(f, "txt_Valor_Unitario").Text = "35"
            Campo(f, "txt_Numero_Hectares").Text = "120"
            Campo(f, "txt_Desconto").Text = "200"
            ' An empty total is handled like 0, so the same 35 × 120 - 200 = 4000 is computed.
            Campo(f, "txt_Valor_Total").Text = ""
            Chamar(f, "txt_Valor_Total_GotFocus", f, EventArgs.Empty)
            Assert.Equal(4000.0, CDbl(Campo(f, "txt_Valor_Total").Text))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' Status 2 is accepted and shown as CONCLUIDO. Status 3 is refused with the screen's message
    ''' that only 1 or 2 are allowed.
    ''' </summary>
    <Fact>
    Public Sub Status_so_aceita_pendente_ou_concluido()
        Dim f = Abrir(Of frm_Aviacao_Relatorio_Aplicacao)()
        Try
            Tecla(f, Variaveis.Cd_Novo)
            Assert.True(Digitar(f, "ed_Status", "2"))
            Assert.Equal("CONCLUIDO", Campo(f, "lbl_Status").Text)
            Assert.False(Digitar(f, "ed_Status", "3"))
            Assert.Equal("Status só pode ser igual a 1 ou 2.", Erro(f, "ed_Status"))
        Finally
            Fechar(f)
        End Try
    End Sub

End Class
