' Builds the aerial-application report from this filter form and hands it to the shared report
' routines. Aviacao checks the dates and entries and turns the filter boxes into a SQL WHERE
' clause. It then replaces the current user's rows in TMP_AVIACAO_RELATORIO_APLICACAO with
' matching rows from SRE_AVIACAO_RELATORIO_APLICACAO. If that leaves rows, it calls Relatorio,
' which copies the period and model into frm_Principal's shared fields and picks a layout file
' from cmb_Layout. Codigo_Usuario is the key in the delete, the insert and the report formula, so
' all three must use the same column and value. The event handlers fill defaults from the main
' form's period, filter keystrokes, validate the date boxes on leave and close the form on the
' exit key.
Partial Public Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

#Region "Metodos"
    ''' <summary>
    ''' Runs only after Aviacao has filled the temporary table, because the formula set below
    ''' selects that table's rows by user code.
    ''' </summary>
    Private Sub Relatorio()

        Try
            ' DoEvents lets the status bar repaint before the slower report setup that follows.
            frm_Principal.st_Status.Text = "Aguarde... Configurando Relatório."
            Application.DoEvents()

            ' The dates are passed on as the text in the boxes, not as parsed dates, so the shared
            ' fields get whatever format Format_Data left there.
            frm_Principal.Dt_Inicial_Relatorios    = Me.txt_DtInicial.Text
            frm_Principal.Dt_Final_Relatorios      = Me.txt_DtFinal.Text
            ' Passes the model combo's position, not its text, so reordering cmb_Modelo's items
            ' changes the value the report receives.
            frm_Principal.X_Sintetico_Relatorios   = Me.cmb_Modelo.SelectedIndex


            ' Only the exact text "Gráfico" gives style 1; any other print mode, including an
            ' empty one, gives style 2.
            If Me.cmb_Modo_Impressao.Text = "Gráfico" Then
                Imp_Estilo = 1
            Else
                Imp_Estilo = 2
            End If

            frm_Chamou_Relatorio = Me.Name

            'Configura Modo de Impressão / Preview / Páginas do Relatório
            Centra_Pesquisa_Sem_Maximizar(frm_Configuracoes_Impressao)

            ' Restricts the report to rows stamped with this user's code, which is the value the
            ' INSERT in Aviacao writes into CD_USUARIO.
            Ds_Formula_Relatorio = "{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = " & Codigo_Usuario

            ' Only the "Aviação" report type is handled; for any other text the formula stays set
            ' but no report is started.
            Select Case cmb_Relatorio.Text

                Case "Aviação"

                    Ds_Formula_Relatorio = "{TMP_AVIACAO_RELATORIO_APLICACAO.CD_USUARIO} = " & Codigo_Usuario
                    frm_Chamou = Me.Name

                    ' The layout text picks which .lay file and which pair of titles go to
                    ' Centra_Relatorio. Text that matches no Case starts nothing, so a layout
                    ' added to cmb_Layout needs a matching Case here.
                    Select Case cmb_Layout.Text

                        Case "Aeronave"
                            Centra_Relatorio("rel_Aviacao_Aeronave.lay", "RELATÓRIO DE VOO.", "RELATÓRIO POR AERONAVE", False)

                        Case "Cidade"
                            Centra_Relatorio("rel_Aviacao_Cidade.lay", "RELATÓRIO DE CIDADE.", "RELATÓRIO POR CIDADE", False)

                        Case "Cliente"
                            Centra_Relatorio("rel_Aviacao_Cliente.lay", "RELATÓRIO DE CLIENTE.", "RELATÓRIO POR CLIENTE", False)

                        Case "Inscrição Cliente"
                            Centra_Relatorio("rel_Aviacao_Cliente_Inscricao.lay", "RELATÓRIO DE INSCRIÇÃO DE CLIENTE .", "RELATÓRIO POR INSCRIÇÃO DE CLIENTE", False)

                        Case "Cliente Sem Valor"
                            Centra_Relatorio("rel_Aviacao_Cliente_Sem_Valor.lay", "RELATÓRIO DE CLIENTE SEM VALOR.", "RELATÓRIO POR CLIENTE SEM VALOR", False)

                        Case "Cliente Sócio"
                            Centra_Relatorio("rel_Aviacao_Cliente_Socio.lay", "RELATÓRIO DE CLIENTE SÓCIO.", "RELATÓRIO POR CLIENTE SÓCIO", False)

                        Case "Cultura"
                            Centra_Relatorio("rel_Aviacao_Cultura.lay", "RELATÓRIO DE CULTURA.", "RELATÓRIO POR CULTURA", False)

                        Case "Data"
                            Centra_Relatorio("rel_Aviacao_Data.lay", "RELATÓRIO DE DATAS.", "RELATÓRIO POR DATA", False)

                        Case "Empresa"
                            Centra_Relatorio("rel_Aviacao_Empresa.lay", "RELATÓRIO DE EMPRESA.", "RELATÓRIO POR EMPRESA", False)

                        Case "Equipe"
                            Centra_Relatorio("rel_Aviacao_Equipe.lay", "RELATÓRIO DE EQUIPE.", "RELATÓRIO POR EQUIPE", False)

                        Case "Executor"
                            Centra_Relatorio("rel_Aviacao_Executor.lay", "RELATÓRIO DE EXECUTOR.", "RELATÓRIO POR EXECUTOR", False)

                        Case "Piloto"
                            Centra_Relatorio("rel_Aviacao_Piloto.lay", "RELATÓRIO DE PILOTO.", "RELATÓRIO POR PILOTO", False)

                        Case "Produto"
                            Centra_Relatorio("rel_Aviacao_Produto.lay", "RELATÓRIO DE PRODUTO.", "RELATÓRIO POR PRODUTO", False)

                        Case "Safra"
                            Centra_Relatorio("rel_Aviacao_Safra.lay", "RELATÓRIO DE SAFRA.", "RELATÓRIO POR SAFRA", False)

                        Case "Tipo Serviço"
                            Centra_Relatorio("rel_Aviacao_Tipo_Servico.lay", "RELATÓRIO DO TIPO DE SERVIÇO.", "RELATÓRIO POR TIPO DE SERVIÇO", False)

                    End Select

            End Select

        Catch Ex As Exception

            ' Sends the exception text plus the running method's name, taken by reflection, to
            ' Trata_Erros; every handler in this form repeats this pattern, and the error does not
            ' propagate further.
            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Called when the report type changes. It selects the first layout so cmb_Layout never holds
    ''' an old or empty choice for "Aviação".
    ''' </summary>
    Private Sub Configura_Layout_Combo_Relatorios()

        Try

            Select Case cmb_Relatorio.Text

                Case "Aviação"

                    ' Setting SelectedIndex to 0 on an empty ComboBox throws
                    ' ArgumentOutOfRangeException, so the count is checked first.
                    If cmb_Layout.Items.Count > 0 Then
                        cmb_Layout.SelectedIndex = 0
                    End If

            End Select

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' For "Aviação" this enables the button, label and text box of every filter; Status has no
    ''' button. Any other report type leaves the controls as they were.
    ''' </summary>
    Private Sub Configura_Filtros()

        Try

            Select Case cmb_Relatorio.Text

                Case "Aviação"

                    btn_Empresa.Enabled = True
                    lab_Empresa.Enabled = True
                    txt_Empresa.Enabled = True

                    btn_Filial.Enabled = True
                    lab_Filial.Enabled = True
                    txt_Filial.Enabled = True

                    btn_Cidade.Enabled = True
                    lab_Cidade.Enabled = True
                    txt_Cidade.Enabled = True

                    btn_Entidade.Enabled = True
                    lab_Entidade.Enabled = True
                    txt_Entidade.Enabled = True

                    lab_Status.Enabled = True
                    txt_Status.Enabled = True

                    btn_Safra.Enabled = True
                    lab_Safra.Enabled = True
                    txt_Safra.Enabled = True

                    btn_Tipo_Servico.Enabled = True
                    lab_Tipo_Servico.Enabled = True
                    txt_Tipo_Servico.Enabled = True

                    btn_Produto.Enabled = True
                    lab_Produto.Enabled = True
                    txt_Produto.Enabled = True

                    btn_Executor.Enabled = True
                    lab_Executor.Enabled = True
                    txt_Executor.Enabled = True

                    btn_Piloto.Enabled = True
                    lab_Piloto.Enabled = True
                    txt_Piloto.Enabled = True

                    btn_Responsavel.Enabled = True
                    lab_Responsavel.Enabled = True
                    txt_Responsavel.Enabled = True

                    btn_Aeronave.Enabled = True
                    lab_Aeronave.Enabled = True
                    txt_Aeronave.Enabled = True

                    btn_Equipe.Enabled = True
                    lab_Equipe.Enabled = True
                    txt_Equipe.Enabled = True

            End Select

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Turns a semicolon-separated list into an OR chain on one column. For Campo "CD_SAFRA" and
    ''' Valores "3;x; 7", the pieces "3" and " 7" pass IsNumeric and are trimmed, and "x" is
    ''' dropped. The result is "CD_SAFRA = 3 OR CD_SAFRA = 7".
    ''' </summary>
    Private Function Filtro_Multi_Numerico(ByVal Campo As String, ByVal Valores As String) As String

        Dim Lista As New List(Of String)

        For Each Valor As String In Split(Valores, ";")
            If IsNumeric(Valor) Then
                Lista.Add(Trim(Valor))
            End If
        Next

        ' If no piece is numeric, the single condition "Campo = NULL" is produced instead. Under
        ' SQL Server's default ANSI_NULLS setting this matches no row, so a filled-in but
        ' non-numeric filter returns nothing rather than everything.
        If Lista.Count = 0 Then
            Lista.Add("NULL")
        End If

        ' Join puts " OR Campo = " between items, and the leading "Campo = " covers the first one;
        ' callers wrap the result in parentheses so the ORs don't mix with the surrounding ANDs.
        Return Campo & " = " & String.Join(" OR " & Campo & " = ", Lista)

    End Function

    ''' <summary>
    ''' Validates, builds the filter, refills the user's temporary rows and then calls Relatorio.
    ''' Steps must stay in this order, since the report reads only what the insert just wrote.
    ''' </summary>
    Private Sub Aviacao()

        Try

            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            If cmb_Relatorio.Text = "Aviação" Then

                If IsNumeric(txt_Entidade.Text) = False Then
                    Provider_Erro(frm_Principal.ErrorProvider, txt_Entidade, "")
                End If

            End If

            ' Each unparsable date box gets its own message before the range check, so both boxes
            ' can be marked at once.
            If Not IsDate(Me.txt_DtInicial.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtInicial, "Informe a Data Inicial.")
            End If

            If Not IsDate(Me.txt_DtFinal.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtFinal, "Informe a Data Final.")
            End If

            ' The range is compared only when both texts parse, so CDate never runs on invalid
            ' text. With the final date earlier than the initial, the message is attached to the
            ' initial-date box, not the final one.
            If IsDate(Me.txt_DtInicial.Text) And IsDate(Me.txt_DtFinal.Text) Then
                If CDate(Me.txt_DtFinal.Text) < CDate(Me.txt_DtInicial.Text) Then
                    Provider_Erro(frm_Principal.ErrorProvider,Me.txt_DtInicial, "Data Final Inferior a Data Inicial.")
                Else
                    Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtInicial, "")
                End If
            End If

            ' When Verifica_ErrorProvider reports a marked field, the user is warned and sent to
            ' it, and the method returns before any database statement runs, so the temporary
            ' table keeps its previous contents.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            ' The base condition keeps only rows with a positive product code. Every optional
            ' filter below is appended with AND, so filters can only narrow the result.
            Dim Ds_Filtro As String = "(CD_PRODUTO > 0)"

            ' Both dates are written as yyyy-MM-dd inside CONVERT with style 102, so the SQL text
            ' does not depend on the machine's date format. BETWEEN includes both end dates.
            Ds_Filtro = Ds_Filtro & " AND (DT_LANCAMENTO BETWEEN CONVERT(DATETIME, '" _
                & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND CONVERT(DATETIME, '" _
                & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"

            ' Single-value filters are applied only when the whole box text is numeric; a blank or
            ' non-numeric box adds no condition, so it does not restrict.
            If IsNumeric(txt_Filial.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_FILIAL = " & txt_Filial.Text & ")"

            End If

            If IsNumeric(txt_Empresa.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_EMPRESA = " & txt_Empresa.Text & ")"

            End If

            If IsNumeric(txt_Cidade.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_CIDADE_CLIENTE = " & txt_Cidade.Text & ")"

            End If

            ' Client, status and harvest accept several codes separated by semicolons, so they are
            ' tested for non-blank text and expanded by Filtro_Multi_Numerico instead of
            ' IsNumeric.
            If Trim(txt_Entidade.Text) <> "" Then

                Ds_Filtro = Ds_Filtro & " AND (" & Filtro_Multi_Numerico("CD_CLIENTE", txt_Entidade.Text) & ")"

            End If

            ' txt_Status starts as 1 on load, so unless the user clears it the report is limited
            ' to status code 1.
            If Trim(txt_Status.Text) <> "" Then

                Ds_Filtro = Ds_Filtro & " AND (" & Filtro_Multi_Numerico("CD_STATUS", txt_Status.Text) & ")"

            End If

            If Trim(txt_Safra.Text) <> "" Then

                Ds_Filtro = Ds_Filtro & " AND (" & Filtro_Multi_Numerico("CD_SAFRA", txt_Safra.Text) & ")"

            End If

            If IsNumeric(txt_Tipo_Servico.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_TIPO_SERVICO = " & txt_Tipo_Servico.Text & ")"

            End If

            ' This AND is added to the base CD_PRODUTO > 0, so a chosen product code of zero or
            ' less yields no rows.
            If IsNumeric(txt_Produto.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_PRODUTO = " & txt_Produto.Text & ")"

            End If

            If IsNumeric(txt_Executor.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_EXECUTOR = " & txt_Executor.Text & ")"

            End If

            If IsNumeric(txt_Piloto.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_PILOTO = " & txt_Piloto.Text & ")"

            End If

            If IsNumeric(txt_Responsavel.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_RESPONSAVEL = " & txt_Responsavel.Text & ")"

            End If

            If IsNumeric(txt_Aeronave.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_AERONAVE = " & txt_Aeronave.Text & ")"

            End If

            If IsNumeric(txt_Equipe.Text) = True Then

                Ds_Filtro = Ds_Filtro & " AND (CD_EQUIPE = " & txt_Equipe.Text & ")"

            End If

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ' Only this user's earlier rows are removed, so other users' rows in the shared
            ' temporary table stay intact. The delete must run before the insert, or the previous
            ' run's rows would appear in this report.
            CnBanco.Execute("DELETE FROM DBO.TMP_AVIACAO_RELATORIO_APLICACAO WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Gerando Aviação."
            Application.DoEvents()

            ' Copies the filtered rows column for column. The second selected value is the user
            ' code as a literal, which stamps each inserted row with CD_USUARIO so the delete
            ' above and the report formula can find it. Adding a column means editing both lists
            ' in the same position.
            CnBanco.Execute("INSERT INTO DBO.TMP_AVIACAO_RELATORIO_APLICACAO " _
                            & "(CD_RELATORIO, " _
                            & "    CD_USUARIO, " _
                            & "        CD_EMPRESA, " _
                            & "DS_EMPRESA, " _
                            & "CD_FILIAL, " _
                            & "DS_FILIAL, " _
                            & "CD_STATUS, " _
                            & "CD_EXECUTOR, " _
                            & "DS_EXECUTOR, " _
                            & "CD_PILOTO, " _
                            & "DS_PILOTO, " _
                            & "CD_CLIENTE, " _
                            & "DS_CLIENTE, " _
                            & "CD_RESPONSAVEL, " _
                            & "DS_RESPONSAVEL, " _
                            & "CD_CULTURA, " _
                            & "DS_CULTURA, " _
                            & "CD_AERONAVE, " _
                            & "DS_PREFIXO, " _
                            & "CD_TIPO_SERVICO, " _
                            & "DS_TIPO_SERVICO, " _
                            & "CD_PRODUTO, " _
                            & "DS_PISTA_USO, " _
                            & "DS_VEICULANTE, " _
                            & "DT_LANCAMENTO, " _
                            & "DT_CADASTRO, " _
                            & "DT_ATUALIZACAO, " _
                            & "HR_INICIAL_HORIMETRO, " _
                            & "HR_FINAL_HORIMETRO, " _
                            & "NR_RELATORIO_APLICACAO, " _
                            & "NR_QUANTIDADE_HEC_VEICULANTE, " _
                            & "NR_TOTAL_HORAS, " _
                            & "CD_SAFRA, " _
                            & "DS_SAFRA, " _
                            & "DS_OBSERVACOES, " _
                            & "VL_UNITARIO, " _
                            & "CD_SERVICO, " _
                            & "DS_SERVICO, " _
                            & "NR_HECTARES, " _
                            & "PR_DESCONTO, " _
                            & "VL_TOTAL, " _
                            & "VL_DESCONTO, " _
                            & "NR_INSCRICAO, " _
                            & "CD_CIDADE_CLIENTE, " _
                            & "DS_CIDADE_CLIENTE, " _
                            & "DS_UF_CLIENTE, " _
                            & "VL_BASE_VENDA, " _
                            & "VL_MINIMO_VENDA, " _
                            & "CD_EQUIPE, " _
                            & "DS_EQUIPE " _
                            & ")" _
                            & "SELECT " _
                                & "                                          CD_RELATORIO, " & Codigo_Usuario & ", " _
                                & "CD_EMPRESA, " _
                                & "DS_EMPRESA, " _
                                & "CD_FILIAL, " _
                                & "DS_FILIAL, " _
                                & "CD_STATUS, " _
                                & "CD_EXECUTOR, " _
                                & "DS_EXECUTOR, " _
                                & "CD_PILOTO, " _
                                & "DS_PILOTO, " _
                                & "CD_CLIENTE, " _
                                & "DS_CLIENTE, " _
                                & "CD_RESPONSAVEL, " _
                                & "DS_RESPONSAVEL, " _
                                & "CD_CULTURA, " _
                                & "DS_CULTURA, " _
                                & "CD_AERONAVE, " _
                                & "DS_PREFIXO, " _
                                & "CD_TIPO_SERVICO, " _
                                & "DS_TIPO_SERVICO, " _
                                & "CD_PRODUTO, " _
                                & "DS_PISTA_USO, " _
                                & "DS_VEICULANTE, " _
                                & "DT_LANCAMENTO, " _
                                & "DT_CADASTRO, " _
                                & "DT_ATUALIZACAO, " _
                                & "HR_INICIAL_HORIMETRO, " _
                                & "HR_FINAL_HORIMETRO, " _
                                & "NR_RELATORIO_APLICACAO, " _
                                & "NR_QUANTIDADE_HEC_VEICULANTE, " _
                                & "NR_TOTAL_HORAS, " _
                                & "CD_SAFRA, " _
                                & "DS_SAFRA, " _
                                & "DS_OBSERVACOES, " _
                                & "VL_UNITARIO, " _
                                & "CD_SERVICO, " _
                                & "DS_SERVICO, " _
                                & "NR_HECTARES, " _
                                & "PR_DESCONTO, " _
                                & "VL_TOTAL, " _
                                & "VL_DESCONTO, " _
                                & "NR_INSCRICAO, " _
                                & "CD_CIDADE_CLIENTE, " _
                                & "DS_CIDADE_CLIENTE, " _
                                & "DS_UF_CLIENTE, " _
                                & "VL_BASE_VENDA, " _
                                & "VL_MINIMO_VENDA, " _
                                & "CD_EQUIPE, " _
                                & "DS_EQUIPE  FROM DBO.SRE_AVIACAO_RELATORIO_APLICACAO WHERE (" & Ds_Filtro & ")")

            Ds_Filtro = String.Empty

            ' When Busca_RecordCount returns False, the method ends without opening the report,
            ' and the status bar still shows the generating message.
            If Busca_RecordCount("TMP_AVIACAO_RELATORIO_APLICACAO", "CD_USUARIO = " & Codigo_Usuario) = False Then
                Exit Sub
            End If

            Relatorio()

            ' Reached only after Relatorio returns; any exception before this point goes to the
            ' Catch, so "Pronto." is not shown.
            frm_Principal.st_Status.Text = "Pronto."

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

#End Region

#Region "Eventos"

#Region "Tela"

    ''' <summary>
    ''' The configured exit key closes the form only when Shift is not held; e.Shift is Boolean, so
    ''' comparing it with 0 tests for False.
    ''' </summary>
    Private Sub frm_Rel_Materiais_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            If e.KeyCode = Cd_Sair And e.Shift = 0 Then

                e.Handled = False
                Me.Close()

            End If

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Runs Enter_Tab on every key press on the form, so Enter behaves as Tab.
    ''' </summary>
    Private Sub frm_Rel_Materiais_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        Try

            'Controla o Enter como Tab
            Call Enter_Tab(Me, e)

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Loads permissions, images, menu tips and the saved form size, then fills the filters with
    ''' defaults.
    ''' </summary>
    Private Sub frm_Rel_Materiais_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            Call Get_Permissao_User()

            Call Carrega_Imagens()

            Call Dicas_BarraMenu(Me, bar_Menu)

            'Busca Tamanho da Última Tela de Configurações
            Call Carrega_Configuracoes_Formulario(Me)

            ' Characters 1 to 10 of the main form's period label become the initial date, and up
            ' to 24 characters starting at position 14 become the final date. The label is
            ' therefore read as two 10-character dates with three characters between them.
            Me.txt_DtInicial.Text = Mid(frm_Principal.st_Periodo.Text, 1, 10)
            Me.txt_DtFinal.Text   = Mid(frm_Principal.st_Periodo.Text, 14, 24)

            ' Sets status 1 with the label "PENDENTE" as the default, which Aviacao turns into a
            ' CD_STATUS filter.
            txt_Status.Text = 1
            lbl_Status.Text = "PENDENTE"

            ' Both combos are locked, so the user cannot change the report type or the layout
            ' here.
            cmb_Layout.Enabled   = False
            cmb_Relatorio.Enabled = False

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

#End Region

#Region "Menu"

    Private Sub btn_Sair_Click(sender As System.Object, e As System.EventArgs) Handles btn_Sair.Click

        Try
            ' Sends the exit key's name through SendKeys instead of closing directly, so the
            ' button goes through the KeyDown handler and both ways out share one path.
            Call SendKeys.Send("{" & Busca_Descricao_Tecla(Cd_Sair) & "}")
        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

#End Region

#Region "Demais Componentes"

    ''' <summary>
    ''' Re-applies the layout selection and the filter enabling each time the report type changes;
    ''' each called method catches its own errors.
    ''' </summary>
    Private Sub cmb_Relatorio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Relatorio.SelectedIndexChanged

        Call Configura_Layout_Combo_Relatorios()
        Call Configura_Filtros()

    End Sub

    'Data Inicial
    Private Sub txt_DtInicial_GotFocus(sender As Object, e As System.EventArgs) Handles txt_DtInicial.GotFocus
        ComFocus(txt_DtInicial, "Data Inicial.", 0)
    End Sub

    Private Sub txt_DtInicial_LostFocus(sender As Object, e As System.EventArgs) Handles txt_DtInicial.LostFocus
        SemFocus(txt_DtInicial, 1)
    End Sub

    Private Sub txt_DtInicial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtInicial.KeyPress
        ' Each typed character is replaced by whatever Numeros returns for its code; the
        ' final-date box uses the same mapping.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' An empty box is flagged but still lets focus leave. Non-blank text that Format_Data rejects
    ''' cancels the event and holds the focus. Text made only of spaces is neither "" nor non-blank
    ''' after Trim, so it passes with no message.
    ''' </summary>
    Private Sub txt_DtInicial_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_DtInicial.Validating

        Try

            If txt_DtInicial.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider,txt_DtInicial, "A Data Inicial é Obrigatório.")
            ElseIf Trim(txt_DtInicial.Text) <> "" Then
                If Format_Data(txt_DtInicial, txt_DtInicial.Text) = False Then
                    e.Cancel = True
                End If
            End If

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    'Data Final
    Private Sub txt_DtFinal_GotFocus(sender As Object, e As System.EventArgs) Handles txt_DtFinal.GotFocus
        ComFocus(txt_DtFinal, "Data Final.", 0)
    End Sub

    Private Sub txt_DtFinal_LostFocus(sender As Object, e As System.EventArgs) Handles txt_DtFinal.LostFocus
        SemFocus(txt_DtFinal, 1)
    End Sub

    Private Sub txt_DtFinal_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_DtFinal.KeyPress
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))
    End Sub

    ''' <summary>
    ''' Same rules as the initial date: empty is flagged, rejected text holds focus, and spaces
    ''' alone pass silently.
    ''' </summary>
    Private Sub txt_DtFinal_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txt_DtFinal.Validating

        Try

            If txt_DtFinal.Text = "" Then
                Provider_Erro(frm_Principal.ErrorProvider,txt_DtFinal, "A Data Final é Obrigatório.")
            ElseIf Trim(txt_DtFinal.Text) <> "" Then
                If Format_Data(txt_DtFinal, txt_DtFinal.Text) = False Then
                    e.Cancel = True
                End If
            End If

        Catch Ex As Exception

            Trata_Erros(Ex.Message & vbNewLine & "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod().Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' The company box passes 1 to ComFocus, where the date boxes pass 0; the two values are kept
    ''' as they are.
    ''' </summary>
    Private Sub txt_Empresa_GotFocus(sender As Object, e As System.EventArgs) Handles txt_Empresa.GotFocus
        ComFocus(txt_Empresa, "Código da Empresa.", 1)
    End Sub

    Private Sub txt_Empresa_LostFocus(sender As Object, e As System.EventArgs) Handles txt_Empresa.LostFocus
        SemFocus(txt_Empresa, 1)
    End Sub

    Private Sub txt_Empresa_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Empresa.KeyPress
        ' The company code uses NumerosP, not the Numeros mapping used by the date boxes.
        e.KeyChar = Convert.ToChar(NumerosP(Convert.ToInt32(e.KeyChar)))
    End Sub

#End Region

#End Region

End Class
