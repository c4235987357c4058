Imports System.ComponentModel

''' <summary>
''' The search screens (frm_Pesq*), opened by their real callers: a search lists the view's rows, a filter narrows
''' them, the caller's own filter applies, and the chosen row lands where the caller reads it. The program's
''' default form instances are used, since the search screens write into them; Friend/Private members are
''' reached by name.
''' </summary>
Public Class SearchTests

    ''' <summary>
    ''' The rows are copied into a new list when this is called, so a later search is not reflected
    ''' in it and the grid must be read again.
    ''' </summary>
    Private Shared Function Linhas(p As Form) As List(Of DataGridViewRow)
        Return CType(Campo(p, "dgv_Pesquisa"), DataGridView).Rows.Cast(Of DataGridViewRow).ToList()
    End Function

    ''' <summary>Field and method chosen, text typed and Enter pressed, as a user searches.</summary>
    Private Shared Function Pesquisar(p As Form, coluna As Integer, metodo As Integer, texto As String) As List(Of DataGridViewRow)
        ' Both combo boxes are set before Enter is sent, so the search that the text box's KeyDown
        ' handler starts uses the chosen field and method. Index 0 of cmb_Campos is the code and
        ' index 1 the name, as the first test uses them.
        CType(Campo(p, "cmb_Campos"), ComboBox).SelectedIndex = coluna
        CType(Campo(p, "cmb_Metodo"), ComboBox).SelectedIndex = metodo
        Campo(p, "txt_Texto").Text = texto
        Chamar(p, "txt_Texto_KeyDown", p, New KeyEventArgs(Keys.Enter))
        Return Linhas(p)
    End Function

    ''' <summary>Enter on the grid's current row.</summary>
    Private Shared Sub Escolher_Linha(p As Form, linha As DataGridViewRow)
        Dim grade = CType(Campo(p, "dgv_Pesquisa"), DataGridView)
        ' Setting CurrentCell to the row's first cell makes that row the grid's current row, which
        ' is the row the Enter below acts on.
        grade.CurrentCell = linha.Cells(0)
        Chamar(p, "dgv_Pesquisa_KeyDown", grade, New KeyEventArgs(Keys.Enter))
        ' The screen is closed only if the Enter left it open, so the caller's modal call returns
        ' in both cases.
        If p.Visible Then p.Close()
    End Sub

    <Fact>
    Public Sub Safra_pesquisada_filtrada_e_escolhida_volta_ao_relatorio()
        Entrar()
        ' Both names start with 'PESQ ', which is the pattern that the Finally block deletes by.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_SAFRAS (DS_SAFRA) VALUES ('PESQ SOJA 2031/2032'), ('PESQ MILHO 2031/2032')")
        Try
            ' Only codes above 0 are counted, so the blank search must list exactly the view's
            ' rows with a positive code.
            Dim todas = CInt(Valor("SELECT COUNT(*) FROM DBO.SEL_CEREAIS_SAFRAS WHERE CD_SAFRA > 0"))
            Dim soja = Valor("SELECT CD_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA = 'PESQ SOJA 2031/2032'")
            Dim vistas As New List(Of Integer)
            ' The action runs only when btn_Safra_Click opens the search modally, further down.
            ' The counts are kept in vistas and checked after that call returns.
            Dialogos.Quando("frm_PesqCereais_Safras", Sub(p)
                ' blank text lists every harvest
                vistas.Add(Pesquisar(p, 1, 0, "").Count)
                ' "CONTENDO" narrows to the names holding the text
                vistas.Add(Pesquisar(p, 1, 1, "SOJA 2031").Count)
                ' a code is matched exactly
                vistas.Add(Pesquisar(p, 0, 0, CStr(soja)).Count)
                ' After the exact code search, the only row left is the soybean harvest, and
                ' choosing it writes into the report's default instance.
                Escolher_Linha(p, Linhas(p)(0))
            End Sub)
            ' This must be the default instance, because that is the instance the search screen
            ' writes the choice back into.
            Dim relatorio = Padrao(Of frm_Rel_Agricola)()
            Chamar(relatorio, "btn_Safra_Click", relatorio, EventArgs.Empty)
            ' If the view holds 12 harvests with a positive code, the expected array is {12, 1,
            ' 1}. The test relies on no other name containing "SOJA 2031".
            Assert.Equal({todas, 1, 1}, vistas.ToArray())
            ' The code goes to txt_Safra and the description to lbl_Safra.
            Assert.Equal(CStr(soja), Campo(relatorio, "txt_Safra").Text)
            Assert.Equal("PESQ SOJA 2031/2032", Campo(relatorio, "lbl_Safra").Text)
        Finally
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA LIKE 'PESQ %'")
        End Try
    End Sub

    <Fact>
    Public Sub Pesquisa_aberta_de_novo_nao_oferece_a_safra_excluida()
        Entrar()
        ' There is no Try here, because the harvest is deleted inside the test itself, after the
        ' first pick.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_SAFRAS (DS_SAFRA) VALUES ('PESQ SORGO 2034')")
        Dim relatorio = Padrao(Of frm_Rel_Agricola)()
        ' Single throws unless the search finds exactly one row, so the sorghum harvest must be
        ' unique.
        Dialogos.Quando("frm_PesqCereais_Safras", Sub(p) Escolher_Linha(p, Pesquisar(p, 1, 0, "PESQ SORGO").Single()))
        Chamar(relatorio, "btn_Safra_Click", relatorio, EventArgs.Empty)
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA LIKE 'PESQ %'")
        ' The code is cleared so that a value appearing later could only have come from the second
        ' search.
        Campo(relatorio, "txt_Safra").Text = ""
        ' Iniciar drops the action registered above, so only the action below handles the reopened
        ' screen.
        Dialogos.Iniciar()
        ' The value starts at -1 so that an action that never ran cannot pass as 0 rows.
        Dim vistas = -1
        ' opened again, Enter at once on its grid
        Dialogos.Quando("frm_PesqCereais_Safras", Sub(p)
            ' The rows are counted before anything is typed, which shows what the screen lists as
            ' soon as it opens.
            vistas = Linhas(p).Count
            Chamar(p, "dgv_Pesquisa_KeyDown", p, New KeyEventArgs(Keys.Enter))
            If p.Visible Then p.Close()
        End Sub)
        Chamar(relatorio, "btn_Safra_Click", relatorio, EventArgs.Empty)
        Assert.Equal(0, vistas)
        Assert.Equal("", Campo(relatorio, "txt_Safra").Text)
    End Sub

    <Fact>
    Public Sub Nada_encontrado_avisa_e_a_pesquisa_fica_aberta()
        Entrar()
        ' linhas starts at -1 so that a search that never ran cannot pass the check for 0.
        Dim avisos = 0, linhas = -1
        Dim aberta = False
        Dialogos.Quando("frm_PesqCereais_Safras", Sub(p)
            ' Messages are counted before the search so that only this search's warning is
            ' counted. That box opens inside the handler call and is answered by the timer, which
            ' clicks its first button because no answer is queued.
            Dim antes = Dialogos.Mensagens.Count
            linhas = Pesquisar(p, 1, 0, "NAO EXISTE NENHUMA").Count
            avisos = Dialogos.Mensagens.Count - antes
            ' Enter on an empty grid keeps the screen open; Esc leaves it
            Chamar(p, "dgv_Pesquisa_KeyDown", p, New KeyEventArgs(Keys.Enter))
            ' Visible is read before Close, because it must reflect the state the Enter left.
            aberta = p.Visible
            p.Close()
        End Sub)
        Dim relatorio = Padrao(Of frm_Rel_Agricola)()
        ' The code is cleared so that the final check shows that nothing was written back.
        Campo(relatorio, "txt_Safra").Text = ""
        Chamar(relatorio, "btn_Safra_Click", relatorio, EventArgs.Empty)
        Assert.Equal(0, linhas)
        Assert.True(aberta)
        Assert.Equal(1, avisos)
        Assert.StartsWith("Nenhum Registro Localizado.", Dialogos.UltimaMensagem())
        Assert.Equal("", Campo(relatorio, "txt_Safra").Text)
    End Sub

    <Fact>
    Public Sub Cadastro_de_safras_localiza_a_safra_escolhida()
        Dim f = Abrir(Of frm_Cereais_Safras)()
        ' The row is inserted after the screen opens, but before the search that must find it.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_CEREAIS_SAFRAS (DS_SAFRA) VALUES ('PESQ TRIGO 2033')")
        Try
            Dim codigo = CLng(Valor("SELECT CD_SAFRA FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA = 'PESQ TRIGO 2033'"))
            Dialogos.Quando("frm_PesqCereais_Safras", Sub(p)
                Escolher_Linha(p, Pesquisar(p, 1, 0, "PESQ TRIGO").Single())
            End Sub)
            ' The No is queued for the message box that the search key raises before the search
            ' screen opens.
            Dialogos.Responder(DialogResult.No)
            ' Tecla calls the form's own KeyDown handler with the search key's code.
            Tecla(f, Variaveis.Cd_Pesquisar)
            ' The label holds the code as text, so the code is compared through ToString.
            Assert.Equal(codigo.ToString(), Campo(f, "lbl_Cod").Text)
            Assert.Equal("PESQ TRIGO 2033", Campo(f, "txt_Safra").Text)
        Finally
            ' Fechar answers No to the "not saved" question and disposes the form, so the next
            ' test gets a new instance.
            Fechar(f)
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_SAFRAS WHERE DS_SAFRA LIKE 'PESQ %'")
        End Try
    End Sub

    <Fact>
    Public Sub Fabricante_da_aeronave_so_lista_fornecedores()
        Entrar()
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES (DS_ENTIDADE, X_FORNECEDOR, X_ATIVO) VALUES ('PESQ FORNECEDOR AGRICOLA', 1, 1)")
        Try
            ' The count covers suppliers with a positive code, and the inserted row guarantees at
            ' least one.
            Dim fornecedores = CInt(Valor("SELECT COUNT(*) FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE > 0 AND X_FORNECEDOR = 1"))
            Dim escolhido As Object = Nothing
            Dim listadas As List(Of DataGridViewRow) = Nothing
            Dialogos.Quando("frm_PesqEntidades", Sub(p)
                listadas = Pesquisar(p, 1, 0, "")
                ' The code is read before the row is chosen, while the grid still holds it.
                escolhido = listadas(0).Cells("CD_ENTIDADE").Value
                Escolher_Linha(p, listadas(0))
            End Sub)
            Dim aeronave = Padrao(Of frm_Aviacao_Aeronave)()
            Chamar(aeronave, "btn_Fabricante_Click", aeronave, EventArgs.Empty)
            Assert.Equal(fornecedores, listadas.Count)
            ' The total must exceed the supplier count, otherwise this test could not tell a
            ' filtered list from an unfiltered one.
            Assert.True(fornecedores < CInt(Valor("SELECT COUNT(*) FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE > 0")))
            Assert.Equal(CStr(escolhido), Campo(aeronave, "txt_Fabricante").Text)
            ' The label must show the name of the chosen entity, looked up by its code.
            Assert.Equal(CStr(Valor("SELECT DS_ENTIDADE FROM DBO.SEL_ENTIDADES WHERE CD_ENTIDADE = " & CStr(escolhido))), Campo(aeronave, "lbl_Fabricante").Text)
        Finally
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE DS_ENTIDADE = 'PESQ FORNECEDOR AGRICOLA'")
        End Try
    End Sub

    <Fact>
    Public Sub Subgrupos_escolhidos_juntos_voltam_separados_por_ponto_e_virgula()
        Entrar()
        Dim codigos As String = ""
        Dialogos.Quando("frm_PesqMateriais_SubGrupo", Sub(p)
            ' The blank search must list at least two subgroups, or the indexing below throws.
            Dim linhas = Pesquisar(p, 1, 0, "")
            linhas(0).Selected = True
            linhas(1).Selected = True
            ' The expected text joins the two codes in grid order with ';', and the screen must
            ' return them in that same order.
            codigos = linhas(0).Cells("CD_SUBGRUPO").Value & ";" & linhas(1).Cells("CD_SUBGRUPO").Value
            ' The multi-selection button is used rather than Enter, so both selected rows are
            ' taken.
            Chamar(p, "btn_MultiSelecao_Click", p, EventArgs.Empty)
        End Sub)
        ' A new instance is used here instead of the default one, and Using disposes it after the
        ' checks.
        Using relatorio As New frmRelatorioContrato()
            Chamar(relatorio, "btnSubGrupo_Click", relatorio, EventArgs.Empty)
            Assert.Equal(codigos, Campo(relatorio, "txtSubGrupo").Text)
            Assert.Equal("[MULTI SELEÇÃO]", Campo(relatorio, "lblSubGrupo").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Contatos_escolhidos_juntos_vao_para_o_destinatario_do_email()
        Entrar()
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_ENTIDADES (DS_ENTIDADE, DS_EMAIL, X_ATIVO) VALUES ('PESQ CONTATO UM', 'pesq.um@exemplo.com.br', 1), ('PESQ CONTATO DOIS', 'pesq.dois@exemplo.com.br', 1)")
        Try
            Dim emails As String = ""
            Dialogos.Quando("frm_PesqEmail_Contatos", Sub(p)
                Dim linhas = Pesquisar(p, 0, 0, "PESQ CONTATO")
                linhas(0).Selected = True
                linhas(1).Selected = True
                emails = linhas(0).Cells("DS_EMAIL").Value & ";" & linhas(1).Cells("DS_EMAIL").Value
                Chamar(p, "btn_MultiSelecao_Click", p, EventArgs.Empty)
            End Sub)
            ' the e-mail window opened without a report (frmVisualizacaoWeb's "Enviar por E-mail"), its Contatos button
            Dim email = Padrao(Of frm_Email)()
            ' The recipient field is cleared so that its final text can only be the joined
            ' e-mails.
            Campo(email, "txt_Destinatario").Text = ""
            Chamar(email, "btn_Contatos_Click", email, EventArgs.Empty)
            Assert.Equal("pesq.um@exemplo.com.br;pesq.dois@exemplo.com.br", emails)
            Assert.Equal(emails, Campo(email, "txt_Destinatario").Text)
        Finally
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_ENTIDADES WHERE DS_ENTIDADE LIKE 'PESQ CONTATO %'")
        End Try
    End Sub

    <Fact>
    Public Sub Cidade_digitada_pelo_nome_abre_a_pesquisa_ja_filtrada()
        Entrar()
        Dim nomes As List(Of String) = Nothing
        Dim escolhida As Object = Nothing
        Dim tentativas = 0
        Dialogos.Quando("frm_PesqCidade", Sub(p)
            ' the screen searches the typed name while it opens: the list is read once that search is done
            Dim espera As New Timer With {.Interval = 100}
            AddHandler espera.Tick, Sub()
                                        tentativas += 1
                                        ' While the grid is still empty and fewer than 50 ticks
                                        ' have passed, the handler waits for the next tick.
                                        If Linhas(p).Count = 0 AndAlso tentativas < 50 Then Return
                                        espera.Stop()
                                        nomes = Linhas(p).Select(Function(l) CStr(l.Cells("DS_CIDADE").Value)).ToList()
                                        ' With rows, the first city is recorded and chosen. With
                                        ' none, the screen is closed so the caller returns and
                                        ' NotEmpty fails.
                                        If nomes.Count > 0 Then escolhida = Linhas(p)(0).Cells("CD_CIDADE").Value : Escolher_Linha(p, Linhas(p)(0)) Else p.Close()
                                    End Sub
            espera.Start()
        End Sub)
        Dim cliente = Padrao(Of frm_Clientes)()
        ' This field is cleared the same way Digitar does before a field is validated.
        Variaveis.txt_DescCampo = ""
        Campo(cliente, "txt_Cidade").Text = "PASSO"
        ' Leaving the field runs its Validating handler, which opens the search already filtered
        ' by the typed text.
        Chamar(cliente, "txt_Cidade_Validating", cliente, New CancelEventArgs())
        Assert.NotEmpty(nomes)
        Assert.All(nomes, Sub(n) Assert.StartsWith("PASSO", n))
        ' Every city in the view whose name starts with PASSO must be listed, and no others.
        Assert.Equal(CInt(Valor("SELECT COUNT(*) FROM DBO.SEL_ENDERECO_CIDADES WHERE DS_CIDADE LIKE 'PASSO%'")), nomes.Count)
        Assert.Equal(CStr(escolhida), Campo(cliente, "txt_Cidade").Text)
    End Sub

End Class
