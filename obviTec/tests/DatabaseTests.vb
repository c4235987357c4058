Imports System.Reflection

''' <summary>
''' The database stand-in (PostgreSQL through the ADODB and OleDb stand-ins): the connection from conexao.xml, ADO
''' round trips, transactions, the program's lookup helpers and OleDb fills, against the rows of the loaded database.
''' Rows written here are branches of company 1 named "TESTE BANCO ..." and are removed again.
''' </summary>
Public Class DatabaseTests

    ''' <summary>The program's folder, where frm_Login_Configuracao keeps conexao.xml.</summary>
    Private Shared Function PastaPrograma() As String
        ' The program's My.MyProject type is looked up by name in the assembly that holds
        ' frm_Principal, and its Application property is read with both public and non-public
        ' static flags, so its access level does not matter here.
        Dim meuProjeto = GetType(frm_Principal).Assembly.GetType("obviTec.My.MyProject")
        Dim aplicacao As Object = meuProjeto.GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Static).GetValue(Nothing)
        ' Info is read late-bound on an Object. DirectoryPath is the folder the running program
        ' was loaded from, which is where conexao.xml is read and written.
        Return CStr(aplicacao.Info.DirectoryPath)
    End Function

    ''' <summary>
    ''' Every recordset in these tests shares the single CnBanco connection. It uses a client-side
    ''' cursor, so RecordCount gives an exact count, as the assertions of 1 and 0 below need.
    ''' </summary>
    Private Shared Function Recordset(sql As String, trava As ADODB.LockTypeEnum) As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        rs.ActiveConnection = ConexaoBd.CnBanco
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The connection argument is left out because ActiveConnection was already set. The lock
        ' type decides whether the recordset may write.
        rs.Open(sql, , ADODB.CursorTypeEnum.adOpenDynamic, trava)
        Return rs
    End Function

    Private Shared Sub Limpar()
        ' Matches every branch whose name starts with TESTE BANCO, not only this test's rows. Rows
        ' left by an earlier failed run are removed before a test writes, so they cannot change
        ' its counts or lookups.
        ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TBL_EMPRESAS_FILIAIS WHERE DS_FILIAL LIKE 'TESTE BANCO%'")
    End Sub

    <Fact>
    Public Sub Conexao_gravada_no_conexao_xml_abre_CnBanco()
        Entrar()
        Dim arquivo = IO.Path.Combine(PastaPrograma(), "conexao.xml")
        ' When no file existed, anterior stays Nothing, and the Finally block deletes the written
        ' file instead of writing old text back.
        Dim anterior = If(IO.File.Exists(arquivo), IO.File.ReadAllText(arquivo), Nothing)
        Dim nomeAnterior = Variaveis.NomeConexao
        ' The file's previous text, the connection name and the connection string are kept, so the
        ' Finally block can put all three back even when an assertion fails.
        Dim conexaoAnterior = ConexaoBd.CnBanco.ConnectionString
        Try
            If IO.File.Exists(arquivo) Then IO.File.Delete(arquivo)
            ' CnBanco is closed first, so the open-state check further down proves that the test
            ' button opened it from what was just saved.
            ConexaoBd.CnBanco.Close()

            Dim configuracao As New frm_Login_Configuracao
            configuracao.Show()
            Campo(configuracao, "txt_Conexao").Text = "LOCAL"
            Campo(configuracao, "txt_IP").Text = "localhost"
            Campo(configuracao, "txt_Database").Text = "obvitec"
            Campo(configuracao, "txt_Usuario").Text = "obvitec"
            Campo(configuracao, "txt_Senha").Text = "obvitec"
            Chamar(configuracao, "btn_Gravar_Click", configuracao, EventArgs.Empty)

            Dim xml As New Xml.XmlDocument
            xml.Load(arquivo)
            Assert.Equal("localhost", xml.SelectSingleNode("//conection_LOCAL/ip").InnerText)
            ' The password is not stored as it was typed, so the file text must differ from it.
            ' Reading it back through a new form must still give the typed value.
            Assert.NotEqual("obvitec", xml.SelectSingleNode("//conection_LOCAL/password").InnerText)

            ' NomeConexao chooses which block of the file a newly shown frm_Login_Configuracao
            ' loads into its fields.
            Variaveis.NomeConexao = "LOCAL"
            Dim lida As New frm_Login_Configuracao
            lida.Show()
            Assert.Equal("obvitec", Campo(lida, "txt_Senha").Text)
            ' The OK answer is queued before the click, because btn_Testar_Click shows a message
            ' box. UltimaMensagem then returns that box's text.
            Dialogos.Responder(DialogResult.OK)
            Chamar(lida, "btn_Testar_Click", lida, EventArgs.Empty)
            lida.Close()

            Assert.Equal("Teste de Conexão Realizado com Sucesso.", Dialogos.UltimaMensagem())
            Assert.Equal(CInt(ADODB.ObjectStateEnum.adStateOpen), ConexaoBd.CnBanco.State)
            Assert.Equal("obvitec", ConexaoBd.CnBanco.DefaultDatabase)
            ' Reading company 1 shows that the reopened connection reaches the loaded rows, not
            ' only that it is open.
            Assert.Equal("ARMAZÉNS GERAIS EXEMPLO LTDA", Valor("SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = 1"))
        Finally
            Variaveis.NomeConexao = nomeAnterior
            If anterior Is Nothing Then IO.File.Delete(arquivo) Else IO.File.WriteAllText(arquivo, anterior)
            ' The next tests work on the login's database again, not on the one tested here.
            If ConexaoBd.CnBanco.State = ADODB.ObjectStateEnum.adStateOpen Then ConexaoBd.CnBanco.Close()
            ' The connection is reopened with the saved string whether or not the test left it
            ' open, so the next tests use the login's database.
            ConexaoBd.CnBanco.Open(conexaoAnterior)
        End Try
    End Sub

    ''' <summary>
    ''' The login's connection has no block in conexao.xml yet: saving it under its own name, with a database user
    ''' holding an ampersand, writes its block, and the login still reads every connection of the file.
    ''' </summary>
    <Fact>
    Public Sub Conexao_sem_bloco_no_conexao_xml_e_gravada_e_lida_pelo_login()
        Entrar()
        Dim arquivo = IO.Path.Combine(PastaPrograma(), "conexao.xml")
        ' The file is read without an existence check, so this test needs conexao.xml to exist
        ' already.
        Dim anterior = IO.File.ReadAllText(arquivo)
        Dim nomeAnterior = Variaveis.NomeConexao
        Try
            ' LOCAL2 has no block in the file yet, so saving under this name has to add one.
            Variaveis.NomeConexao = "LOCAL2"
            Dim configuracao As New frm_Login_Configuracao
            configuracao.Show()
            Campo(configuracao, "txt_Conexao").Text = "LOCAL2"
            Campo(configuracao, "txt_IP").Text = "localhost"
            Campo(configuracao, "txt_Database").Text = "obvitec"
            ' An ampersand must be escaped in XML. The assertions below show that it comes back
            ' unescaped through the login's own reader.
            Campo(configuracao, "txt_Usuario").Text = "CEREAIS&GRAOS"
            Campo(configuracao, "txt_Senha").Text = "obvitec"
            Chamar(configuracao, "btn_Gravar_Click", configuracao, EventArgs.Empty)

            Dim login As New Mivorio.Empresarial.Design.ViewModels.Login.LoginViewModel(Mivorio.Empresarial.Entities.Padroes.[Enum].Sistema.Cereais, "1.0.0.0") With {.ArquivoConexoes = arquivo}
            login.CarregarConexoes()
            ' Exactly two connections are expected, in file order: the block that was already
            ' there, then the newly added LOCAL2.
            Assert.Equal({"obvitec", "LOCAL2"}, login.Conexoes.Select(Function(c) c.Nome))
            Assert.Equal("CEREAIS&GRAOS", login.Conexoes(1).NomeUsuario)
            ' The password comes back as typed, so the login decodes what the configuration form
            ' encoded.
            Assert.Equal("obvitec", login.Conexoes(1).SenhaBanco)
        Finally
            Variaveis.NomeConexao = nomeAnterior
            ' Writing the earlier text back removes the LOCAL2 block again.
            IO.File.WriteAllText(arquivo, anterior)
        End Try
    End Sub

    <Fact>
    Public Sub Recordset_inclui_edita_cancela_e_exclui_o_que_outro_Recordset_le()
        Entrar()
        Limpar()
        ' CD_FILIAL = 0 is expected to match no row. This gives an empty, updatable recordset with
        ' the table's columns for AddNew.
        Dim rs = Recordset("SELECT * FROM DBO.TBL_EMPRESAS_FILIAIS WHERE (CD_FILIAL = 0)", ADODB.LockTypeEnum.adLockPessimistic)
        rs.AddNew()
        rs.Fields("CD_EMPRESA").Value = "1"
        rs.Fields("DS_FILIAL").Value = "TESTE BANCO NOVA"
        ' The recordset's default indexer is shorthand for Fields(...).Value.
        rs("X_ATIVA") = True
        rs.Update()
        Dim codigo = Funcoes.Busca_Identity("TBL_EMPRESAS_FILIAIS")
        ' The code from Busca_Identity must equal the key the recordset holds after Update, so the
        ' new row's generated key was read back into the cursor.
        Assert.Equal(codigo, CLng(rs.Fields("CD_FILIAL").Value))
        rs.Close()

        ' A second recordset, on the branch view as the screens read it, edits and then cancels an edit.
        Dim vista = Recordset("SELECT * FROM DBO.SEL_EMPRESAS_FILIAIS WHERE (CD_FILIAL = " & codigo & ")", ADODB.LockTypeEnum.adLockPessimistic)
        Assert.Equal(1, vista.RecordCount)
        Assert.Equal(True, vista.Fields("X_ATIVA").Value)
        ' DS_EMPRESA is not a branch column. The view joins it in from the company, so an edit
        ' through the view still has to write to the branch table.
        Assert.Equal("ARMAZÉNS GERAIS EXEMPLO LTDA", vista("DS_EMPRESA"))
        vista.Fields("DS_FILIAL").Value = "TESTE BANCO EDITADA"
        Assert.Equal(ADODB.EditModeEnum.adEditInProgress, vista.EditMode)
        vista.Update()
        vista.Fields("DS_FILIAL").Value = "TESTE BANCO CANCELADA"
        ' The first edit is committed by Update. The second is discarded by CancelUpdate, which
        ' restores the committed name.
        vista.CancelUpdate()
        Assert.Equal("TESTE BANCO EDITADA", vista.Fields("DS_FILIAL").Value)

        ' A separate read-only recordset shows that the edit reached the table and is not only
        ' held in the view's cursor.
        Dim leitura = Recordset("SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " & codigo, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.Equal("TESTE BANCO EDITADA", leitura.Fields("DS_FILIAL").Value)
        leitura.Close()

        ' Deleting through the view removes the table row. The empty re-read below proves it, so
        ' this test needs no Limpar at its end.
        vista.Delete()
        vista.Close()
        leitura = Recordset("SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = " & codigo, ADODB.LockTypeEnum.adLockReadOnly)
        Assert.True(leitura.EOF)
        Assert.Equal(0, leitura.RecordCount)
    End Sub

    <Fact>
    Public Sub Recordset_somente_leitura_recusa_gravar()
        Entrar()
        Dim rs = Recordset("SELECT * FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = 1", ADODB.LockTypeEnum.adLockReadOnly)
        ' Writing to a field of a read-only recordset must throw. ThrowsAny accepts any exception
        ' type.
        Assert.ThrowsAny(Of Exception)(Sub() rs.Fields("DS_EMPRESA").Value = "OUTRA")
        Assert.Equal("ARMAZÉNS GERAIS EXEMPLO LTDA", Valor("SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = 1"))
    End Sub

    <Fact>
    Public Sub Execute_dentro_de_transacao_cancelada_nao_fica()
        Entrar()
        Limpar()
        ' The row is inserted before the transaction starts, so the rollback must leave it in
        ' place.
        ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TBL_EMPRESAS_FILIAIS (CD_EMPRESA, DS_FILIAL) VALUES (1, 'TESTE BANCO EXECUTE')")
        Dim codigo = Funcoes.Busca_Identity("TBL_EMPRESAS_FILIAIS")

        Assert.True(Procedures.Transacao_Iniciar(Nothing))
        ConexaoBd.CnBanco.Execute("UPDATE DBO.TBL_EMPRESAS_FILIAIS SET DS_FILIAL = 'TESTE BANCO TRANSACAO' WHERE CD_FILIAL = " & codigo)
        ' The read runs inside the open transaction on the same connection, so it sees the
        ' uncommitted update.
        Assert.Equal("TESTE BANCO TRANSACAO", Funcoes.Busca_Campo_Tabela("DS_FILIAL", "DBO.TBL_EMPRESAS_FILIAIS", "CD_FILIAL = " & codigo))
        Assert.True(Procedures.Transacao_Cancelar(Nothing))

        ' After the cancel, the name inserted before the transaction is back.
        Assert.Equal("TESTE BANCO EXECUTE", Funcoes.Busca_Campo_Tabela("DS_FILIAL", "DBO.TBL_EMPRESAS_FILIAIS", "CD_FILIAL = " & codigo))
        Limpar()
        ' Busca_Campo_Tabela returns an empty string when no row matches.
        Assert.Equal("", Funcoes.Busca_Campo_Tabela("DS_FILIAL", "DBO.TBL_EMPRESAS_FILIAIS", "CD_FILIAL = " & codigo))
    End Sub

    <Fact>
    Public Sub Data_em_texto_estilo_113_localiza_a_linha_de_volta()
        ' As frm_Principal closes a login: the stored date read as CONVERT(CHAR(24), x, 113) finds its row again.
        Entrar()
        Limpar()
        ' DT_ATUALIZACAO starts NULL, so the count below finds the row only if the UPDATE matched
        ' it.
        ConexaoBd.CnBanco.Execute("INSERT INTO [DBO].[TBL_EMPRESAS_FILIAIS] (CD_EMPRESA, DS_FILIAL, DT_CADASTRO, DT_ATUALIZACAO) VALUES (1, 'TESTE BANCO DATA', GETDATE(), NULL)")
        ' Style 113 gives 24 characters in the form dd mon yyyy hh:mi:ss:mmm. Because the
        ' milliseconds are kept, the text can be compared back against the stored date.
        Dim texto = Funcoes.Busca_Campo_Tabela("CONVERT(CHAR(24), DT_CADASTRO, 113)", "DBO.TBL_EMPRESAS_FILIAIS", "DS_FILIAL = 'TESTE BANCO DATA'")
        ' The WHERE clause matches only if the style-113 text converts back to exactly the stored
        ' DT_CADASTRO value.
        ConexaoBd.CnBanco.Execute("UPDATE DBO.TBL_EMPRESAS_FILIAIS SET DT_ATUALIZACAO = CONVERT(CHAR(24), GETDATE(), 13) WHERE DS_FILIAL = 'TESTE BANCO DATA' AND DT_CADASTRO = '" & texto & "'")
        ' This counts the row only if DT_ATUALIZACAO was set today. Busca_Count returns a Long,
        ' hence 1L.
        Assert.Equal(1L, Funcoes.Busca_Count("DBO.TBL_EMPRESAS_FILIAIS", "DS_FILIAL = 'TESTE BANCO DATA' AND DT_ATUALIZACAO >= CONVERT(DATETIME, '" & Format(Today, "yyyy-MM-dd") & "', 102)"))
        Limpar()
    End Sub

    <Fact>
    Public Sub OleDb_preenche_DataSet_com_o_que_o_banco_tem()
        Entrar()
        Dim ds As New DataSet
        ' The DataSet is filled under the given table name. Ordering by CD_FILIAL makes the first
        ' row the company's lowest-coded branch.
        Procedures.Set_Data_Pesquisa("SELECT * FROM DBO.SEL_EMPRESAS_FILIAIS WHERE CD_EMPRESA = 1 ORDER BY CD_FILIAL", ds, "SEL_EMPRESAS_FILIAIS")
        Assert.Equal("MATRIZ", ds.Tables("SEL_EMPRESAS_FILIAIS").Rows(0)("DS_FILIAL"))

        ' A search screen binds its text to the ? of its OleDbDataAdapter; LIKE ignores case, as on SQL Server.
        Dim pesquisa As New frm_PesqEmpresa
        pesquisa.Show()
        Try
            ' The search runs on the column and method these two indexes select. The lowercase
            ' text must still find the uppercase company name.
            CType(Campo(pesquisa, "cmb_Campos"), ComboBox).SelectedIndex = 1
            CType(Campo(pesquisa, "cmb_Metodo"), ComboBox).SelectedIndex = 0
            Campo(pesquisa, "txt_Texto").Text = "armaz"
            Chamar(pesquisa, "Pesquisar")
            Dim grade = CType(Campo(pesquisa, "dgv_Pesquisa"), DataGridView)
            ' The loaded data holds exactly one match.
            Assert.Equal(1, grade.RowCount)
            Assert.Equal("ARMAZÉNS GERAIS EXEMPLO LTDA", CType(grade.Rows(0).DataBoundItem, DataRowView)("DS_EMPRESA"))
        Finally
            ' The screen is closed in Finally, so a failed assertion does not leave it open for
            ' later tests.
            pesquisa.Close()
        End Try
    End Sub

End Class
