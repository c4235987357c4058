' Builds a filtered copy of aerial application report records for the current user and then
' produces the report from that copy. Controle_Entrega first checks the date range through the
' main form's ErrorProvider. It then turns the filter text boxes into a SQL WHERE clause, clears
' the user's earlier rows from TMP_AVIACAO_RELATORIO_APLICACAO, and copies the matching rows from
' SRE_AVIACAO_RELATORIO_APLICACAO into it. If any rows were copied, it calls Relatorio.
' Codigo_Usuario keys the temporary rows, so users running the report at the same time each get
' their own rows. The buttons show the status code legend and the table information for the
' selected report.
Imports System.Reflection

Partial Public Class frm_Rel_Aplicacao_Aerea
    Inherits System.Windows.Forms.Form

#Region "Declarações"

    ''' <summary>
    ''' Progress is shown on frm_Principal's status bar. Any exception is caught and passed to
    ''' Trata_Erros, so a failure never leaves this method unhandled.
    ''' </summary>
    Private Sub Controle_Entrega()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            ' DoEvents lets the status label repaint before the blocking database calls that
            ' follow.
            System.Windows.Forms.Application.DoEvents()
            If Not IsDate(txt_DtInicial.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtInicial, "Informe a Data Inicial.")
            End If
            If Not IsDate(txt_DtFinal.Text) Then
                Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtFinal, "Informe a Data Final.")
            End If
            ' The dates are compared only when both parse, because CDate would throw on invalid
            ' text that has already been flagged above.
            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then 'Se as Datas Preenchidas for validas
                If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                    Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtInicial, "Data Final inferior a Data Inicial.")
                Else
                    ' A valid range clears the start date's error, so a "Data Final inferior"
                    ' message left from an earlier run no longer blocks the query.
                    Provider_Erro(frm_Principal.ErrorProvider, Me.txt_DtInicial, "")
                End If
            End If
            ' If Verifica_ErrorProvider reports any flagged control, the run stops before any
            ' database statement is issued.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim Filtro As String
            Dim Dt_Inicial As Date = CDate(Me.txt_DtInicial.Text)
            Dim Dt_Final As Date = CDate(Me.txt_DtFinal.Text)

            ' Starting the clause with an always-present condition lets every optional filter
            ' below simply append " AND (...)".
            Filtro = "(CD_PRODUTO > 0)"
            ' Both dates are sent as yyyy-MM-dd text with CONVERT style 102, and BETWEEN includes
            ' both ends. For example, a start date entered as 05/03 of a year becomes
            ' 'YYYY-03-05'.
            Filtro = Filtro & " AND (DT_LANCAMENTO BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"

            ' Each numeric filter applies only when its text passes IsNumeric. Blank or
            ' non-numeric text drops that filter without any warning.
            If IsNumeric(txt_Filial.Text) Then
                Filtro = Filtro & " AND (CD_FILIAL = " & Me.txt_Filial.Text & ")"
            End If

            If IsNumeric(txt_Empresa.Text) Then
                Filtro = Filtro & " AND (CD_EMPRESA = " & Me.txt_Empresa.Text & ")"
            End If

            If IsNumeric(txt_Cidade.Text) Then
                Filtro = Filtro & " AND (CD_CIDADE_CLIENTE = " & Me.txt_Cidade.Text & ")"
            End If

            If Trim(txt_Status.Text) <> "" Then
                ' Semicolons separate several accepted codes, and single quotes are doubled first.
                ' For example, "1;2" becomes (CD_STATUS = '1' OR CD_STATUS = '2'), and the outer
                ' parentheses keep the OR inside the AND chain.
                Filtro = Filtro & " AND (CD_STATUS = '" & Replace(Replace(Me.txt_Status.Text, "'", "''"), ";", "' OR CD_STATUS = '") & "')"
            End If

            If Trim(txt_Safra.Text) <> "" Then
                ' The safra filter works like the status filter: values separated by semicolons
                ' become OR alternatives.
                Filtro = Filtro & " AND (CD_SAFRA =  '" & Replace(Replace(Me.txt_Safra.Text, "'", "''"), ";", "' OR CD_SAFRA = '") & "')"
            End If

            If IsNumeric(txt_Tipo_Servico.Text) Then
                Filtro = Filtro & " AND (CD_TIPO_SERVICO = " & Me.txt_Tipo_Servico.Text & ")"
            End If

            If IsNumeric(txt_Produto.Text) Then
                Filtro = Filtro & " AND (CD_PRODUTO = " & Me.txt_Produto.Text & ")"
            End If

            If IsNumeric(txt_Executor.Text) Then
                Filtro = Filtro & " AND (CD_EXECUTOR = " & Me.txt_Executor.Text & ")"
            End If

            If IsNumeric(txt_Piloto.Text) Then
                Filtro = Filtro & " AND (CD_PILOTO = " & Me.txt_Piloto.Text & ")"
            End If

            If IsNumeric(txt_Responsavel.Text) Then
                Filtro = Filtro & " AND (CD_RESPONSAVEL = " & Me.txt_Responsavel.Text & ")"
            End If

            If IsNumeric(txt_Aeronave.Text) Then
                Filtro = Filtro & " AND (CD_AERONAVE = " & Me.txt_Aeronave.Text & ")"
            End If

            If IsNumeric(txt_Equipe.Text) Then
                Filtro = Filtro & " AND (CD_EQUIPE = " & Me.txt_Equipe.Text & ")"
            End If

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            System.Windows.Forms.Application.DoEvents()

            ' Deleting first keeps rows from this user's previous run out of the new report. Rows
            ' that belong to other users are not touched.
            CnBanco.Execute("DELETE FROM DBO.TMP_AVIACAO_RELATORIO_APLICACAO WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Lançamentos."
            System.Windows.Forms.Application.DoEvents()

            ' The current user's code is inserted as a literal in place of CD_USUARIO, which marks
            ' the copied rows as this user's for the delete, the count check and the report.
            CnBanco.Execute("INSERT INTO DBO.TMP_AVIACAO_RELATORIO_APLICACAO " &
                                "(CD_RELATORIO,     CD_USUARIO,        CD_EMPRESA, DS_EMPRESA, CD_FILIAL, DS_FILIAL, CD_STATUS, CD_EXECUTOR, DS_EXECUTOR, CD_PILOTO, DS_PILOTO, CD_CLIENTE, DS_CLIENTE, " &
                                "CD_RESPONSAVEL, DS_RESPONSAVEL, CD_CULTURA, DS_CULTURA, CD_AERONAVE, DS_PREFIXO, CD_TIPO_SERVICO, DS_TIPO_SERVICO, CD_PRODUTO, DS_PISTA_USO, DS_VEICULANTE, DT_LANCAMENTO, " &
                                "DT_CADASTRO, DT_ATUALIZACAO, HR_INICIAL_HORIMETRO, HR_FINAL_HORIMETRO, NR_RELATORIO_APLICACAO, NR_QUANTIDADE_HEC_VEICULANTE, NR_TOTAL_HORAS, IG_CROQUI, CD_SAFRA, DS_SAFRA, DS_OBSERVACOES, VL_UNITARIO, " &
                                "CD_SERVICO, DS_SERVICO, NR_HECTARES, PR_DESCONTO, VL_TOTAL, VL_DESCONTO, NR_INSCRICAO, CD_CIDADE_CLIENTE, DS_CIDADE_CLIENTE, DS_UF_CLIENTE, VL_BASE_VENDA, VL_MINIMO_VENDA, CD_EQUIPE, DS_EQUIPE )" &
                                "SELECT                                           CD_RELATORIO, " & Codigo_Usuario & ", CD_EMPRESA, DS_EMPRESA, CD_FILIAL, DS_FILIAL, CD_STATUS, CD_EXECUTOR, DS_EXECUTOR, CD_PILOTO, DS_PILOTO, CD_CLIENTE, DS_CLIENTE, CD_RESPONSAVEL, " &
                                    "DS_RESPONSAVEL, CD_CULTURA, DS_CULTURA, CD_AERONAVE, DS_PREFIXO, CD_TIPO_SERVICO, DS_TIPO_SERVICO, CD_PRODUTO, DS_PISTA_USO, DS_VEICULANTE, DT_LANCAMENTO, DT_CADASTRO, DT_ATUALIZACAO, " &
                                    "HR_INICIAL_HORIMETRO, HR_FINAL_HORIMETRO, NR_RELATORIO_APLICACAO, NR_QUANTIDADE_HEC_VEICULANTE, NR_TOTAL_HORAS, IG_CROQUI, CD_SAFRA, DS_SAFRA, DS_OBSERVACOES, VL_UNITARIO, CD_SERVICO, DS_SERVICO, " &
                                    "NR_HECTARES, PR_DESCONTO, VL_TOTAL, VL_DESCONTO, NR_INSCRICAO, CD_CIDADE_CLIENTE, DS_CIDADE_CLIENTE, DS_UF_CLIENTE, VL_BASE_VENDA, VL_MINIMO_VENDA, CD_EQUIPE, DS_EQUIPE  " &
                                "FROM DBO.SRE_AVIACAO_RELATORIO_APLICACAO " &
                                "WHERE (" & Filtro & ")")

            Filtro = String.Empty

            ' When the user has no rows in the temporary table, the method returns without calling
            ' Relatorio and leaves the status text unchanged.
            If Not Busca_RecordCount("TMP_AVIACAO_RELATORIO_APLICACAO", "CD_USUARIO = " & Codigo_Usuario) Then
                Exit Sub
            End If

            Relatorio()

            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            ' The method name is added to the message so the error log shows which routine failed.
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    Private Sub frm_Rel_Aplicacao_Aerea_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Configura_Layout_Combo_Relatorios()
    End Sub

#End Region

#Region "Botoes"

    Private Sub btn_Status_Click(sender As Object, e As System.EventArgs) Handles btn_Status.Click
        ' These are the two codes the status filter expects. Several codes can be entered
        ' separated by semicolons.
        MsgBox("[STATUS]" & vbNewLine & vbNewLine & "1 - PENDENTE" & vbNewLine & "2 - CONCLUIDO", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Application.Info.Title)
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As System.EventArgs) Handles btn_Informacao.Click
        Try
            ' Only the "Aviação" entry shows table information. Any other combo text does nothing.
            Select Case cmb_Relatorio.Text
                Case "Aviação"
                    Informacao_Tabelas(Me, "TMP_AVIACAO_RELATORIO_APLICACAO", "SRE_AVIACAO_RELATORIO_APLICACAO")
            End Select
        Catch ex As Exception
            Trata_Erros(ex.Message & vbNewLine & "Natureza do Evento: " & MethodBase.GetCurrentMethod().Name, Me.Name)
        End Try
    End Sub

#End Region

End Class
