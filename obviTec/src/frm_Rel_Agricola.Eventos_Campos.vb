Imports System.ComponentModel
Imports ADODB
Imports Mivorio.Empresarial.BD

Partial Public Class frm_Rel_Agricola
    Inherits System.Windows.Forms.Form

#Region "Tela"

    ''' <summary>
    ''' The form closes only for the configured exit key pressed without Shift. btn_Sair_Click sends
    ''' that same key, so both ways of leaving the form end here.
    ''' </summary>
    Private Sub frm_Rel_Agricola_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Cd_Sair And e.Shift = 0 Then
                e.Handled = False
                Me.Close()
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Enter_Tab receives every character typed on the form, whichever control has focus.
    ''' </summary>
    Private Sub frm_Rel_Agricola_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Enter_Tab(Me, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Load order: a fresh BancoContexto, then the permission lookup (which may mark the title
    ''' read-only), the toolbar images, then the shared form configuration. Only after that are the
    ''' field defaults written, so they come last.
    ''' </summary>
    Private Sub frm_Rel_Agricola_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            _contexto = New BancoContexto
            Get_Permissao_User()
            Carrega_Imagens()
            Carrega_Configuracoes_Formulario(Me)

            ' The main form's period text is cut by position. Characters 1 to 10 become the start
            ' date, and up to 24 characters from position 14 become the end date, so positions 11
            ' to 13 are skipped. This fits a period written as two 10-character dates with a
            ' 3-character separator.
            Me.txt_DtInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
            Me.txt_DtFinal.Text = Mid(frm_Principal.st_Periodo.Text, 14, 24)
            ' The default status list goes through Lista_Codigos in Pesagem_Diaria. Because it is
            ' not numeric, txt_Status_Validating clears its label instead of looking it up.
            Me.txt_Status.Text = "2;5"
            ' With index 3 the Monsanto filter in Extrato_Produtor adds no soybean-number clause.
            ' Only a test-result clause can be added, and only when that combo has index 0 to 2.
            cmb_Soja_Monsanto.SelectedIndex = 3
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The exit key is sent as a keystroke, in braces as SendKeys expects for a named key. Closing
    ''' then takes the same path as the keyboard shortcut in frm_Rel_Agricola_KeyDown.
    ''' </summary>
    Private Sub btn_Sair_Click(sender As Object, e As EventArgs) Handles btn_Sair.Click
        Try
            SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reporte Mensal and Saldos go through Extrato_Produtor so that FiltroMonsanto is rebuilt
    ''' before the data is generated. All the report routines in this file end in Pesagem_Diaria.
    ''' Text matching no case does nothing.
    ''' </summary>
    Private Sub btn_Executar_Click(sender As Object, e As EventArgs) Handles btn_Executar.Click
        Try
            Select Case cmb_Relatorio.Text
                Case "Extrato - Produtor"
                    Extrato_Produtor()
                Case "Reporte Mensal"
                    Extrato_Produtor()
                Case "Diário de Pesagem"
                    Pesagem_Diaria()
                Case "Saldos"
                    Extrato_Produtor()
                Case "Movimentação de Produto"
                    MovimentacaodeProduto()
                Case "Contratos"
                    Contratos()
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The first layout is selected before the filters are configured for the chosen report.
    ''' </summary>
    Private Sub cmb_Relatorio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Relatorio.SelectedIndexChanged
        Call Configura_Layout_Combo_Relatorios()
        Call Configura_Filtros()
    End Sub

#End Region

#Region "Movimento"

    ''' <summary>
    ''' The producer statement and the balances: the producer is required for the statement, and
    ''' the Monsanto choices go to the report as its filtroMonsanto parameter.
    ''' </summary>
    Private Sub Extrato_Produtor()
        ' The missing producer is only recorded on the error provider and execution continues. The
        ' Verifica_ErrorProvider check in Pesagem_Diaria is the next step that looks at the form's
        ' errors.
        If cmb_Relatorio.Text = "Extrato - Produtor" AndAlso Trim(txt_Entidade.Text) = "" Then
            Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
        End If

        ' The filter is rebuilt from empty on each run, so clauses from an earlier run never
        ' accumulate. CriarRelatorioSaldoEntidade passes it to the report as the filtroMonsanto
        ' parameter.
        FiltroMonsanto = ""
        ' Index 0 keeps only entries with neither a soybean number nor a test result. Index -1
        ' (nothing selected) adds no clause at all.
        If cmb_Soja_Monsanto.SelectedIndex = 0 Then
            FiltroMonsanto &= " AND (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_MONSANTO_SOJA IS NULL AND TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.X_MONSANTO_RESULTADO_TESTE IS NULL)"
        ElseIf cmb_Soja_Monsanto.SelectedIndex > 0 Then
            ' The combo index is used directly as the stored value. For example, index 2 adds
            ' NR_MONSANTO_SOJA = 2, while index 3 adds nothing here.
            If cmb_Soja_Monsanto.SelectedIndex < 3 Then FiltroMonsanto &= " AND (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.NR_MONSANTO_SOJA = " & cmb_Soja_Monsanto.SelectedIndex & ")"
            ' The test-result combo adds its index (0, 1 or 2) as the expected value. Any other
            ' index, including -1, leaves the test result unfiltered.
            If cmb_Resultado_Teste.SelectedIndex >= 0 And cmb_Resultado_Teste.SelectedIndex < 3 Then FiltroMonsanto &= " AND (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.X_MONSANTO_RESULTADO_TESTE = " & cmb_Resultado_Teste.SelectedIndex & ")"
        End If
        ' The other-receiver code is added only when the text is numeric. Blank or non-numeric
        ' text leaves this clause out.
        If IsNumeric(txt_Outro_Recebedor.Text) Then
            FiltroMonsanto &= " AND (TBL_CEREAIS_MOVIMENTO_ENTRADA_SAIDA.CD_MONSANTO_OUTRO_RECEBEDOR = " & txt_Outro_Recebedor.Text & ")"
        End If

        Call Pesagem_Diaria()
    End Sub

    ''' <summary>
    ''' The product movement report reuses the same data generation. Relatorio later picks the
    ''' movement layout from cmb_Relatorio. FiltroMonsanto is not touched here, so it keeps whatever
    ''' the last Extrato_Produtor run left in it.
    ''' </summary>
    Private Sub MovimentacaodeProduto()
        Call Pesagem_Diaria()
    End Sub

    ''' <summary>
    ''' Same flow as Contratos, over SRE_CEREAIS_EXTRATO_PRODUTOR into TMP_CEREAIS_EXTRATO_PRODUTOR,
    ''' the table the weighing diary, statement, balance and movement reports read.
    ''' </summary>
    Private Sub Pesagem_Diaria()
        Try
            ' DoEvents lets the status bar repaint before the database work blocks the UI thread.
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            If Not IsDate(txt_DtInicial.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")
            End If

            If Not IsDate(txt_DtFinal.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")
            End If

            ' The order check runs only when both texts are dates. When the order is valid, the
            ' error on the start date is cleared, which removes an earlier "Data Final inferior"
            ' message.
            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then
                If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final inferior a Data Inicial.")
                Else
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "")
                End If
            End If

            ' Any error still on the form, including the producer check from Extrato_Produtor,
            ' stops the run here. This happens before the temporary table is deleted or filled.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' The first condition always holds for real entries. It gives every later clause a
            ' base to attach to with " AND ".
            Dim Filtro As String = "(CD_LANCAMENTO > 0)"

            ' Both dates are written as year-month-day text, so the server does not depend on the
            ' user's date format. BETWEEN includes both bounds.
            Filtro = Filtro & " AND " &
                    "(DT_ENTRADA BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND " &
                    "CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"

            ' Each non-blank box narrows the source view on its own column. Lista_Codigos turns
            ' the box text into what follows "CD_... = ".
            If Trim(txt_Filial.Text) <> "" Then Filtro = Filtro & " AND (CD_FILIAL = " & Lista_Codigos(txt_Filial.Text, "CD_FILIAL") & ")"
            If Trim(txt_Empresa.Text) <> "" Then Filtro = Filtro & " AND (CD_EMPRESA = " & Lista_Codigos(txt_Empresa.Text, "CD_EMPRESA") & ")"
            If Trim(txt_Produto.Text) <> "" Then Filtro = Filtro & " AND (CD_PRODUTO = " & Lista_Codigos(txt_Produto.Text, "CD_PRODUTO") & ")"
            If Trim(txt_SubGrupo.Text) <> "" Then Filtro = Filtro & " AND (CD_SUBGRUPO = " & Lista_Codigos(txt_SubGrupo.Text, "CD_SUBGRUPO") & ")"
            If Trim(txt_Entidade.Text) <> "" Then Filtro = Filtro & " AND (CD_ENTIDADE = " & Lista_Codigos(txt_Entidade.Text, "CD_ENTIDADE") & ")"
            If Trim(txt_Operacao.Text) <> "" Then Filtro = Filtro & " AND (CD_OPERACAO = " & Lista_Codigos(txt_Operacao.Text, "CD_OPERACAO") & ")"
            If Trim(txt_Status.Text) <> "" Then Filtro = Filtro & " AND (CD_STATUS = " & Lista_Codigos(txt_Status.Text, "CD_STATUS") & ")"
            If Trim(txt_Classe.Text) <> "" Then Filtro = Filtro & " AND (CD_CLASSE = " & Lista_Codigos(txt_Classe.Text, "CD_CLASSE") & ")"
            ' A decimal comma is replaced by a point so the value is a valid SQL number. For
            ' example, "1,5" becomes 1.5.
            If IsNumeric(txt_Servicos.Text) Then Filtro = Filtro & " AND (NR_SERVICO = " & Replace(txt_Servicos.Text, ",", ".") & ")"
            If Trim(txt_Safra.Text) <> "" Then Filtro = Filtro & " AND (CD_SAFRA = " & Lista_Codigos(txt_Safra.Text, "CD_SAFRA") & ")"
            If Trim(txt_Area.Text) <> "" Then Filtro = Filtro & " AND (CD_AREA = " & Lista_Codigos(txt_Area.Text, "CD_AREA") & ")"
            ' The carrier code is converted with CLng, so a single numeric code is used here
            ' rather than a code list.
            If IsNumeric(txt_Transportador.Text) Then Filtro = Filtro & " AND (CD_TRANSPORTADOR = " & CLng(txt_Transportador.Text) & ")"
            If Trim(txt_Variedade.Text) <> "" Then Filtro = Filtro & " AND (CD_VARIEDADE = " & Lista_Codigos(txt_Variedade.Text, "CD_VARIEDADE") & ")"
            If Trim(txt_Lavoura.Text) <> "" Then Filtro = Filtro & " AND (CD_LAVOURA = " & Lista_Codigos(txt_Lavoura.Text, "CD_LAVOURA") & ")"
            If Trim(txtSilo.Text) <> "" Then Filtro = Filtro & " AND (CD_SILO = " & Lista_Codigos(txtSilo.Text, "CD_SILO") & ")"

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ' Only the current user's rows are removed. This lets other users' generated data in
            ' the same table survive, and each run starts with no leftover rows of its own.
            CnBanco.Execute("DELETE FROM DBO.TMP_CEREAIS_EXTRATO_PRODUTOR WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Gerando Movimento Diário."
            Application.DoEvents()

            ' Columns are matched by position, not by name. The user code is inserted as a
            ' literal. NR_IE_ENTIDADE lands in NR_INSCRICAO, NR_CPFCNPJ_ENTIDADE in
            ' NR_CPFCNPJ_PRODUTOR, and VL_ROYALTIE in VL_ROYLATIE. Reordering either list shifts
            ' values into the wrong columns.
            CnBanco.Execute("INSERT INTO DBO.TMP_CEREAIS_EXTRATO_PRODUTOR (CD_LANCAMENTO, CD_USUARIO, CD_PRODUTO, CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, NR_INDICE, NR_INSCRICAO, NR_CPFCNPJ_PRODUTOR, DS_RENDIMENTO, DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYLATIE, VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA)" &
                            "SELECT CD_LANCAMENTO, " & Codigo_Usuario & ", CD_PRODUTO, CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, NR_INDICE, NR_IE_ENTIDADE, NR_CPFCNPJ_ENTIDADE, DS_RENDIMENTO, DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYALTIE, VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA FROM DBO.SRE_CEREAIS_EXTRATO_PRODUTOR WHERE (" & Filtro & ")")

            Filtro = String.Empty

            ' When no rows were generated for this user, no report is opened, and the status bar
            ' keeps the "Gerando Movimento Diário" message.
            If Not Busca_RecordCount("TMP_CEREAIS_EXTRATO_PRODUTOR", "CD_USUARIO = " & Codigo_Usuario) Then
                Exit Sub
            End If

            ' Relatorio reads the report and layout combos and filters the printed data by the
            ' same user code that was inserted above.
            Call Relatorio()

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Call Procedures.Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Datas"

    Private Sub txt_DtInicial_GotFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.GotFocus
        ComFocus(txt_DtInicial, "Data Inicial.", 0)
    End Sub

    Private Sub txt_DtInicial_LostFocus(sender As Object, e As EventArgs) Handles txt_DtInicial.LostFocus
        SemFocus(txt_DtInicial, 1)
    End Sub

    ''' <summary>
    ''' Numeros maps each typed character code, and its result replaces the keystroke before it
    ''' reaches the box.
    ''' </summary>
    Private Sub txt_DtInicial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtInicial.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An empty box records a required-field error but does not cancel. Text made only of spaces
    ''' matches neither branch and changes nothing. A failed Format_Data cancels validation, which
    ''' keeps focus on the box.
    ''' </summary>
    Private Sub txt_DtInicial_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtInicial.Validating
        Try
            If txt_DtInicial.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "A Data Inicial é Obrigatório.")
            ElseIf Trim(txt_DtInicial.Text) <> "" Then
                If Not Format_Data(txt_DtInicial, txt_DtInicial.Text) Then e.Cancel = True
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_DtFinal_GotFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.GotFocus
        ComFocus(txt_DtFinal, "Data Final.", 0)
    End Sub

    Private Sub txt_DtFinal_LostFocus(sender As Object, e As EventArgs) Handles txt_DtFinal.LostFocus
        SemFocus(txt_DtFinal, 1)
    End Sub

    Private Sub txt_DtFinal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtFinal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same rules as the start date: empty records an error, and a failed Format_Data keeps focus
    ''' here.
    ''' </summary>
    Private Sub txt_DtFinal_Validating(sender As Object, e As CancelEventArgs) Handles txt_DtFinal.Validating
        Try
            If txt_DtFinal.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "A Data Final é Obrigatório.")
            ElseIf Trim(txt_DtFinal.Text) <> "" Then
                If Not Format_Data(txt_DtFinal, txt_DtFinal.Text) Then e.Cancel = True
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Empresa / Filial / Sub-Grupo / Entidade / Produto"

    Private Sub txt_Empresa_GotFocus(sender As Object, e As EventArgs) Handles txt_Empresa.GotFocus
        ComFocus(txt_Empresa, "Código da Empresa.", 1)
    End Sub

    Private Sub txt_Empresa_LostFocus(sender As Object, e As EventArgs) Handles txt_Empresa.LostFocus
        SemFocus(txt_Empresa, 1)
    End Sub

    Private Sub txt_Empresa_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Empresa.KeyPress
        ' NumerosP filters the code boxes, while the date and operation boxes use Numeros.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Empresa_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Empresa.KeyDown
        Try
            ' The search key opens the same lookup as the button next to the box.
            If e.KeyCode = Cd_Campo_Pesq Then btn_Empresa_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Empresa_Validating(sender As Object, e As CancelEventArgs) Handles txt_Empresa.Validating
        ' No complement is used, so any company code that exists is accepted.
        Valida_Codigo(txt_Empresa, lbl_Empresa, "SELECT DS_EMPRESA FROM DBO.TBL_EMPRESAS WHERE CD_EMPRESA = ", "", "Nenhuma Empresa com este Código.", e)
    End Sub

    Private Sub btn_Empresa_Click(sender As Object, e As EventArgs) Handles btn_Empresa.Click
        Try
            ' "frm_Rel_Agricola" is exactly 16 characters, so frm_Nome receives the whole form
            ' name. The lookup form can use it to know which screen called it.
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqEmpresa, "frm_Empresa")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Filial_GotFocus(sender As Object, e As EventArgs) Handles txt_Filial.GotFocus
        ComFocus(txt_Filial, "Código da Filial.", 1)
    End Sub

    Private Sub txt_Filial_LostFocus(sender As Object, e As EventArgs) Handles txt_Filial.LostFocus
        SemFocus(txt_Filial, 1)
    End Sub

    Private Sub txt_Filial_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Filial.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Filial_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Filial.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Filial_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Filial_Validating(sender As Object, e As CancelEventArgs) Handles txt_Filial.Validating
        ' The branch must exist under Codigo_Empresa, the current company, not under the company
        ' typed in txt_Empresa.
        Valida_Codigo(txt_Filial, lbl_Filial, "SELECT DS_FILIAL FROM DBO.TBL_EMPRESAS_FILIAIS WHERE CD_FILIAL = ", " AND CD_EMPRESA = " & Codigo_Empresa, "Nenhuma Filial com este Código", e)
    End Sub

    Private Sub btn_Filial_Click(sender As Object, e As EventArgs) Handles btn_Filial.Click
        Try
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqFilial, "frm_Filial")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_SubGrupo_GotFocus(sender As Object, e As EventArgs) Handles txt_SubGrupo.GotFocus
        ComFocus(txt_SubGrupo, "Código do Sub-Grupo.", 1)
    End Sub

    Private Sub txt_SubGrupo_LostFocus(sender As Object, e As EventArgs) Handles txt_SubGrupo.LostFocus
        SemFocus(txt_SubGrupo, 1)
    End Sub

    Private Sub txt_SubGrupo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_SubGrupo.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_SubGrupo_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_SubGrupo.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_SubGrupo_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_SubGrupo_Validating(sender As Object, e As CancelEventArgs) Handles txt_SubGrupo.Validating
        Valida_Codigo(txt_SubGrupo, lbl_SubGrupo, "SELECT DS_SUBGRUPO FROM DBO.TBL_MATERIAIS_SUBGRUPO WHERE CD_SUBGRUPO = ", "", "Nenhum Sub-Grupo com este Código.", e)
    End Sub

    Private Sub btn_SubGrupo_Click(sender As Object, e As EventArgs) Handles btn_SubGrupo.Click
        Try
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqMateriais_SubGrupo, "frm_Materiais_SubGrupo")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Entidade_GotFocus(sender As Object, e As EventArgs) Handles txt_Entidade.GotFocus
        ComFocus(txt_Entidade, "Código da Entidade.", 1)
    End Sub

    Private Sub txt_Entidade_LostFocus(sender As Object, e As EventArgs) Handles txt_Entidade.LostFocus
        SemFocus(txt_Entidade, 1)
    End Sub

    Private Sub txt_Entidade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Entidade.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Entidade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Entidade.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Entidade_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Entidade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Entidade.Validating
        ' For the producer statement a blank producer is an error. The label is cleared and the
        ' database lookup is skipped. For other reports a blank box just clears the label in
        ' Valida_Codigo.
        If cmb_Relatorio.Text = "Extrato - Produtor" AndAlso Trim(txt_Entidade.Text) = "" Then
            Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "Código do Produtor é Obrigatório.")
            lbl_Entidade.Text = ""
            Exit Sub
        End If
        Valida_Codigo(txt_Entidade, lbl_Entidade, "SELECT DS_ENTIDADE FROM DBO.TBL_ENTIDADES WHERE CD_ENTIDADE = ", "", "Nenhum Registro com este Código.", e)
    End Sub

    Private Sub btn_Entidade_Click(sender As Object, e As EventArgs) Handles btn_Entidade.Click
        Try
            ' The "_Produtor" suffix gives the entity lookup a caller name different from the
            ' plain form name used by the other lookups.
            frm_Nome = Mid(Me.Name, 1, 16) & "_Produtor"
            Centra_Pesquisa(frm_PesqEntidades, "frm_Clientes")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Produto_GotFocus(sender As Object, e As EventArgs) Handles txt_Produto.GotFocus
        ComFocus(txt_Produto, "Código do Produto.", 1)
    End Sub

    Private Sub txt_Produto_LostFocus(sender As Object, e As EventArgs) Handles txt_Produto.LostFocus
        SemFocus(txt_Produto, 1)
    End Sub

    Private Sub txt_Produto_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Produto.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then btn_Produto_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txt_Produto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Produto.KeyPress
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Produto_Validating(sender As Object, e As CancelEventArgs) Handles txt_Produto.Validating
        Valida_Codigo(txt_Produto, lbl_Produto, "SELECT DS_MATERIAL FROM DBO.SEL_MATERIAIS WHERE CD_MATERIAL = ", "", "Nenhum Produto com este Código.", e)
    End Sub

    Private Sub btn_Produto_Click(sender As Object, e As EventArgs) Handles btn_Produto.Click
        Try
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqMateriais, "frm_Materiais")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The code lookup the company, branch, sub-group, entity and product boxes share: a single
    ''' numeric code must exist (its description goes to the label), anything else clears the label.
    ''' </summary>
    Private Sub Valida_Codigo(Campo As TextBox, Descricao As Label, Sql As String, Complemento As String, Mensagem As String, e As CancelEventArgs)
        Try
            ' When the box holds the same text as txt_DescCampo, the box is left as is and neither
            ' the label nor the error provider is touched.
            If Campo.Text = txt_DescCampo Then Exit Sub

            ' Only a single numeric code is looked up. A list such as "2;5" is not numeric, so its
            ' label is cleared and any earlier error is removed.
            If IsNumeric(Campo.Text) Then
                Dim rst As New ADODB.Recordset
                With rst
                    .ActiveConnection = CnBanco
                    ' A client-side cursor makes RecordCount the real row count, which the
                    ' existence check below relies on.
                    .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' CLng turns the text into a whole number before it is appended, and
                    ' Complemento follows it. For example, "12" with the branch complement queries
                    ' code 12 within the current company.
                    .Open(Sql & CLng(Campo.Text) & Complemento, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockReadOnly)

                    If .RecordCount = 0 Then
                        Provider_Erro(frm_Principal.ErrorProvider, Campo, Mensagem)
                        ' Cancelling keeps focus in the box until an existing code is typed or the
                        ' box is cleared of numbers.
                        e.Cancel = True
                    Else
                        ' The first column of the query, the description, goes to the label.
                        Descricao.Text = .Fields(0).Value
                        Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
                    End If
                    .Close()
                End With
                rst = Nothing
            Else
                Descricao.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, Campo, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Operação / Status"

    Private Sub txt_Operacao_GotFocus(sender As Object, e As EventArgs) Handles txt_Operacao.GotFocus
        Call ComFocus(txt_Operacao, "Código da Operação.", 1)
    End Sub

    Private Sub txt_Operacao_LostFocus(sender As Object, e As EventArgs) Handles txt_Operacao.LostFocus
        Call SemFocus(txt_Operacao, 1)
    End Sub

    Private Sub txt_Operacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Operacao.KeyPress
        ' Unlike the other code boxes, the operation box filters with Numeros.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    Private Sub txt_Operacao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then Call btn_Operacao_Click(sender, e)
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Operacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Operacao.Validating
        ' Operation codes go through the same shared lookup as the company and product boxes,
        ' including the cancel on an unknown code.
        Valida_Codigo(txt_Operacao, lbl_Operacao, "SELECT DS_OPERACAO FROM DBO.TBL_CEREAIS_OPERACOES WHERE CD_OPERACAO = ", "", "Nenhum Registro com este Código", e)
    End Sub

    Private Sub btn_Operacao_Click(sender As Object, e As EventArgs) Handles btn_Operacao.Click
        Try
            frm_Nome = Mid(Me.Name, 1, 16)
            Centra_Pesquisa(frm_PesqCereais_Operacoes, "frm_Cereais_Operacoes")
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txt_Status_GotFocus(sender As Object, e As EventArgs) Handles txt_Status.GotFocus
        Call ComFocus(txt_Status, "Status.", 0)
    End Sub

    Private Sub txt_Status_LostFocus(sender As Object, e As EventArgs) Handles txt_Status.LostFocus
        Call SemFocus(txt_Status, 1)
    End Sub

    ''' <summary>
    ''' Unlike Valida_Codigo, an unknown status only records the error and does not cancel, so focus
    ''' may leave the box. The error still blocks Pesagem_Diaria through the error provider check.
    ''' </summary>
    Private Sub txt_Status_Validating(sender As Object, e As CancelEventArgs) Handles txt_Status.Validating
        Try
            If IsNumeric(txt_Status.Text) Then
                Dim rstStatus As New Recordset
                rstStatus.ActiveConnection = CnBanco
                rstStatus.CursorLocation = CursorLocationEnum.adUseClient
                ' The numeric text is appended as typed, without CLng, and DS_STATUS is then read
                ' by name.
                rstStatus.Open("SELECT CD_STATUS, DS_STATUS FROM DBO.TBL_STATUS WHERE CD_STATUS = " & txt_Status.Text, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)

                If (rstStatus.RecordCount = 0) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "Nenhum Registro com este Código")
                Else
                    lbl_Status.Text = rstStatus.Fields("DS_STATUS").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "")
                End If

                rstStatus.Close()
                rstStatus = Nothing
            Else
                ' Non-numeric text, including the default list "2;5", clears the label and the
                ' error, so code lists pass validation.
                lbl_Status.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
