' Shows grain contracts that match filters for emission date, product, producer, producer unit,
' contract type and status, and lets the user open or print them. The constructor configures the
' shared FormBase helper and then runs a first search with both dates set to today. Each search
' validates every filter field through its Validating handler and turns the fields into SQL
' clauses for ContratosRepositorio. The chosen contracts are then bound to the grid. The lookup
' buttons talk to the search dialogs through shared variables: frm_Nome, Codigo_Pesquisado and
' Codigos_Pesquisados are set or reset before each dialog opens and read after it closes.
Imports System.ComponentModel
Imports System.Text
Imports Mivorio.Empresarial.Entities.Cereais.Contratos.Consultas
Imports Mivorio.Empresarial.Repositorio.Cereais.Contratos
Imports Mivorio.FormBase
Imports Mivorio.Empresarial
Imports Mivorio.Empresarial.DBO

''' <summary>
''' Each filter text box holds one code or several codes separated by ';', and a label beside it
''' shows the matching name.
''' </summary>
Public Class FrmContratoRcvPendente
    Inherits Form

    ''' <summary>
    ''' Created in the constructor and used later for module info and for the FormLoaded check.
    ''' </summary>
    Private _formularioBase As FormBase
    ''' <summary>
    ''' The only data source for the grid, called once per search.
    ''' </summary>
    Private _contratosRepositorio As New ContratosRepositorio

    ''' <summary>
    ''' The order matters here. FormBase needs the form before the module settings and labels are
    ''' added, and InitializeBase runs after them. The dates are filled in before Pesquisar so that
    ''' the first search gets past date validation.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        _formularioBase = New FormBase(Me)
        CarregarIconeBotoes()

        _formularioBase.ModuloFormulario.FormName = Name
        _formularioBase.ModuloFormulario.Title = Text
        _formularioBase.ModuloFormulario.Tabela = "TBL_CEREAIS_CONTRATOS"
        _formularioBase.ModuloFormulario.View = ""

        _formularioBase.LabelsInformation.Add(lblProduto)
        _formularioBase.LabelsInformation.Add(lblProdutor)
        _formularioBase.LabelsInformation.Add(lblUnidadeProdutiva)

        _formularioBase.InitializeBase()

        txtDataInicial.Text = DateTime.Now.ToShortDateString
        txtDataFinal.Text = DateTime.Now.ToShortDateString

        Pesquisar()

    End Sub

    ''' <summary>
    ''' The buttons take icons by index from the main form's shared image list, so a change to that
    ''' list's order changes the icons here.
    ''' </summary>
    Private Sub CarregarIconeBotoes()
        bar_Menu.ImageList = frm_Principal.img_Menus

        btnPesquisar.Image = frm_Principal.img_Menus.Images(3)
        btnImprimir.Image = frm_Principal.img_Menus.Images(4)
        btnAjuda.Image = frm_Principal.img_Menus.Images(7)
        btnInformacao.Image = frm_Principal.img_Menus.Images(8)
        btnSair.Image = frm_Principal.img_Menus.Images(9)
    End Sub

    ''' <summary>
    ''' A key pressed with Shift held down is ignored. F5 opens the lookup for whichever text box
    ''' has focus.
    ''' </summary>
    Public Sub ExecutarAcaoTeclaAtalho(KeyCode As Keys, Shift As Boolean)

        If Not Shift Then
            Select Case KeyCode
                Case Cd_Pesquisar : Pesquisar()
                Case Cd_InfoTab : _formularioBase.InformacaoModulo()
                Case Cd_Sair : Close()
                Case Keys.F5 : ChamarPesquisasSecundariosDigitacao()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Finds the lookup button by naming convention: txtProduto becomes btnProduto. Find searches
    ''' nested containers too, and the control it finds must be a Button, or the cast throws.
    ''' </summary>
    Public Sub ChamarPesquisasSecundariosDigitacao()
        If TypeOf ActiveControl Is TextBox Then
            Dim button = Controls.Find(ActiveControl.Name.Replace("txt", "btn"), True)

            If button.Count > 0 Then
                DirectCast(button.First, Button).PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A ';' in the code field means several codes were chosen. In that case no single name can be
    ''' looked up, so the label gets fixed text.
    ''' </summary>
    Private Sub BuscarNome(ByRef campoCodigo As TextBox, ByRef campoNome As Label, nomeTabela As String,
                           campoPesquisa As String, campoPesquisaNome As String, Optional filtroAdicional As String = "")
        If campoCodigo.Text.Contains(";") Then
            campoNome.Text = "SELEÇÃO MULTIPLA"
        Else
            FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(campoCodigo.Text, nomeTabela, campoNome, campoCodigo, campoPesquisaNome, campoPesquisa, filtroAdicional, False)
        End If
    End Sub

    ''' <summary>
    ''' Normalises a ';' list into a SQL IN list. For example, "12;007" becomes "12, 7". CLng throws
    ''' on any piece that is not numeric, and also on an empty piece such as the one after a
    ''' trailing ';'.
    ''' </summary>
    Private Function ListaCodigos(texto As String) As String
        Return String.Join(", ", texto.Split(";"c).Select(Function(codigo) CLng(codigo).ToString()))
    End Function

    ''' <summary>
    ''' Units are limited to the producer in txtProdutor, which is why the button handler requires
    ''' that field to be filled first. Multiple selection is enabled, and the result is read from
    ''' codigoSelecionados once the dialog closes.
    ''' </summary>
    Private Function ChamarFormularioPesquisaUnidadeProdutiva() As String
        Dim config = New ParametrosPesquisa With {
                .tituloFormulario = "Pesquisa de Unidade Produtiva"
            }

        config.AdicionarColunaGrid("Código", "CD_ID", False, 160, True, False, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Descrição", "DS_DESCRICAO", False, 450, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Inscrição Produtor", "DS_INSCRICAOPRODUTOR", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("CEP", "DS_CEP", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Cidade", "CD_CIDADE", False, 160, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Endereço", "DS_ENDERECO", True, 250, True, True, DataGridViewContentAlignment.NotSet)

        config.tabelaPesquisa = "TBL_CLIENTES_INSCRICOES_PRODUTOR"
        config.sqlPesquisa = $"SELECT CD_ID, DS_DESCRICAO, DS_INSCRICAOPRODUTOR, DS_CEP, CD_CIDADE, DS_ENDERECO FROM TBL_CLIENTES_INSCRICOES_PRODUTOR "
        config.filtroSqlPesquisa = $"CD_ENTIDADE = {CLng(txtProdutor.Text)}"
        config.habilitaMultSelecao = True

        Dim pesquisaEntidade = New frmPesquisaPadraoPraticagem(config)
        pesquisaEntidade.ShowDialog()
        pesquisaEntidade.Dispose()

        Return pesquisaEntidade.codigoSelecionados
    End Function

    ''' <summary>
    ''' Returns nothing itself. The caller reads Codigo_Pesquisado, which is reset to 0 here so that
    ''' a value left from an earlier search cannot be taken for a selection.
    ''' </summary>
    Private Sub ChamarFormularioPesquisaProdutor()
        frm_Nome = Name
        Codigo_Pesquisado = 0

        Dim sqlPesquisa = New StringBuilder()

        sqlPesquisa.AppendLine("SELECT TBL_ENTIDADES.CD_ENTIDADE,")
        sqlPesquisa.AppendLine("       DS_ENTIDADE,")
        sqlPesquisa.AppendLine("       NR_CREA,")
        sqlPesquisa.AppendLine("       NR_CPFCNPJ")
        sqlPesquisa.AppendLine("FROM TBL_ENTIDADES")

        Dim config = New ParametrosPesquisa() With {
             .tituloFormulario = "Pesquisa Produtor"
            }

        config.AdicionarColunaGrid("Código", "CD_ENTIDADE", False, 80, True, False, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("Entidade", "DS_ENTIDADE", True, 200, True, True, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("CREA", "NR_CREA", False, 200, False, False, DataGridViewContentAlignment.NotSet)
        config.AdicionarColunaGrid("CPF/CNPJ", "NR_CPFCNPJ", False, 200, False, False, DataGridViewContentAlignment.NotSet)

        config.tabelaPesquisa = "TBL_ENTIDADES"
        ' Keeps rural producers whose branch list is empty or contains the current branch. Spaces
        ' are removed and the list is wrapped in ';' so that whole codes are compared. For
        ' example, branch 2 against "1; 12" tests ";1;12;" LIKE '%;2;%', which does not match.
        config.filtroSqlPesquisa = $"(X_PRODUTOR_RURAL = 1) AND (DS_FILIAL_ENTIDADE IS NULL OR DS_FILIAL_ENTIDADE LIKE '' OR (';' + REPLACE(DS_FILIAL_ENTIDADE, ' ', '') + ';') LIKE '%;{Variaveis.Codigo_Filial};%')"
        config.sqlPesquisa = sqlPesquisa.ToString()

        Dim pesquisaEntidade = New frmPesquisaPadraoPraticagem(config)
        pesquisaEntidade.ShowDialog()
        pesquisaEntidade.Dispose()
    End Sub

    ''' <summary>
    ''' Nothing is queried while any filter field has an error. Each search binds a new BindingList
    ''' and BindingSource, replacing what the grid showed before.
    ''' </summary>
    Private Sub Pesquisar()
        If Not FiltrosPesquisaValidos() Then
            MsgBox("Existem campos que não foram validados!", MsgBoxStyle.Exclamation)
            Return
        End If

        Dim listaContratosPendentes = New BindingList(Of ContratoPendente)(_contratosRepositorio.ObterContratosPendentes(ObterFiltrosPesquisa()))
        Dim bindingSource As New BindingSource(listaContratosPendentes, Nothing)

        dgvContratos.DataSource = bindingSource
    End Sub

    ''' <summary>
    ''' The Validating handlers are called directly with no event args. This sets name labels and
    ''' ErrorProvider marks even on fields the user never focused. The search goes ahead only when
    ''' Verifica_ErrorProvider returns False.
    ''' </summary>
    Private Function FiltrosPesquisaValidos() As Boolean
        CamposData_Validating(txtDataInicial, Nothing)
        CamposData_Validating(txtDataFinal, Nothing)
        txtProduto_Validating(txtProduto, Nothing)
        txtProdutor_Validating(txtProdutor, Nothing)
        txtUnidadeProdutiva_Validating(txtUnidadeProdutiva, Nothing)

        Return Not Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider)
    End Function

    ''' <summary>
    ''' Every clause starts with AND, so the returned text must follow an existing condition. Only
    ''' the start date's text decides whether the date range is added, but the end date is converted
    ''' too, and the "s" format gives the ISO sortable form yyyy-MM-ddTHH:mm:ss.
    ''' </summary>
    Private Function ObterFiltrosPesquisa() As String
        Dim filtros As New StringBuilder

        If Not txtDataInicial.Text = "" Then filtros.AppendLine($"AND TBL_CEREAIS_CONTRATOS.DT_EMISSAO BETWEEN '{CDate(txtDataInicial.Text).ToString("s")}' AND '{CDate(txtDataFinal.Text).ToString("s")}'")
        If Not txtProduto.Text = "" Then filtros.AppendLine($"AND TBL_CEREAIS_CONTRATOS.CD_MATERIAL IN ({ListaCodigos(txtProduto.Text)})")
        If Not txtProdutor.Text = "" Then filtros.AppendLine($"AND TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_ENTIDADE IN ({ListaCodigos(txtProdutor.Text)})")
        If Not txtUnidadeProdutiva.Text = "" Then filtros.AppendLine($"AND TBL_CLIENTES_INSCRICOES_PRODUTOR.CD_ID IN ({ListaCodigos(txtUnidadeProdutiva.Text)})")

        ' The contract type uses the combo index as stored, starting at 0. The status is shifted
        ' by one, so index 2 selects CD_STATUS = 3.
        filtros.AppendLine($"AND TBL_CEREAIS_CONTRATOS.NR_TIPO_CONTRATO = {cmbTipoContrato.SelectedIndex}")
        filtros.AppendLine($"AND TBL_CEREAIS_CONTRATOS.CD_STATUS = {cmbStatus.SelectedIndex + 1}")

        Return filtros.ToString()
    End Function

    Private Sub AbrirTelaContrato()
        ' Opens the contract of the current row, reading the column by its Name "Codigo".
        ' It is the default frm_Contratos, which frmMotivoCancelamento and the searches write into: its New (on first use)
        ' clears Codigo_Pesquisado, so the code is set after it; its Shown finds the contract. Disposed once closed.
        ' Open from the toolbar, it is closed first (asking to save an edit), so that the contract opens afresh;
        ' if it stays open (Cancel), it is left as it was and nothing opens.
        If frm_Contratos.Visible Then frm_Contratos.Close()
        If frm_Contratos.Visible Then Exit Sub
        frm_Contratos.WindowState = FormWindowState.Maximized
        Codigo_Pesquisado = CInt(dgvContratos.CurrentRow.Cells("Codigo").Value)
        frm_Contratos.ShowDialog()
        frm_Contratos.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the report with the current selection and shows it under the fixed title.
    ''' </summary>
    Private Sub ChamarRelatorio()
        Dim crNotasFisciais = CriarRelatorio()

        UtilitariosRelatorio.ExibirRelatorio(crNotasFisciais, "Relatório de contratos Rcv")
    End Sub

    ''' <summary>
    ''' Loads the layout file from the rpt\grafico folder under the application directory and logs
    ''' on with the report server settings.
    ''' </summary>
    Private Function CriarRelatorio() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim reportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument

        reportDocument.Load($"{My.Application.Info.DirectoryPath}\rpt\grafico\rel_contratos_rcv_pendentes.lay")
        reportDocument.SetDatabaseLogon(User_DB, Senha_DB, Ds_ServerName_Relatorio, Ds_DatabaseName_Relatorio)
        ' Only the selected grid rows are printed, not every row. For example, selected rows with
        ' codes 5 and 9 give "SEL_CEREAIS_CONTRATOS.CD_CONTRATO in (5,9)".
        reportDocument.SetParameterValue("filtros", $"SEL_CEREAIS_CONTRATOS.CD_CONTRATO in ({String.Join(",", dgvContratos.SelectedRows.OfType(Of DataGridViewRow).Select(Function(x) x.Cells("Codigo").Value))})")
        ' The company name comes from a query keyed by the current company code.
        reportDocument.SetParameterValue("NomeEmpresa", RepositorioBaseEmpresarial.ObterInstancia.BuscarPorQuery(Of String)($"SELECT DS_EMPRESA FROM  TBL_EMPRESAS WHERE CD_EMPRESA = {Variaveis.Codigo_Empresa}"))
        reportDocument.SetParameterValue("TituloRelatorio", "Relatório de contratos Rcv")

        Return reportDocument
    End Function

    Private Sub dgvContratos_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvContratos.CellDoubleClick
        Try
            ' With an empty grid there is no current row to open.
            If dgvContratos.Rows.Count = 0 Then Exit Sub

            AbrirTelaContrato()
        Catch ex As Exception
            ' Errors are reported together with the name of the handler where they happened, and
            ' they do not leave the event.
            Trata_Erros(ex.Message & vbNewLine &
                            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub FrmContratoRcvPendente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape closes the form, and the key is marked handled so it goes no further.
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            e.Handled = True
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Needs a producer, because the unit search filters on txtProdutor's code.
    ''' </summary>
    Private Sub btnUnidadeProdutiva_Click(sender As Object, e As EventArgs) Handles btnUnidadeProdutiva.Click
        Try
            If txtProdutor.Text = "" Then
                MsgBox("Necessário informar o campo Produtor!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            frm_Nome = Name
            Codigo_Pesquisado = 0

            Dim localiza As String = ChamarFormularioPesquisaUnidadeProdutiva()
            ' An empty string means nothing was chosen, and the field keeps its previous value.
            If Not localiza = "" Then
                txtUnidadeProdutiva.Text = localiza
                BuscarNome(txtUnidadeProdutiva, lblUnidadeProdutiva, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "CD_ID", "DS_DESCRICAO")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Material search returns its result in Codigos_Pesquisados, a string that may hold several
    ''' ';' codes. The name lookup excludes services with X_SERVICO = 0.
    ''' </summary>
    Private Sub btnProduto_Click(sender As Object, e As EventArgs) Handles btnProduto.Click
        Try
            frm_Nome = Name
            Centra_Pesquisa(frm_PesqMateriais, "")

            If Not Codigos_Pesquisados = "" Then
                txtProduto.Text = Codigos_Pesquisados
                BuscarNome(txtProduto, lblProduto, "TBL_MATERIAIS", "CD_MATERIAL", "DS_MATERIAL", "X_SERVICO = 0")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnProdutor_Click(sender As Object, e As EventArgs) Handles btnProdutor.Click
        Try
            ChamarFormularioPesquisaProdutor()

            ' A value still at 0 after the reset in ChamarFormularioPesquisaProdutor means no
            ' producer was chosen.
            If Codigo_Pesquisado > 0 Then
                txtProdutor.Text = Codigo_Pesquisado
                BuscarNome(txtProdutor, lblProdutor, "TBL_ENTIDADES", "CD_ENTIDADE", "DS_ENTIDADE", "X_PRODUTOR_RURAL = 1")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                       "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        Try
            Pesquisar()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                        "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Try
            ' Printing an empty grid is skipped.
            If dgvContratos.Rows.Count = 0 Then Exit Sub

            ChamarRelatorio()
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine &
                      "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub btnInformacao_Click(sender As Object, e As EventArgs) Handles btnInformacao.Click
        _formularioBase.InformacaoModulo()
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Close()
    End Sub

    ''' <summary>
    ''' Key codes are passed to the same shortcut table that ExecutarAcaoTeclaAtalho uses.
    ''' </summary>
    Private Sub FrmContratoRcvPendente_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ExecutarAcaoTeclaAtalho(e.KeyCode, e.Shift)
    End Sub

    Private Sub txtProduto_Validating(sender As Object, e As CancelEventArgs) Handles txtProduto.Validating
        BuscarNome(txtProduto, lblProduto, "TBL_MATERIAIS", "CD_MATERIAL", "DS_MATERIAL", "X_SERVICO = 0")
    End Sub

    ''' <summary>
    ''' Units belong to a producer, so clearing the producer also clears the unit code and its name.
    ''' </summary>
    Private Sub txtProdutor_Validating(sender As Object, e As CancelEventArgs) Handles txtProdutor.Validating
        BuscarNome(txtProdutor, lblProdutor, "TBL_ENTIDADES", "CD_ENTIDADE", "DS_ENTIDADE", "X_PRODUTOR_RURAL = 1")

        If txtProdutor.Text = "" Then
            lblUnidadeProdutiva.Text = ""
            txtUnidadeProdutiva.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both date fields, and it checks whichever text box raised the event.
    ''' </summary>
    Private Sub CamposData_Validating(sender As Object, e As CancelEventArgs) Handles txtDataInicial.Validating, txtDataFinal.Validating
        FuncoesClientesInscricoesProdutor.ValidarDataTextBox(sender, True)
    End Sub

    Private Sub txtUnidadeProdutiva_Validating(sender As Object, e As CancelEventArgs) Handles txtUnidadeProdutiva.Validating
        BuscarNome(txtUnidadeProdutiva, lblUnidadeProdutiva, "TBL_CLIENTES_INSCRICOES_PRODUTOR", "CD_ID", "DS_DESCRICAO")
    End Sub

    ''' <summary>
    ''' Changing the contract type filter runs a new search, but only once FormLoaded is true. Index
    ''' changes made before that do not query.
    ''' </summary>
    Private Sub cmbTipoContrato_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoContrato.SelectedIndexChanged
        If _formularioBase.FormLoaded Then
            Try
                Pesquisar()
            Catch ex As Exception
                Trata_Erros(ex.Message & vbNewLine &
                            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the type combo, re-searching with the new status when its index changes after
    ''' loading.
    ''' </summary>
    Private Sub cmbStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStatus.SelectedIndexChanged
        If _formularioBase.FormLoaded Then
            Try
                Pesquisar()
            Catch ex As Exception
                Trata_Erros(ex.Message & vbNewLine &
                            "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
            End Try
        End If
    End Sub
End Class
