' Produces an aerial application report from the date range and optional code filters typed into
' the form. Controle_Entrega checks the dates, builds a SQL filter from the filled fields, and
' clears the current user's rows in a work table. It then copies the matching source rows into
' that table, tagged with Codigo_Usuario, and hands off to Relatorio only when rows exist. The
' other handlers set up the report combo when the form is shown, list the status codes, and show
' table information for the selected report.
Partial Public Class frm_Rel_Aplicacao_Aerea_OLD
    Inherits System.Windows.Forms.Form

    Private Sub Controle_Entrega()
        Try
            ' DoEvents lets the status bar repaint before the long database work blocks the UI
            ' thread.
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            If Not IsDate(txt_DtInicial.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")
            End If

            If Not IsDate(txt_DtFinal.Text) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")
            End If

            ' CDate runs only when both texts parse, so comparing them cannot throw; an inverted
            ' range marks the initial date field.
            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then
                If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final inferior a Data Inicial.")
                End If
            End If

            ' All three checks above only flag fields, so every invalid field is marked before
            ' this single stop; focus then goes to a flagged control.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", vbCritical, My.Application.Info.Title)
                Call Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim dt_Incio As Date = CDate(txt_DtInicial.Text)
            Dim dt_Final As Date = CDate(txt_DtFinal.Text)
            ' This always-true base condition lets every later clause begin with " AND" without
            ' tracking whether it is the first.
            Dim ds_Filtro As String = "(CD_PRODUTO > 0)"

            ds_Filtro = ds_Filtro & " AND (DT_LANCAMENTO BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"

            If IsNumeric(txt_Filial.Text) Then
                ' CLng rounds non-integer input, so "3.7" filters on CD_FILIAL = 4.
                ds_Filtro = ds_Filtro & " AND (CD_FILIAL = " & CLng(txt_Filial.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Empresa.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_EMPRESA = " & CLng(txt_Empresa.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Cidade.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_CIDADE_CLIENTE = " & CLng(txt_Cidade.Text).ToString() & ")"
            End If

            If Trim(txt_Status.Text) <> "" Then
                Dim ds_Status As String = String.Empty
                ' The codes are separated by semicolons and joined with OR. For "1;2" the clause
                ' becomes (CD_STATUS = 1 OR CD_STATUS = 2). A non-numeric item such as "x", or the
                ' empty item after a trailing ";", adds "OR CD_STATUS = NULL", which matches no
                ' row in SQL.
                For Each ds_Item As String In Split(txt_Status.Text, ";")
                    If ds_Status <> "" Then ds_Status = ds_Status & " OR CD_STATUS = "
                    If IsNumeric(ds_Item) Then ds_Status = ds_Status & CLng(ds_Item).ToString() Else ds_Status = ds_Status & "NULL"
                Next
                ds_Filtro = ds_Filtro & " AND (CD_STATUS = " & ds_Status & ")"
            End If

            If IsNumeric(txt_Safra.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_SAFRA = " & CLng(txt_Safra.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Tipo_Servico.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_TIPO_SERVICO = " & CLng(txt_Tipo_Servico.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Produto.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_PRODUTO = " & CLng(txt_Produto.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Executor.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_EXECUTOR = " & CLng(txt_Executor.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Piloto.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_PILOTO = " & CLng(txt_Piloto.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Responsavel.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_RESPONSAVEL = " & CLng(txt_Responsavel.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Aeronave.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_AERONAVE = " & CLng(txt_Aeronave.Text).ToString() & ")"
            End If

            If IsNumeric(txt_Equipe.Text) Then
                ds_Filtro = ds_Filtro & " AND (CD_EQUIPE = " & CLng(txt_Equipe.Text).ToString() & ")"
            End If

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ' Only this user's rows are removed, so each run starts from an empty set while other
            ' users' rows in the shared table stay intact.
            CnBanco.Execute("DELETE FROM DBO.TMP_AVIACAO_RELATORIO_APLICACAO WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Lançamentos."
            Application.DoEvents()

            ' Copies the filtered rows column by column, putting the current user's code into
            ' CD_USUARIO so the delete above and the count below find exactly this run's rows.
            CnBanco.Execute("INSERT INTO DBO.TMP_AVIACAO_RELATORIO_APLICACAO (CD_RELATORIO,     CD_USUARIO,        CD_EMPRESA, DS_EMPRESA, CD_FILIAL, DS_FILIAL, CD_STATUS, CD_EXECUTOR, DS_EXECUTOR, CD_PILOTO, DS_PILOTO, CD_CLIENTE, DS_CLIENTE, CD_RESPONSAVEL, DS_RESPONSAVEL, CD_CULTURA, DS_CULTURA, CD_AERONAVE, DS_PREFIXO, CD_TIPO_SERVICO, DS_TIPO_SERVICO, CD_PRODUTO, DS_PISTA_USO, DS_VEICULANTE, DT_LANCAMENTO, DT_CADASTRO, DT_ATUALIZACAO, HR_INICIAL_HORIMETRO, HR_FINAL_HORIMETRO, NR_RELATORIO_APLICACAO, NR_QUANTIDADE_HEC_VEICULANTE, NR_TOTAL_HORAS, IG_CROQUI, CD_SAFRA, DS_SAFRA, DS_OBSERVACOES, VL_UNITARIO, CD_SERVICO, DS_SERVICO, NR_HECTARES, PR_DESCONTO, VL_TOTAL, VL_DESCONTO, NR_INSCRICAO, CD_CIDADE_CLIENTE, DS_CIDADE_CLIENTE, DS_UF_CLIENTE, VL_BASE_VENDA, VL_MINIMO_VENDA, CD_EQUIPE, DS_EQUIPE )SELECT                                           CD_RELATORIO, " & Codigo_Usuario & ", CD_EMPRESA, DS_EMPRESA, CD_FILIAL, DS_FILIAL, CD_STATUS, CD_EXECUTOR, DS_EXECUTOR, CD_PILOTO, DS_PILOTO, CD_CLIENTE, DS_CLIENTE, CD_RESPONSAVEL, DS_RESPONSAVEL, CD_CULTURA, DS_CULTURA, CD_AERONAVE, DS_PREFIXO, CD_TIPO_SERVICO, DS_TIPO_SERVICO, CD_PRODUTO, DS_PISTA_USO, DS_VEICULANTE, DT_LANCAMENTO, DT_CADASTRO, DT_ATUALIZACAO, HR_INICIAL_HORIMETRO, HR_FINAL_HORIMETRO, NR_RELATORIO_APLICACAO, NR_QUANTIDADE_HEC_VEICULANTE, NR_TOTAL_HORAS, IG_CROQUI, CD_SAFRA, DS_SAFRA, DS_OBSERVACOES, VL_UNITARIO, CD_SERVICO, DS_SERVICO, NR_HECTARES, PR_DESCONTO, VL_TOTAL, VL_DESCONTO, NR_INSCRICAO, CD_CIDADE_CLIENTE, DS_CIDADE_CLIENTE, DS_UF_CLIENTE, VL_BASE_VENDA, VL_MINIMO_VENDA, CD_EQUIPE, DS_EQUIPE  FROM DBO.SRE_AVIACAO_RELATORIO_APLICACAO WHERE (" & ds_Filtro & ")")
            ds_Filtro = String.Empty

            ' When no rows are found the method returns before Relatorio runs, and the status bar
            ' keeps its last "Aguarde" text.
            If Not Busca_RecordCount("TMP_AVIACAO_RELATORIO_APLICACAO", "CD_USUARIO = " & Codigo_Usuario) Then
                Exit Sub
            End If

            Call Relatorio()

            frm_Principal.st_Status.Text = "Pronto."

        Catch ex As Exception
            ' The method name is appended so the error handler's message shows which routine
            ' failed.
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name(), "")
        End Try
    End Sub

    ''' <summary>
    ''' The combo is configured on Shown rather than Load, so the form is already visible when it
    ''' runs.
    ''' </summary>
    Private Sub frm_Rel_Aplicacao_Aerea_OLD_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call Configura_Layout_Combo_Relatorios()
    End Sub

    Private Sub btn_Status_Click(sender As Object, e As EventArgs) Handles btn_Status.Click
        ' Shows the meaning of the codes typed into txt_Status.
        MsgBox("[STATUS]" & vbCrLf & vbCrLf &
           "1 - PENDENTE" & vbCrLf &
           "2 - CONCLUIDO", vbInformation, My.Application.Info.Title)
    End Sub

    Private Sub btn_Informacao_Click(sender As Object, e As EventArgs) Handles btn_Informacao.Click
        Try
            ' Only the "Aviação" entry is handled, so any other combo text does nothing. It passes
            ' the work table and the source it is filled from.
            Select Case cmb_Relatorio.Text
                Case Is = "Aviação"
                    Call Informacao_Tabelas(Me, "TMP_AVIACAO_RELATORIO_APLICACAO", "SRE_AVIACAO_RELATORIO_APLICACAO")
            End Select

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & System.Reflection.MethodBase.GetCurrentMethod().Name(), Me.Name)
        End Try
    End Sub

End Class
