' Builds and shows the contracts report (a Crystal Reports document) from a filter form. Code
' fields are filled either by typing, which triggers a lookup on validation, or by search dialogs
' that report back through the shared Variaveis flags. A ';' in the returned codes marks a
' multi-selection. On Executar or the print key, ChamarRelatorio has CriarRelatorio find the
' layout file, load it, log on, and pass the date range plus a filter string built from the panel,
' the status and type combos and the soy test combos. Any failure along that path ends in a
' message box.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Bibliotecas
Imports Mivorio.Empresarial.Repositorio.Cadastros
Imports Mivorio.Empresarial.Entities
Imports Mivorio.Empresarial.Entities.Excecoes


''' <summary>
''' Each search button follows the same protocol: clear Variaveis.SelecionouRegistroPesquisa, open
''' the search, and if the flag came back set, feed Variaveis.Codigos_Pesquisados into the matching
''' BuscarNome method.
''' </summary>
Public Class frmRelatorioContrato

    Public Sub New()
        InitializeComponent()
        ' Name labels start empty and are filled only by the BuscarNome lookups.
        lblContrato.Text = ""
        lblMaterial.Text = ""
        lblProdutor.Text = ""
        lblSubGrupo.Text = ""
        lblUnidadeProdutiva.Text = ""
        ' The start date is taken from the first 10 characters of the main form's period text, and
        ' the end date from position 14 onward. This assumes a fixed layout of date,
        ' three-character separator, date.
        txtDataInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
        txtDataFinal.Text = Mid(frm_Principal.st_Periodo.Text, 14, 24)
        CarregarIconesBotoes()
        ' The date-field choice is fixed at its first option and locked, so the user cannot change
        ' which date column is filtered.
        cbxDataFiltrar.SelectedIndex = 0
        cbxDataFiltrar.Enabled = False
        cbxStatus.SelectedIndex = 0
        cbxTipoContrato.SelectedIndex = 0
    End Sub

    Private Sub CamposData_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDataFinal.Validating, txtDataInicial.Validating
        ' Cancelling the Validating event keeps focus in the date box until ValidarDataTextBox
        ' accepts its text.
        e.Cancel = Not FuncoesClientesInscricoesProdutor.ValidarDataTextBox(sender, False)
    End Sub

    '######################################################################
    'VALIDAÇÃO
    '######################################################################
    Private Sub frmRelatorioContrato_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F5 opens the search for whichever code field has focus. F9 shows the same table
        ' information as btn_Informacao.
        If e.KeyCode = Variaveis.Cd_Sair Then
            Me.Close()
        ElseIf e.KeyCode = Variaveis.Cd_Imprimir Then
            ChamarRelatorio()
        ElseIf e.KeyCode = Keys.F5 Then
            ChamarPesquisasSecundariosDigitacao()
        ElseIf e.KeyCode = Keys.F9 Then
            Informacao_Tabelas(Me, "", "TBL_CEREAIS_CONTRATOS" & vbNewLine & "Relatório: rel_contratos_rcv.lay")
        End If
    End Sub

    Private Sub frmRelatorioContrato_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Enter_Tab(Me, e)
    End Sub

    Private Sub txtSomenteNumero_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterial.KeyPress
        ' Each typed character is mapped through Numeros by its character code, and the result
        ' replaces the key.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub btn_Executar_Click(sender As System.Object, e As System.EventArgs) Handles btn_Executar.Click
        ChamarRelatorio()
    End Sub

    Private Sub TirarFocoBotaoPesquisa(sender As Object, e As System.EventArgs) Handles btnContrato.MouseClick, btnUnidadeProdutiva.MouseClick, btnProdutor.MouseClick, btnSubGrupo.MouseClick, btnMaterial.MouseClick
        ' After a mouse click on a search button, a Tab keystroke is queued so focus moves on to
        ' the next control.
        System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub

    Private Sub btnContrato_Click(sender As Object, e As System.EventArgs) Handles btnContrato.Click
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Chamou = Me.Name
        ' Centra_Pesquisa is expected to set SelecionouRegistroPesquisa and Codigos_Pesquisados
        ' when the user picks a record. Unlike the other search buttons, this one records the
        ' caller in frm_Chamou instead of frm_Nome.
        Centra_Pesquisa(frm_PesqContratos, "frm_contratos")
        If Variaveis.SelecionouRegistroPesquisa = True Then
            BuscarNomeContrato(Variaveis.Codigos_Pesquisados)
        End If
    End Sub

    Private Sub CamposNumerico_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaterial.KeyPress, txtSubGrupo.KeyPress, txtProdutor.KeyPress, txtUnidadeProdutiva.KeyPress, txtContrato.KeyPress
        ' Restricts every code box to the characters Numeros lets through.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtMaterial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtMaterial.Validating
        ' Typing a code and leaving the field runs the same lookup a search selection does.
        BuscarNomeMaterial(txtMaterial.Text)
    End Sub

    Private Sub txtSubGrupo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtSubGrupo.Validating
        BuscarNomeSubGrupo(txtSubGrupo.Text)
    End Sub

    Private Sub txtProdutor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtProdutor.Validating
        BuscarNomeEntidade(txtProdutor.Text)
    End Sub

    Private Sub txtUnidadeProdutiva_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtUnidadeProdutiva.Validating
        BuscarNomeUnidadeProdutiva(txtUnidadeProdutiva.Text)
    End Sub

    Private Sub txtContrato_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtContrato.Validating
        BuscarNomeContrato(txtContrato.Text)
    End Sub

    'Pesquisas secundárias
    Private Sub btnSubGrupo_Click(sender As Object, e As System.EventArgs) Handles btnSubGrupo.Click
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqMateriais_SubGrupo, "frm_Materiais")
        If Variaveis.SelecionouRegistroPesquisa = True Then
            BuscarNomeSubGrupo(Variaveis.Codigos_Pesquisados)
        End If
    End Sub

    Private Sub btnProdutor_Click(sender As Object, e As System.EventArgs) Handles btnProdutor.Click
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqEntidades, "frm_contratos")
        If Variaveis.SelecionouRegistroPesquisa = True Then
            BuscarNomeEntidade(Variaveis.Codigos_Pesquisados)
        End If
    End Sub

    Private Sub btnUnidadeProdutiva_Click(sender As Object, e As System.EventArgs) Handles btnUnidadeProdutiva.Click
        Variaveis.SelecionouRegistroPesquisa = False
        ' The unit search uses its own dialog builder instead of Centra_Pesquisa, but still
        ' reports through the same shared flag and codes.
        ChamarFormularioPesquisaUnidadeProdutiva()
        If Variaveis.SelecionouRegistroPesquisa = True Then
            BuscarNomeUnidadeProdutiva(Variaveis.Codigos_Pesquisados)
        End If
    End Sub
    Private Sub btnMaterial_Click(sender As Object, e As System.EventArgs) Handles btnMaterial.Click
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
        If Variaveis.SelecionouRegistroPesquisa = True Then
            BuscarNomeMaterial(Variaveis.Codigos_Pesquisados)
        End If
    End Sub


    Private Sub btn_Sair_Click(sender As Object, e As System.EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    Private Sub btn_Informacao_Click(sender As System.Object, e As System.EventArgs) Handles btn_Informacao.Click
        ' Shows the source table and the report layout file name.
        Informacao_Tabelas(Me, "", "TBL_CEREAIS_CONTRATOS" & vbNewLine & "Relatório: rel_contratos_rcv.lay")
    End Sub

    ''' <summary>
    ''' Index 0 of each combo means no filter, and each combo's Tag supplies the column name. For
    ''' status, index 2 gives " AND &lt;Tag&gt; = 2". For contract type, the value is shifted down
    ''' by one, so index 2 gives " AND &lt;Tag&gt; = 1".
    ''' </summary>
    Private Function RetornarFiltrosComboBox() As String
        Dim filtro As String = ""

        ' The result is appended after other " AND ..." clauses, so each piece must begin with "
        ' AND ".
        If cbxStatus.SelectedIndex > 0 Then filtro &= " AND " & cbxStatus.Tag & " = " & cbxStatus.SelectedIndex
        If cbxTipoContrato.SelectedIndex > 0 Then filtro &= " AND " & cbxTipoContrato.Tag & " = " & cbxTipoContrato.SelectedIndex - 1

        Return filtro
    End Function

    '############################################################################
    'RELATÓRIO
    '############################################################################
    Private Function CriarRelatorio() As ReportDocument
        Dim relatorio As New ReportDocument
        Try
            ' The file path is resolved first, so a missing layout throws before any logon or
            ' parameter work.
            relatorio.Load(CarregarRelatorio())
            ' Logon must happen before parameters are set, so the report can reach the server and
            ' database given in Variaveis.
            relatorio.SetDatabaseLogon(ConexaoBd.User_DB, ConexaoBd.Senha_DB, Variaveis.Ds_ServerName_Relatorio, Variaveis.Ds_DatabaseName_Relatorio)
            relatorio.SetParameterValue("dataInicial", txtDataInicial.Text)
            relatorio.SetParameterValue("dataFinal", txtDataFinal.Text)
            ' The filter string is the concatenation of panel filters, combo filters and the soy
            ' filter, in that order. RetornarFiltroMonsanto reads the loaded report's FilePath, so
            ' Load must come first.
            relatorio.SetParameterValue("filtros", UtilitariosRelatorio.RetornarFiltros(pnlFiltros) & RetornarFiltrosComboBox() & RetornarFiltroMonsanto(relatorio))
        Catch
            ' On any failure the half-built document is disposed here and the exception rethrown
            ' to ChamarRelatorio. On success, ownership passes to the caller.
            relatorio.Dispose()
            Throw
        End Try

        Return relatorio
    End Function

    Private Function RetornarFiltroMonsanto(relatorio As ReportDocument) As String
        Dim filtro As String = ""
        ' Picks the table prefix for the filter columns. Both paths returned by CarregarRelatorio
        ' contain "rel_contratos_rcv", so reports loaded through it use TBL_CEREAIS_CONTRATOS.
        Dim campoTabela As String = If(relatorio.FilePath.Contains("rel_contratos_rcv"), "TBL_CEREAIS_CONTRATOS", "TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA")

        ' Soy index 0 requires both the soy number and the test result to be null. Any other index
        ' filters by value instead.
        If cmb_Soja_Monsanto.SelectedIndex = 0 Then
            filtro &= String.Format(" AND ({0}.NR_MONSANTO_SOJA IS NULL AND {1}.X_MONSANTO_RESULTADO_TESTE IS NULL)", campoTabela, campoTabela)
        Else
            ' The error marker is set when the result index is outside 0 to 3 (for example -1,
            ' with nothing selected) and cleared otherwise. It does not stop the report.
            If cmb_Resultado_Teste.SelectedIndex <> 0 And cmb_Resultado_Teste.SelectedIndex <> 1 And cmb_Resultado_Teste.SelectedIndex <> 2 And cmb_Resultado_Teste.SelectedIndex <> 3 Then
                Provider_Erro(frm_Principal.ErrorProvider, cmb_Resultado_Teste, "Informe Negativo Ou Positivo.")
            Else
                Provider_Erro(frm_Principal.ErrorProvider, cmb_Resultado_Teste, "")
            End If

            ' Soy index 3 adds no condition. Index 1, for example, adds "NR_MONSANTO_SOJA = 1".
            If cmb_Soja_Monsanto.SelectedIndex < 3 Then filtro &= String.Format(" AND ({0}.NR_MONSANTO_SOJA = {1})", campoTabela, cmb_Soja_Monsanto.SelectedIndex)
            ' Result index 3 is the "no filter" choice. SelectedIndexChanged forces it to 3 unless
            ' soy index 2 is chosen, so the result condition appears only with soy index 2.
            filtro &= If(cmb_Resultado_Teste.SelectedIndex < 3, String.Format(" AND ({0}.X_MONSANTO_RESULTADO_TESTE = {1})", campoTabela, cmb_Resultado_Teste.SelectedIndex), "")
        End If

        ' The text is appended to the filter only when IsNumeric accepts it. An empty or
        ' non-numeric value adds no condition.
        If IsNumeric(txt_Outro_Recebedor.Text) Then
            filtro &= String.Format(" AND ({0}.CD_MONSANTO_OUTRO_RECEBEDOR = {1})", campoTabela, txt_Outro_Recebedor.Text)
        End If

        Return filtro
    End Function

    Private Function CarregarRelatorio() As String
        ' The layout under rpt\Personalizado takes precedence over the one under rpt\grafico.
        Dim caminhoRelatorioPersonalizado = String.Format("{0}\rpt\Personalizado\rel_contratos_rcv.lay", My.Application.Info.DirectoryPath)
        Dim caminhoRelatorioGrafico = String.Format("{0}\rpt\grafico\rel_contratos_rcv.lay", My.Application.Info.DirectoryPath)
        Dim enderecoRelatorio As String

        ' Dir returns an empty string when no file matches, so a length above zero means the file
        ' exists.
        If Len(Dir(caminhoRelatorioPersonalizado, FileAttribute.Normal)) > 0 Then
            enderecoRelatorio = caminhoRelatorioPersonalizado
        ElseIf Len(Dir(caminhoRelatorioGrafico, FileAttribute.Normal)) > 0 Then
            enderecoRelatorio = caminhoRelatorioGrafico
        Else
            ' RelatorioCarregamentoExcecao is caught in ChamarRelatorio, and its message is shown
            ' to the user.
            Throw New RelatorioCarregamentoExcecao("Relatório não Localizado.")
        End If

        Return enderecoRelatorio
    End Function

    ''' <summary>
    ''' Chama a tela de relatório, porém monta
    '''  o relatório e passa o caminho para o Shared
    ''' ExibirRelatorio().
    ''' </summary>
    Private Sub ChamarRelatorio()
        Try
            Dim relatorio As ReportDocument = CriarRelatorio()
            UtilitariosRelatorio.ExibirRelatorio(relatorio, "Relatório Contratos")
        Catch ex As Exception
            ' Covers errors from layout lookup, logon, parameters and display alike, showing only
            ' the exception message.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Application.Info.Title)
        End Try
    End Sub

    ''' <summary>
    ''' Copia o nome de uma unidade produtiva da tabela 
    ''' </summary>
    ''' <param name="codigos">Recebe o valor digitado na caixa de texto e busca o nome da unidade produtiva ao lado.</param>
    Private Sub BuscarNomeUnidadeProdutiva(codigos As String)
        ' A ';' means several codes came from a multi-selection search. The label shows a marker,
        ' and the box keeps the raw list for the report filter.
        If codigos.Contains(";") Then
            lblUnidadeProdutiva.Text = "[MULTI SELEÇÃO]"
            txtUnidadeProdutiva.Text = codigos
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigos, "TBL_CLIENTES_INSCRICOES_PRODUTOR", lblUnidadeProdutiva, txtUnidadeProdutiva, "DS_DESCRICAO", "CD_ID", "", False)
        End If
        ' The shared flag is cleared after every lookup, so a stale selection cannot trigger the
        ' next search's lookup. The other BuscarNome methods do the same.
        Variaveis.SelecionouRegistroPesquisa = False
    End Sub

    ''' <summary>
    ''' Copia o nome de um material da tabela 
    ''' </summary>
    ''' <param name="codigos">Recebe o valor digitado na caixa de texto e busca o nome do material ao lado.</param>
    Private Sub BuscarNomeMaterial(codigos As String)
        If codigos.Contains(";") Then
            lblMaterial.Text = "[MULTI SELEÇÃO]"
            txtMaterial.Text = codigos
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigos, "TBL_MATERIAIS", lblMaterial, txtMaterial, "DS_MATERIAL", "CD_MATERIAL", "", False)
        End If
        Variaveis.SelecionouRegistroPesquisa = False
    End Sub

    ''' <summary>
    ''' Copia o nome de um contrato da tabela 
    ''' </summary>
    ''' <param name="codigos">Recebe o valor digitado na caixa de texto e busca o nome do contrato ao lado.</param>
    Private Sub BuscarNomeContrato(codigos As String)
        If codigos.Contains(";") Then
            lblContrato.Text = "[MULTI SELEÇÃO]"
            txtContrato.Text = codigos
        Else
            ' For contracts, the code column doubles as the display column, so the label shows the
            ' contract code itself.
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigos, "TBL_CEREAIS_CONTRATOS", lblContrato, txtContrato, "CD_CONTRATO", "CD_CONTRATO", "", False)
        End If
        Variaveis.SelecionouRegistroPesquisa = False
    End Sub

    ''' <summary>
    ''' Copia o nome de um subgrupo da tabela 
    ''' </summary>
    ''' <param name="codigos">Recebe o valor digitado na caixa de texto e busca o nome do subgrupo ao lado.</param>
    Private Sub BuscarNomeSubGrupo(codigos As String)
        If codigos.Contains(";") Then
            lblSubGrupo.Text = "[MULTI SELEÇÃO]"
            txtSubGrupo.Text = codigos
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigos, "TBL_MATERIAIS_SUBGRUPO", lblSubGrupo, txtSubGrupo, "DS_SUBGRUPO", "CD_SUBGRUPO", "", False)
        End If
        Variaveis.SelecionouRegistroPesquisa = False
    End Sub

    ''' <summary>
    ''' Copia o nome de uma entidade da tabela 
    ''' </summary>
    ''' <param name="codigos">Recebe o valor digitado na caixa de texto e busca o nome da entidade ao lado.</param>
    Private Sub BuscarNomeEntidade(codigos As String)
        If codigos.Contains(";") Then
            lblProdutor.Text = "[MULTI SELEÇÃO]"
            txtProdutor.Text = codigos
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(codigos, "TBL_ENTIDADES", lblProdutor, txtProdutor, "DS_ENTIDADE", "CD_ENTIDADE", "", False)
        End If
        Variaveis.SelecionouRegistroPesquisa = False
    End Sub

    ''' <summary>
    ''' Da um clone nos ícones do menu principal
    ''' para o menu desse formulário.
    ''' OBSERVAÇÃO: alterações nos menus principais devem
    ''' ser feitos também aqui.
    ''' </summary>
    Private Sub CarregarIconesBotoes()
        ' Images are taken by position from the main form's list, so these indexes must follow any
        ' reordering of that list.
        bar_Menu.ImageList = frm_Principal.img_Menus
        btn_Ajuda.Image = frm_Principal.img_Menus.Images.Item(7)
        btn_Executar.Image = frm_Principal.img_Menus.Images.Item(20)
        btn_Sair.Image = frm_Principal.img_Menus.Images.Item(9)
        btn_Informacao.Image = frm_Principal.img_Menus.Images.Item(8)
    End Sub

    Private Sub ChamarFormularioPesquisaUnidadeProdutiva()
        Dim parametrosPesquisa As New ParametrosPesquisa
        parametrosPesquisa.tituloFormulario = "Pesquisa de Unidade Produtiva"

        ' The code column is listed first. The "Endereço" column is the only one given True in the
        ' third argument.
        parametrosPesquisa.AdicionarColunaGrid("Código", "CD_ID", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Descrição", "DS_DESCRICAO", False, 450, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Inscrição Produtor", "DS_INSCRICAOPRODUTOR", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("CEP", "DS_CEP", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Cidade", "CD_CIDADE", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        parametrosPesquisa.AdicionarColunaGrid("Endereço", "DS_ENDERECO", True, 250, True, True, DataGridViewContentAlignment.NotSet)

        parametrosPesquisa.tabelaPesquisa = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
        parametrosPesquisa.sqlPesquisa = "SELECT CD_ID, DS_DESCRICAO, DS_INSCRICAOPRODUTOR, DS_CEP, CD_CIDADE, DS_ENDERECO FROM TBL_CLIENTES_INSCRICOES_PRODUTOR "
        ' With multi-selection on, Codigos_Pesquisados may come back as a ';'-separated list,
        ' which BuscarNomeUnidadeProdutiva handles.
        parametrosPesquisa.habilitaMultSelecao = True

        Dim formPesquisa As New frmPesquisaPadraoPraticagem(parametrosPesquisa)
        ' The dialog is modal, so the caller's flag check runs only after it closes. It is
        ' disposed right away because the form is created fresh for each call.
        formPesquisa.ShowDialog()
        formPesquisa.Dispose()
    End Sub

    ''' <summary>
    ''' Procura o controle btn pelo nome do controle txt 
    ''' ativo e simula um click, assim chamando a pesquisa 
    ''' secundária correspondente.
    ''' </summary>
    Public Sub ChamarPesquisasSecundariosDigitacao()
        If TypeOf ActiveControl Is System.Windows.Forms.TextBox Then
            ' Relies on the naming convention that each txt box has a btn partner. For example,
            ' txtProdutor maps to btnProdutor, searched in all nested containers.
            Dim controlesEncontrados = Me.Controls.Find(ActiveControl.Name.Replace("txt", "btn"), True)

            If controlesEncontrados.Count > 0 Then
                ' The first match is cast to Button and clicked, which runs the same handler as a
                ' mouse click on it.
                Dim botao = CType(controlesEncontrados.First, System.Windows.Forms.Button)
                botao.PerformClick()
            End If

        End If

    End Sub


    Private Sub frmRelatorioContrato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Index 3 means no soy filter. Setting it raises SelectedIndexChanged, which also sets the
        ' result combo to 3 and disables it.
        cmb_Soja_Monsanto.SelectedIndex = 3
        cmb_Resultado_Teste.SelectedIndex = 3
        lbl_Outro_Recebedor.Text = ""
    End Sub

    ''' <summary>
    ''' One entity repository per form instance, used by the recipient lookup on validation.
    ''' </summary>
    Private ReadOnly _repositorioEntidade As New EntidadeRepositorio(RepositorioBaseEmpresarial.ObterInstancia)
    Private Sub btn_Outro_Recebedor_Click(sender As Object, e As EventArgs) Handles btn_Outro_Recebedor.Click
        Try
            ' Stores a composed caller name (the first 16 characters of the form name plus a
            ' suffix) before opening the entity search.
            Variaveis.frm_Nome = Mid(Me.Name, 1, 16) & "_Monsanto"
            Centra_Pesquisa(frm_PesqEntidades, Me.Name)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub cmb_Soja_Monsanto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Soja_Monsanto.SelectedIndexChanged
        Try
            ' Only soy index 2 enables the test-result choice, which then starts at index 0. Any
            ' other choice resets it to 3 (no filter) and locks it.
            If cmb_Soja_Monsanto.SelectedIndex = 2 Then
                cmb_Resultado_Teste.Enabled = True
                cmb_Resultado_Teste.SelectedIndex = 0
            Else
                cmb_Resultado_Teste.SelectedIndex = 3
                cmb_Resultado_Teste.Enabled = False
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Outro_Recebedor_Validated(sender As Object, e As EventArgs) Handles txt_Outro_Recebedor.Validated
        Dim codigo As Integer
        ' A non-integer text leaves the label unchanged. A valid code with no matching entity
        ' clears the label.
        If Integer.TryParse(txt_Outro_Recebedor.Text, codigo) Then
            Dim entidade = _repositorioEntidade.ObterEntidade(codigo)
            lbl_Outro_Recebedor.Text = If(entidade Is Nothing, "", entidade.Nome)
        End If
    End Sub
End Class
