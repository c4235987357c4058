Imports CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.Entities.Cereais.Enumeradores

''' <summary>
''' The weighing diary of one operation type (frm_Principal opens it for Depósito direto and for
''' Devolução): period, producer and product become the selection formula of the report, over the
''' tickets whose operation has that NR_TIPO_OPERACAO.
''' </summary>
Public Class frmRelatoriosDiarioPesagem

    ''' <summary>
    ''' Set once by the caller; it picks the report layout, the title suffix and the
    ''' NR_TIPO_OPERACAO filter.
    ''' </summary>
    Private ReadOnly _tipoOperacao As TipoOperacao

    Public Sub New(tipoOperacao As TipoOperacao)
        InitializeComponent()
        _tipoOperacao = tipoOperacao
        ' Any type other than Devolucao is titled Depósito Direto, and ChamarRelatorio likewise
        ' loads the deposit layout for it.
        Text &= If(tipoOperacao = TipoOperacao.Devolucao, " - Devolução", " - Depósito Direto")
        lblProdutor.Text = ""
        lblMaterial.Text = ""
        ' The default period is read from the main window's status bar: its first ten characters
        ' become the start date and up to 24 characters from the fourteenth on become the end
        ' date.
        txtDataInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
        txtDataFinal.Text = Mid(frm_Principal.st_Periodo.Text, 14, 24)
    End Sub

    Private Sub frmRelatoriosDiarioPesagem_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Both keys come from the user's key settings, so closing and printing follow whatever
        ' keys the user configured.
        If e.KeyCode = Variaveis.Cd_Sair Then
            Me.Close()
        ElseIf e.KeyCode = Variaveis.Cd_Imprimir Then
            ChamarRelatorio()
        End If
    End Sub

    Private Sub frmRelatoriosDiarioPesagem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        Enter_Tab(Me, e)
    End Sub

    Private Sub CamposData_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDataInicial.Validating, txtDataFinal.Validating
        ' Cancelling keeps the focus in the date box until ValidarDataTextBox accepts it.
        e.Cancel = Not FuncoesClientesInscricoesProdutor.ValidarDataTextBox(sender, False)
    End Sub

    ''' <summary>
    ''' The date boxes share the code boxes' filter, so Numeros alone decides which characters a
    ''' date may contain.
    ''' </summary>
    Private Sub CamposNumerico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtProdutor.KeyPress, txtMaterial.KeyPress, txtDataInicial.KeyPress, txtDataFinal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txtProdutor_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtProdutor.Validating
        ' Shows the producer's name from TBL_ENTIDADES; e.Cancel is never set, so an unknown code
        ' does not hold the focus.
        FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtProdutor.Text, "TBL_ENTIDADES", lblProdutor, txtProdutor, "DS_ENTIDADE", "CD_ENTIDADE", "", False)
    End Sub

    Private Sub txtMaterial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtMaterial.Validating
        FuncoesClientesInscricoesProdutor.BuscaNomePesquisaSecundaria(txtMaterial.Text, "TBL_MATERIAIS", lblMaterial, txtMaterial, "DS_MATERIAL", "CD_MATERIAL", "", False)
    End Sub

    Private Sub btnProdutor_Click(sender As Object, e As EventArgs) Handles btnProdutor.Click
        ' The shared flag is reset so only a pick made in this search counts, and frm_Nome tells
        ' the search screen which form opened it.
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
        ' Codigos_Pesquisados holds the chosen codes separated by ";", so a multiple pick leaves
        ' text that IsNumeric rejects and RetornarFormula adds no producer filter; the handler is
        ' called directly to fill the name label.
        If Variaveis.SelecionouRegistroPesquisa Then txtProdutor.Text = Variaveis.Codigos_Pesquisados : txtProdutor_Validating(sender, New System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub btnMaterial_Click(sender As Object, e As EventArgs) Handles btnMaterial.Click
        Variaveis.SelecionouRegistroPesquisa = False
        Variaveis.frm_Nome = Me.Name
        Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
        If Variaveis.SelecionouRegistroPesquisa Then txtMaterial.Text = Variaveis.Codigos_Pesquisados : txtMaterial_Validating(sender, New System.ComponentModel.CancelEventArgs)
    End Sub

    Private Sub btn_Executar_Click(sender As Object, e As EventArgs) Handles btn_Executar.Click
        ChamarRelatorio()
    End Sub

    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The selection formula: the operation type, the period (both days included) and, when filled,
    ''' the producer and the product.
    ''' </summary>
    Private Function RetornarFormula() As String
        ' ChamarRelatorio reaches this only after both boxes hold valid dates in order, so both
        ' conversions succeed here.
        Dim dataInicial As Date = CDate(txtDataInicial.Text)
        Dim dataFinal As Date = CDate(txtDataFinal.Text)
        ' CInt writes the enum's numeric value. Format wraps the quoted text around the date
        ' parts, giving Date(yyyy, M, d), and "in a to b" includes both ends. Date() drops
        ' DT_ENTRADA's time, so tickets from late on the last day still count.
        Dim formula As String = "{SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_TIPO_OPERACAO} = " & CInt(_tipoOperacao) &
            " AND Date({SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.DT_ENTRADA}) in " & Format(dataInicial, "'Date('yyyy, M, d')'") & " to " & Format(dataFinal, "'Date('yyyy, M, d')'")

        ' IsNumeric skips an empty box, so an empty producer or product leaves the report over all
        ' of them.
        If IsNumeric(txtProdutor.Text) Then formula &= " AND {SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_ENTIDADE} = " & CLng(txtProdutor.Text)
        If IsNumeric(txtMaterial.Text) Then formula &= " AND {SEL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_PRODUTO} = " & CLng(txtMaterial.Text)
        Return formula
    End Function

    Private Sub ChamarRelatorio()
        Try
            ' Each failed check marks its own field without stopping, so every problem is flagged
            ' before Verifica_ErrorProvider looks for any mark.
            If Not IsDate(txtDataInicial.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txtDataInicial, "Informe a Data Inicial.")
            If Not IsDate(txtDataFinal.Text) Then Provider_Erro(frm_Principal.ErrorProvider, txtDataFinal, "Informe a Data Final.")
            ' The order check runs only when both dates parse, and its mark goes on the start
            ' date.
            If IsDate(txtDataInicial.Text) AndAlso IsDate(txtDataFinal.Text) AndAlso CDate(txtDataFinal.Text) < CDate(txtDataInicial.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, txtDataInicial, "Data Final inferior a Data Inicial.")
            End If

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim nomeRelatorio = If(_tipoOperacao = TipoOperacao.Devolucao, "rel_Cereais_Diario_Pesagem_Devolucao.lay", "rel_Cereais_Diario_Pesagem_Deposito.lay")
            Dim relatorio As New ReportDocument
            ' The layout file is read from rpt\grafico beside the executable; a load failure ends
            ' in the catch below.
            relatorio.Load($"{My.Application.Info.DirectoryPath}\rpt\grafico\{nomeRelatorio}")
            ' Logs on with the connection's user and password and the report server and database
            ' names kept in Variaveis.
            relatorio.SetDatabaseLogon(ConexaoBd.User_DB, ConexaoBd.Senha_DB, Variaveis.Ds_ServerName_Relatorio, Variaveis.Ds_DatabaseName_Relatorio)
            relatorio.RecordSelectionFormula = RetornarFormula()
            ' Formula field values are formula text, so strings are wrapped in single quotes and a
            ' quote in the company name is doubled, turning D'Oeste into 'D''Oeste'.
            relatorio.DataDefinition.FormulaFields.Item("Nome_Empresa").Text = "'" & frm_Principal.st_Empresa.Text.Replace("'", "''") & "'"
            relatorio.DataDefinition.FormulaFields.Item("Titulo_Relatorio").Text = "'" & UCase(Me.Text) & "'"
            relatorio.DataDefinition.FormulaFields.Item("DT_INICIAL").Text = "'" & txtDataInicial.Text & "'"
            relatorio.DataDefinition.FormulaFields.Item("DT_FINAL").Text = "'" & txtDataFinal.Text & "'"

            UtilitariosRelatorio.ExibirRelatorio(relatorio, Me.Text)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

End Class
