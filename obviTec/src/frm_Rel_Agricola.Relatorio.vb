' Produces grain reports for the current user from the choices on this form: report type, layout,
' summary model, date range and print mode. Relatorio copies those choices into shared globals and
' then either passes a .lay file name to Centra_Relatorio or builds a Crystal Reports
' ReportDocument itself and hands it to ExibirRelatorio. Relatorio must fill Ds_Formula_Relatorio
' before either Criar function runs, because both copy it into the document. Get_Permissao_User
' reads this user's rights for the form and marks the title read-only when none of the write flags
' are set.
Imports ADODB
Imports cp = CrystalDecisions.CrystalReports.Engine
Imports Mivorio.Empresarial.Entities

Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level ADO recordset that holds this user's permission row for this form;
    ''' Get_Permissao_User opens it on CnBanco.
    ''' </summary>
    Private TbPermissoes As New Recordset
    ''' <summary>
    ''' Passed as the filter parameter of the entity balance report; it starts empty.
    ''' </summary>
    Dim FiltroMonsanto As String = String.Empty

    Public Sub New()

        ' Chamada necessária à designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Looks up the permission row for this form name and Codigo_Usuario and appends " - SOMENTE
    ''' LEITURA" to the caption when include, delete and alter are all False. Any failure is routed
    ''' to Trata_Erros with this method's name.
    ''' </summary>
    Private Function Get_Permissao_User() As Byte

        Try

            obviTec.frm_Principal.st_Status.Text = "Aguarde... Verificando Permissões de Acesso."
            Application.DoEvents()

            'Monta a tabela de permissões deste usuário p/ este form
            With TbPermissoes
                ' A client-side cursor loads the whole result set locally, so the fields can be
                ' read after Open without further server round trips.
                .ActiveConnection = CnBanco
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
            End With

            Dim Sql As String = "SELECT * " & _
            "FROM DBO.SEL_PESQUISA_PERMISSOES_USUARIOS " & _
            "WHERE (DS_NOMEFORM = '" & Me.Name & "') AND (CD_CODUSUARIO = " & Codigo_Usuario & ")"

            TbPermissoes.Open(Sql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

            Sql = String.Empty
            ' Only the first returned row is tested. With no matching row the recordset is at EOF
            ' and reading Fields raises an ADO error, which ends in the Catch below rather than in
            ' a read-only caption.
            If TbPermissoes.Fields("X_INCLUIR").Value = False And _
                TbPermissoes.Fields("X_EXCLUIR").Value = False And _
                TbPermissoes.Fields("X_ALTERAR").Value = False Then

                Me.Text = Me.Text & " - SOMENTE LEITURA"

            End If


        Catch ex As Exception

            Trata_Erros(ex.Message & _
            vbNewLine & "Natureza do Evento: " & _
            System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Function

    ''' <summary>
    ''' Takes the button icons from the main form's shared image list by fixed index, so changing
    ''' that list's order changes these icons.
    ''' </summary>
    Private Sub Carrega_Imagens()
        Try
            Me.bar_Menu.ImageList = frm_Principal.img_Menus
            Me.btn_Ajuda.Image = frm_Principal.img_Menus.Images(7)
            Me.btn_Executar.Image = frm_Principal.img_Menus.Images(20)
            Me.btn_Informacao.Image = frm_Principal.img_Menus.Images(8)
            Me.btn_Sair.Image = frm_Principal.img_Menus.Images(9)

        Catch ex As System.Exception

            ' Err.Description holds the same error as ex here and is shown to the user directly,
            ' without going through Trata_Erros.
            MsgBox(Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' Formats txt_Servicos as a number in the current culture's "Standard" form, which adds
    ''' thousands separators and two decimals; in pt-BR, "1234,5" becomes "1.234,50".
    ''' </summary>
    Private Sub Formata_Campos()
        Try

            frm_Principal.st_Status.Text = "Aguarde... Formatando Campos."
            Application.DoEvents()

            ' Non-numeric text is left untouched. Because Exit Sub skips the reset below, the
            ' status bar keeps the "Formatando" message.
            If IsNumeric(Me.txt_Servicos.Text) = False Then Exit Sub
            Me.txt_Servicos.Text = Format(Me.txt_Servicos.Text, "Standard")

            obviTec.frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception

            Trata_Erros(ex.Message & _
            vbNewLine & "Natureza do Evento: " & _
            System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Copies the period, summary model and print style into shared globals, then routes on report
    ''' type and layout. Each branch sets the selection formula and the frm_Chamou key before it
    ''' calls the report helper.
    ''' </summary>
    Private Sub Relatorio()
        Try
            obviTec.frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            frm_Principal.Dt_Inicial_Relatorios = Me.txt_DtInicial.Text
            frm_Principal.Dt_Final_Relatorios = Me.txt_DtFinal.Text
            ' Passes the selected index as a number (0 for the first model), not the item text.
            frm_Principal.X_Sintetico_Relatorios = cmb_Modelo.SelectedIndex

            ' Only the exact text "Gráfico" gives style 1; every other mode, including an empty
            ' combo, gives 2.
            If Me.cmb_Modo_Impressao.Text = "Gráfico" Then
                Imp_Estilo = 1
            Else
                Imp_Estilo = 2
            End If

            frm_Chamou_Relatorio = Me.Name
            Call Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Default filter on the current user. The Saldos/Entidade path does not set its own
            ' formula and relies on this one.
            Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario

            Select Case cmb_Relatorio.Text

                Case "Extrato - Produtor"

                    Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name & "_Extrato_Produtor"

                    Select Case Me.cmb_Layout.Text
                        Case "Layout 1"
                            ' Layout 1 skips Centra_Relatorio and builds the document here, so it
                            ' can set report parameters itself.
                            ChamarRelatorioSaldoProdutor()
                        Case "Layout 2"
                            Call Centra_Relatorio("rel_Cereais_Extrato_Produtor_Layout2.lay", "EXTRATO PRODUTOR.", "RELATÓRIO DE EXTRATO DE PRODUTOR LAYOUT 2", False)
                        Case "Descontos"
                            Call Centra_Relatorio("rel_Cereais_Extrato_Produtor_Descontos.lay", "EXTRATO PRODUTOR.", "RELATÓRIO DE EXTRATO DE PRODUTOR DESCONTOS", False)
                        Case "Produtividade"
                            Call Centra_Relatorio("rel_Cereais_Extrato_Produtor_Produtividade.lay", "EXTRATO PRODUTOR.", "RELATÓRIO DE EXTRATO DE PRODUTOR PRODUTIVIDADE", False)
                    End Select

                Case "Reporte Mensal"
                    Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name & "_ReporteMensal"
                    Select Case Me.cmb_Layout.Text

                        Case "Produtor"
                            Call Centra_Relatorio("rel_Cereais_Reporte_Mensal.lay", "REPORTE MENSAL.", "RELATÓRIO DE REPORTE MENSAL", False)

                    End Select

                Case "Diário de Pesagem"
                    Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name & "_Diario_Pesagem"

                    Select Case Me.cmb_Layout.Text

                        Case "Data"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Data.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR DATA", False)
                        Case "Produto"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Produto.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR PRODUTO", False)
                        Case "Produto - Classe"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Produto_Classe.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR PRODUTO - CLASSE", False)
                        Case "Área"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Area.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR ÁREA", False)
                        Case "Silo"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Silo.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR SILO", False)
                        Case "Variedade"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Variedade.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR VARIEDADE", False)
                        Case "Transportador"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Transportador.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR TRANSPORTADOR", False)
                        Case "Motorista"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Motorista.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR MOTORISTA", False)
                        Case "Operação"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Operacao.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR OPERAÇÃO", False)
                        Case "Lavoura"
                            Call Centra_Relatorio("rel_Cereais_Diario_Pessagem_Lavoura.lay", "DIÁRIO DE PESAGEM.", "DIÁRIO DE PESAGEM POR LAVOURA", False)
                    End Select

                ' Only the Produto layout sets frm_Chamou. Entidade goes straight to
                ' ChamarRelatorioSaldoEntidade with the default formula from above.
                Case "Saldos"

                    Select Case Me.cmb_Layout.Text

                        Case "Produto"
                            Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario
                            frm_Chamou = Me.Name & "_Diario_Pesagem_Data"
                            Call Centra_Relatorio("rel_Cereais_Saldos_Produto.lay", "SALDOS.", "AGRUPADO POR PRODUTO", False)

                        Case "Entidade"
                            Call ChamarRelatorioSaldoEntidade()


                    End Select

                Case "Movimentação de Produto"
                    Ds_Formula_Relatorio = "{TMP_CEREAIS_EXTRATO_PRODUTOR.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name & "_Movimentacao_Produto"
                    Call Centra_Relatorio("rel_Cereais_Movimentacao_Produto.lay", "MOVIMENTAÇÃO PRODUTO.", "AGRUPADO POR PRODUTO", False)

                Case "Contratos"
                    ' Contratos filters on a different table, so the default formula, which names
                    ' the producer-statement table, would not match its data.
                    Ds_Formula_Relatorio = "{SRE_TMP_CEREAIS_CONTRATOS.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name & "_Contratos"
                    Call Centra_Relatorio("rel_Cereais_Contratos.lay", "MOVIMENTAÇÃO CONTRATO.", "AGRUPADO POR CONTRATO", False)

            End Select

        Catch ex As Exception
            Trata_Erros(ex.Message & _
            vbNewLine & "Natureza do Evento: " & _
            System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the Layout 1 producer statement and logs it on to the report database. It sets the
    ''' period and user parameters, then the formula fields that print the company name, title,
    ''' dates and summary flag.
    ''' </summary>
    Private Function CriarRelatorioSaldoProdutor() As cp.ReportDocument
        Dim rpt As New cp.ReportDocument

        rpt.Load(ConfiguraCaminhoRelatorio("rel_Cereais_Extrato_Produtor.lay"))
        ' The logon is applied to the document's tables before parameters and formulas are set.
        rpt.SetDatabaseLogon(User_DB, Senha_DB, Ds_ServerName_Relatorio, Ds_DatabaseName_Relatorio)

        'Passa os parâmetros p/ o relatório
        rpt.SetParameterValue("dataInicial", Me.txt_DtInicial.Text)
        rpt.SetParameterValue("dataFinal", Me.txt_DtFinal.Text)
        rpt.SetParameterValue("codigoUsuario", Codigo_Usuario)

        rpt.DataDefinition.RecordSelectionFormula = Ds_Formula_Relatorio
        rpt.RecordSelectionFormula = Ds_Formula_Relatorio
        ' Crystal string literals are single-quoted, so embedded quotes in the company name are
        ' doubled; A'B becomes 'A''B'. The date texts below are quoted without this doubling.
        rpt.DataDefinition.FormulaFields.Item("Nome_Empresa").Text = "'" & obviTec.frm_Principal.st_Empresa.Text.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields.Item("Titulo_Relatorio").Text = "'RELATÓRIO DE EXTRATO DE PRODUTOR LAYOUT 1'"
        rpt.DataDefinition.FormulaFields.Item("DT_INICIAL").Text = "'" & Me.txt_DtInicial.Text & "'"
        rpt.DataDefinition.FormulaFields.Item("DT_FINAL").Text = "'" & Me.txt_DtFinal.Text & "'"
        ' Written without quotes, so the formula holds a number such as 0 or 1 and not a string.
        rpt.DataDefinition.FormulaFields.Item("X_SINTETICO").Text = cmb_Modelo.SelectedIndex.ToString

        Return rpt
    End Function

    ''' <summary>
    ''' Same steps as CriarRelatorioSaldoProdutor for the entity balance file and title, plus the
    ''' filter parameter taken from the form field.
    ''' </summary>
    Private Function CriarRelatorioSaldoEntidade() As cp.ReportDocument
        Dim rpt As New cp.ReportDocument

        rpt.Load(ConfiguraCaminhoRelatorio("rel_Cereais_Saldos_Entidade.lay"))
        rpt.SetDatabaseLogon(User_DB, Senha_DB, Ds_ServerName_Relatorio, Ds_DatabaseName_Relatorio)

        'Passa os parâmetros p/ o relatório
        rpt.SetParameterValue("dataInicial", Me.txt_DtInicial.Text)
        rpt.SetParameterValue("dataFinal", Me.txt_DtFinal.Text)
        rpt.SetParameterValue("codigoUsuario", Codigo_Usuario)
        rpt.SetParameterValue("filtroMonsanto", FiltroMonsanto)

        rpt.DataDefinition.RecordSelectionFormula = Ds_Formula_Relatorio
        rpt.RecordSelectionFormula = Ds_Formula_Relatorio
        rpt.DataDefinition.FormulaFields.Item("Nome_Empresa").Text = "'" & obviTec.frm_Principal.st_Empresa.Text.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields.Item("Titulo_Relatorio").Text = "'AGRUPADO POR ENTIDADE'"
        rpt.DataDefinition.FormulaFields.Item("DT_INICIAL").Text = "'" & Me.txt_DtInicial.Text & "'"
        rpt.DataDefinition.FormulaFields.Item("DT_FINAL").Text = "'" & Me.txt_DtFinal.Text & "'"
        rpt.DataDefinition.FormulaFields.Item("X_SINTETICO").Text = cmb_Modelo.SelectedIndex.ToString
        Return rpt
    End Function

    ''' <summary>
    ''' Connects the producer-statement builder to ExibirRelatorio, passing the caption for the
    ''' viewer.
    ''' </summary>
    Private Sub ChamarRelatorioSaldoProdutor()

        Dim cr = CriarRelatorioSaldoProdutor()

        Call ExibirRelatorio(cr, "EXTRATO PRODUTOR")
    End Sub

    Private Sub ChamarRelatorioSaldoEntidade()

        Dim cr = CriarRelatorioSaldoEntidade()

        Call ExibirRelatorio(cr, "Saldo AGRUPADO POR ENTIDADE")
    End Sub

    ''' <summary>
    ''' Resolves a report file under the application folder. rpt\Personalizado is checked before
    ''' rpt\grafico, so a custom copy with the same name wins. When neither folder has the file, no
    ''' Return runs and the function yields Nothing.
    ''' </summary>
    Private Function ConfiguraCaminhoRelatorio(Relatorio As String)
        If Len(Dir(String.Format("{0}\rpt\Personalizado\{1}", My.Application.Info.DirectoryPath, Relatorio), FileAttribute.Normal)) > 0 Then
            Return String.Format("{0}\rpt\Personalizado\{1}", My.Application.Info.DirectoryPath, Relatorio)
        ElseIf Len(Dir(String.Format("{0}\rpt\grafico\{1}", My.Application.Info.DirectoryPath, Relatorio), FileAttribute.Normal)) > 0 Then
            Return String.Format("{0}\rpt\grafico\{1}", My.Application.Info.DirectoryPath, Relatorio)
        End If

    End Function

    ''' <summary>
    ''' Selects the first layout for the four report types whose layouts Relatorio reads.
    ''' Movimentação de Produto and Contratos ignore cmb_Layout, so they are not listed.
    ''' </summary>
    Private Sub Configura_Layout_Combo_Relatorios()
        Try

            Select Case cmb_Relatorio.Text

                Case "Extrato - Produtor"
                    ' The Items.Count guard prevents setting SelectedIndex 0 on an empty combo,
                    ' which would throw.
                    If cmb_Layout.Items.Count > 0 Then Me.cmb_Layout.SelectedIndex = 0
                Case "Diário de Pesagem"
                    If cmb_Layout.Items.Count > 0 Then Me.cmb_Layout.SelectedIndex = 0
                Case "Saldos"
                    If cmb_Layout.Items.Count > 0 Then Me.cmb_Layout.SelectedIndex = 0
                Case "Reporte Mensal"
                    If cmb_Layout.Items.Count > 0 Then Me.cmb_Layout.SelectedIndex = 0
            End Select
        Catch ex As Exception

            Trata_Erros(ex.Message & _
            vbNewLine & "Natureza do Evento: " & _
            System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try
    End Sub

End Class
