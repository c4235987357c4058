Imports System.Reflection

''' <summary>
''' The registrations on frm_Cadastro_Basico (history, print, the user's rights, duplicates) and the deletion of a
''' transfer between producers, driven through the screens' own handlers against the database.
''' </summary>
Public Class CadastroBasicoTests

    ''' <summary>Presses one of the user's keys on a screen of the base form (the base form's KeyDown).</summary>
    Private Shared Sub Tecla_Base(f As Form, tecla As Integer)
        ' GetMethod is called on frm_Cadastro_Basico itself because, with NonPublic, reflection on
        ' a derived type does not return private methods declared in its base. The key code is
        ' cast to Keys for the event args.
        GetType(frm_Cadastro_Basico).GetMethod("frm_Cadastro_Basico_KeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(f, New Object() {f, New KeyEventArgs(CType(tecla, Keys))})
    End Sub

    ''' <summary>
    ''' Saves an area, renames it, reads its change history, prints it and deletes it, all through
    ''' the base form's key handler.
    ''' </summary>
    <Fact>
    Public Sub Area_cadastrada_editada_com_historico_impressa_e_excluida()
        Dim f = Abrir(Of frm_Cereais_Areas)()
        Try
            Tecla_Base(f, Variaveis.Cd_Novo)
            Campo(f, "txt_Descricao").Text = "AREA TESTE NORTE"
            Tecla_Base(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            Assert.Equal("AREA TESTE NORTE", Valor("SELECT DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE CD_AREA = " & codigo))
            ' After the save, the status bar shows the logged user, ADMIN.
            Assert.Equal("ADMIN", f.stb_Usuarios.Items("lbl_Usuario").Text)

            ' The rename is saved without pressing the edit key, because the screen stays editable
            ' after the first save.
            Campo(f, "txt_Descricao").Text = "AREA TESTE SUL"
            Tecla_Base(f, Variaveis.Cd_Salvar)
            Assert.Equal("AREA TESTE SUL", Valor("SELECT DS_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE CD_AREA = " & codigo))

            ' The history lists the change.
            Dim historico As New List(Of String)
            ' The handler copies each history grid row as "previous > current" and then closes the
            ' screen, so PerformClick returns with the list already filled.
            Dialogos.Quando("frm_PesqLog_Alteracoes", Sub(p)
                                                          For Each l As DataGridViewRow In CType(Campo(p, "dgv_Pesquisa"), DataGridView).Rows
                                                              historico.Add(l.Cells("DS_DADOS_ANTERIORES").Value & " > " & l.Cells("DS_DADOS_ATUAIS").Value)
                                                          Next
                                                          p.Close()
                                                      End Sub)
            f.btn_Historico_Alteracoes.PerformClick()
            ' The history holds exactly one row: the rename. The first save adds no line.
            Assert.Equal({"AREA TESTE NORTE > AREA TESTE SUL"}, historico)

            ' Report windows already open are listed first, so the window the print key opens is
            ' the one missing from this list.
            Dim antes = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().ToList()
            Tecla_Base(f, Variaveis.Cd_Imprimir)
            Dim janela = Padrao(Of frm_Principal)().MdiChildren.OfType(Of frm_Relatorio_Padrao)().First(Function(j) Not antes.Contains(j))
            ' frm_Relatorio_Padrao's Tag holds the layout file name.
            Assert.Equal("rel_Cereais_Area.lay", janela.Tag)
            Assert.Equal("{SEL_CEREAIS_AREAS.CD_AREA} = " & codigo,
                         CType(janela.Viewer.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).RecordSelectionFormula)
            ' The report window is closed so that it does not stay among the main form's MDI
            ' children.
            janela.Close()

            Dialogos.Responder(DialogResult.Yes)
            Tecla_Base(f, Variaveis.Cd_Excluir)
            Assert.Null(Valor("SELECT CD_AREA FROM DBO.TBL_CEREAIS_AREAS WHERE CD_AREA = " & codigo))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' A user who may only insert saves a new field but can't change or delete it; one with no rights on the screen
    ''' gets it read-only.
    ''' </summary>
    <Fact>
    Public Sub Direitos_do_usuario_limitam_o_cadastro()
        ' The upsert lets the login be reused across runs. A leftover TESTE_PERMISSAO user is
        ' reactivated, and RETURNING yields its key either way.
        Dim usuario = CLng(Valor("INSERT INTO DBO.TBL_USUARIOS (DS_LOGIN, DS_NOME, X_ATIVO) VALUES ('TESTE_PERMISSAO', 'TESTE PERMISSAO', 1) " &
                                 "ON CONFLICT (DS_LOGIN) DO UPDATE SET X_ATIVO = 1 RETURNING CD_CODUSUARIO"))
        ' Old permission rows are dropped. The next statement then grants insert only, on
        ' frm_Cereais_Lavouras alone, so frm_Cereais_Areas has no row for this user.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_USUARIOS_PERMISSOES WHERE CD_CODUSUARIO = " & usuario)
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_USUARIOS_PERMISSOES (CD_CODUSUARIO, CD_FORMULARIO, X_INCLUIR, X_ALTERAR, X_EXCLUIR) " &
                                  "SELECT " & usuario & ", CD_FORMULARIO, 1, 0, 0 FROM DBO.TBL_FORMULARIOS WHERE DS_NOMEFORM = 'frm_Cereais_Lavouras'")
        ' The current user code is restored in Finally, because screens opened later read
        ' Variaveis.Codigo_Usuario and other tests expect ADMIN.
        Dim admin = Variaveis.Codigo_Usuario
        Dim f As frm_Cereais_Lavouras = Nothing
        Try
            Variaveis.Codigo_Usuario = usuario
            ' The screen is opened only after the switch, so it is built with the restricted
            ' user's rights.
            f = Abrir(Of frm_Cereais_Lavouras)()
            Campo(f, "txt_Descricao").Text = "LAVOURA TESTE PERMISSAO"
            Campo(f, "txt_Cultura").Text = CStr(Valor("SELECT MIN(CD_CULTURA) FROM DBO.TBL_CEREAIS_CULTURAS"))
            Tecla_Base(f, Variaveis.Cd_Salvar)
            Dim codigo = CLng(Campo(f, "lbl_Cod").Text)
            ' After the insert, the description is disabled, because the user has no right to
            ' change it.
            Assert.False(Campo(f, "txt_Descricao").Enabled)
            Campo(f, "txt_Descricao").Text = "LAVOURA ALTERADA"
            ' Save and delete are pressed anyway. The description read back is still the inserted
            ' one, so both were refused.
            Tecla_Base(f, Variaveis.Cd_Salvar)
            Tecla_Base(f, Variaveis.Cd_Excluir)
            Assert.Equal("LAVOURA TESTE PERMISSAO", Valor("SELECT DS_LAVOURA FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = " & codigo))
            ' The row is removed by SQL because the restricted user could not delete it.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_CEREAIS_LAVOURAS WHERE CD_LAVOURA = " & codigo)
            Fechar(f)
            ' Setting f to Nothing stops the Finally from closing it a second time.
            f = Nothing

            ' With no permission row at all, Areas opens read-only: the title gets the suffix, and
            ' both save and the description are disabled.
            Dim a = Abrir(Of frm_Cereais_Areas)()
            Assert.EndsWith(" - SOMENTE LEITURA", a.Text)
            Assert.False(a.btn_Salvar.Enabled)
            Assert.False(Campo(a, "txt_Descricao").Enabled)
            Fechar(a)
        Finally
            Variaveis.Codigo_Usuario = admin
            If f IsNot Nothing Then Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' A form whose program name is already registered is refused with its message. The table count
    ''' is unchanged, and the screen shows the existing record's code.
    ''' </summary>
    <Fact>
    Public Sub Programa_de_formulario_ja_cadastrado_recusado()
        Dim f = Abrir(Of frm_Formularios)()
        Try
            Dim antes = Valor("SELECT COUNT(*) FROM DBO.TBL_FORMULARIOS")
            Campo(f, "txt_Descricao").Text = "CADASTRO DE AREAS DUPLICADO"
            Campo(f, "txt_NomeForm").Text = "frm_Cereais_Areas"
            Tecla_Base(f, Variaveis.Cd_Salvar)
            Assert.Equal("Formulário já Cadastrado.", Dialogos.UltimaMensagem())
            Assert.Equal(antes, Valor("SELECT COUNT(*) FROM DBO.TBL_FORMULARIOS"))
            Assert.Equal(CStr(Valor("SELECT CD_FORMULARIO FROM DBO.TBL_FORMULARIOS WHERE DS_NOMEFORM = 'frm_Cereais_Areas'")), Campo(f, "lbl_Cod").Text)
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>A culture code that doesn't exist, left in the field being edited, doesn't keep Lavouras open (F12).</summary>
    <Fact>
    Public Sub Lavoura_fecha_com_cultura_recusada_no_campo()
        ' Entrar and Pelo_Menu open Lavouras through the main menu, as a user would.
        Entrar()
        Dim f = Pelo_Menu(Of frm_Cereais_Lavouras)("mnu_Cadastros_Lavouras")
        Try
            ' Focus is placed on the culture field so the refused code sits in the field being
            ' edited when the exit key is pressed.
            f.ActiveControl = Campo(f, "txt_Cultura")
            ' MAX + 1 gives a culture code that no row has.
            Campo(f, "txt_Cultura").Text = CStr(Valor("SELECT MAX(CD_CULTURA) + 1 FROM DBO.TBL_CEREAIS_CULTURAS"))
            Tecla_Base(f, Variaveis.Cd_Sair)
            ' IsDisposed shows the form really closed despite the refused field.
            Assert.True(f.IsDisposed)
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' A transfer above the producer's balance, saved with a credit authorization that keeps nothing typed once
    ''' closed, is deleted with its notes.
    ''' </summary>
    <Fact>
    Public Sub Transferencia_entre_produtores_excluida_do_banco()
        Dim f = Abrir(Of frm_Cereais_Transferencia_Produtor)()
        ' The credit authorization screen, raised because the transfer exceeds the outgoing
        ' producer's balance, is filled with ADMIN's login and confirmed by its own button.
        Dialogos.Quando("frm_Autoriza_Credito", Sub(a)
                                                    Campo(a, "txt_Login").Text = "ADMIN"
                                                    Campo(a, "txt_Senha").Text = "admin"
                                                    CType(Campo(a, "btn_Confirmar"), Button).PerformClick()
                                                End Sub)
        Try
            Assert.True(Digitar(f, "txt_DtLancamento", Date.Today.ToString("dd/MM/yyyy")))
            Assert.True(Digitar(f, "txt_Operacao", Valor("SELECT CD_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE NR_TIPO_OPERACAO = 4")))
            Assert.True(Digitar(f, "txt_Produto", Valor("SELECT CD_MATERIAL FROM DBO.TBL_MATERIAIS WHERE DS_ABREVIATURA = 'SOJA'")))
            Assert.True(Digitar(f, "txt_Produtor_Saida", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")))
            Assert.True(Digitar(f, "txt_Produtor_Entrada", Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '123.456.789-09'")))
            ' 800000 at 2 each is the amount meant to exceed the producer's balance and so bring
            ' up the authorization.
            Assert.True(Digitar(f, "txt_Nr_Peso", 800000))
            Assert.True(Digitar(f, "txtValorUnitario", 2))
            ' Yes answers the confirmation the save asks for.
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Salvar)
            Dim codigo = Campo(f, "lbl_Cod").Text
            ' If the save was refused, the last message shown becomes the failure text.
            Assert.True(IsNumeric(codigo), Dialogos.UltimaMensagem())
            ' The default authorization instance is read after the save. Its login and password
            ' concatenated must be empty, so neither value stays typed.
            Dim autorizacao = Padrao(Of frm_Autoriza_Credito)()
            Assert.Equal("", Campo(autorizacao, "txt_Login").Text & Campo(autorizacao, "txt_Senha").Text)

            Tecla(f, Variaveis.Cd_Editar)
            Dialogos.Responder(DialogResult.Yes)
            Tecla(f, Variaveis.Cd_Excluir)
            ' Deleting the transfer also removes the TBL_OUTRAS_NOTAS rows linked to it by
            ' CD_TRANSFERENCIA_PRODUTOR.
            Assert.Null(Valor("SELECT CD_TRANSFERENCIA FROM DBO.TBL_CEREAIS_TRANSFERENCIA_PRODUTORES WHERE CD_TRANSFERENCIA = " & codigo))
            Assert.Equal(0L, CLng(Valor("SELECT COUNT(*) FROM DBO.TBL_OUTRAS_NOTAS WHERE CD_TRANSFERENCIA_PRODUTOR = " & codigo)))
        Finally
            Fechar(f)
        End Try
    End Sub

    ''' <summary>
    ''' The "..." of Unidade Produtiva Saída opens the six-column unit search, which lists the outgoing producer's units
    ''' and returns the one chosen.
    ''' </summary>
    <Fact>
    Public Sub Transferencia_pesquisa_unidade_produtiva_do_produtor_saida()
        Dim f = Abrir(Of frm_Cereais_Transferencia_Produtor)()
        Dim produtor = Valor("SELECT CD_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE NR_CPFCNPJ = '529.982.247-25'")
        ' -1 means the search handler never reached the row count, which fails the count check
        ' below.
        Dim listadas = -1
        Dialogos.Quando("frmPesquisaPadraoPraticagem", Sub(p)
                                                           Dim grade = CType(Campo(p, "dgv_Pesquisa"), DataGridView)
                                                           Dim redimensionada = False
                                                           ' A SizeChanged fired during a single Refresh means
                                                           ' the grid resizes itself as it paints. The search
                                                           ' is then closed at once, so the test fails instead
                                                           ' of hanging.
                                                           AddHandler grade.SizeChanged, Sub() redimensionada = True
                                                           ' A grid that resizes itself as it paints is painted again and again: the search never shows.
                                                           grade.Refresh()
                                                           If redimensionada Then p.Close() : Exit Sub
                                                           ' Pesquisar and Selecionar are called by name: first
                                                           ' fill the grid, then return the current row.
                                                           Chamar(p, "Pesquisar")
                                                           ' The row count is read between the search and the
                                                           ' selection, before the screen closes.
                                                           listadas = grade.RowCount
                                                           Chamar(p, "Selecionar")
                                                       End Sub)
        Try
            Assert.True(Digitar(f, "txt_Produtor_Saida", produtor))
            CType(Campo(f, "btnUnidadeProdutivaSaida"), Button).PerformClick()
            ' The grid lists every unit of the outgoing producer and no other.
            Assert.Equal(CInt(Valor("SELECT COUNT(*) FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ENTIDADE = " & produtor)), listadas)
            ' The chosen unit's code goes into txtUnidadeProdutivaSaida, and its description into
            ' the label next to it.
            Assert.Equal(Valor("SELECT DS_DESCRICAO FROM DBO.TBL_CLIENTES_INSCRICOES_PRODUTOR WHERE CD_ID = " & Campo(f, "txtUnidadeProdutivaSaida").Text), Campo(f, "lblUnidadeProdutivaSaida").Text)
        Finally
            Fechar(f)
        End Try
    End Sub

End Class
