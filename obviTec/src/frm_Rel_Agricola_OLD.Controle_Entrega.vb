' Builds two reports, a delivery control and a daily weighing, from a date range plus optional
' code filters, and handles the operation, status and variety fields that feed those filters. Each
' report procedure checks the dates and turns the filled filter boxes into a WHERE clause. It then
' empties the current user's rows in a shared temporary table, copies the matching source rows
' into it stamped with Codigo_Usuario, and calls Relatorio only when rows came back. The field
' handlers look up typed codes, show the description in a label, and set or clear errors on
' frm_Principal.ErrorProvider. Those same errors are what Verifica_ErrorProvider checks before any
' report runs.
Imports System.ComponentModel
Imports ADODB
Imports CrystalDecisions.Shared

Partial Public Class frm_Rel_Agricola_OLD
    Inherits System.Windows.Forms.Form

#Region " Rotinas Controle de Entrega Geral "

    ''' <summary>
    ''' Runs the delivery control report. It validates the inputs, then filters
    ''' DBO.SRE_CONTROLE_ENTREGAS into TMP_CONTROLE_ENTREGAS under the current user's code, and
    ''' hands off to Relatorio. Any exception is routed to Trata_Erros with this method's name.
    ''' </summary>
    Private Sub Controle_Entrega()
        Try
            ' Each status update is followed by Application.DoEvents so the status bar repaints
            ' during the long database calls that follow.
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            ' Missing or invalid dates are only flagged on the ErrorProvider here. Nothing stops
            ' at this point; the single check below decides.
            If Not IsDate(txt_DtInicial.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")

            If Not IsDate(txt_DtFinal.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")

            ' The range check runs only when both texts parse as dates, because CDate on an
            ' invalid text would throw.
            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then _
            If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final inferior a Data Inicial.")

            ' This sees errors raised just above and also any left by the field Validating
            ' handlers. One outstanding error blocks the report and moves focus to the first
            ' offending control.
            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim dtInicial As Date = CDate(txt_DtInicial.Text)
            Dim dtFinal As Date = CDate(txt_DtFinal.Text)

            ' CD_LANCAMENTO > 0 always holds a condition, so every optional filter can be appended
            ' uniformly with a leading AND.
            Dim sSql As String = "(CD_LANCAMENTO > 0)"
            ' Dates are written as yyyy-MM-dd text and converted with style 102. The SQL literal
            ' therefore does not depend on the workstation's date format. BETWEEN includes both
            ' ends.
            sSql &= " AND (DT_LANCAMENTO BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"
            ' A filter box adds its condition only when its text is numeric. Blank or non-numeric
            ' boxes leave that column unfiltered.
            If IsNumeric(txt_Filial.Text) Then sSql &= " AND (CD_FILIAL = " & CLng(txt_Filial.Text) & ")"
            If IsNumeric(txt_Empresa.Text) Then sSql &= " AND (CD_EMPRESA = " & CLng(txt_Empresa.Text) & ")"
            ' Product accepts a semicolon list. For input "5;x;007", Codigos_Numericos gives
            ' "5;7", and the replacement turns it into (CD_MATERIAL = 5 OR CD_MATERIAL = 7). The
            ' outer parentheses keep the OR inside the AND chain.
            If Codigos_Numericos(txt_Produto.Text) <> "" Then sSql &= " AND (CD_MATERIAL = " & Replace(Codigos_Numericos(txt_Produto.Text), ";", " OR CD_MATERIAL = ") & ")"
            If IsNumeric(txt_SubGrupo.Text) Then sSql &= " AND (CD_SUBGRUPO = " & CLng(txt_SubGrupo.Text) & ")"
            If IsNumeric(txt_Entidade.Text) Then sSql &= " AND (CD_CLIENTE = " & CLng(txt_Entidade.Text) & ")"

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ' Rows are deleted only for Codigo_Usuario, so users sharing this temporary table do
            ' not wipe each other's data. The delete must run before the insert, or earlier
            ' results would pile up.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TMP_CONTROLE_ENTREGAS WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Pesquisando Lançamentos."
            Application.DoEvents()

            ' The insert and select column lists are paired by position, not by name: DS_CIDADE
            ' lands in DS_CIDADE_CLIENTE and DS_ABREVIATURA in DS_SIGLA. Any column added or
            ' removed must change both lists at the same place. The user code is inlined as a
            ' constant second column.
            ConexaoBd.CnBanco.Execute("INSERT INTO dbo.TMP_CONTROLE_ENTREGAS(CD_LANCAMENTO, CD_USUARIO,              CD_CLIENTE, CD_FILIAL, CD_EMPRESA, CD_MATERIAL, DS_ORIGEM, DS_CLIENTE, DS_CIDADE_CLIENTE, DS_MATERIAL, DS_SIGLA,       DS_HISTORICO, DT_LANCAMENTO, NR_DOCUMENTO, NR_QUANTIDADE_CREDITO, NR_QUANTIDADE_DEBITO, NR_QUANTIDADE_VENDIDA, VL_LANCAMENTO) " &
                                "SELECT" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "   CD_LANCAMENTO, " & Codigo_Usuario & ",  CD_CLIENTE, CD_FILIAL, CD_EMPRESA, CD_MATERIAL, DS_ORIGEM, DS_CLIENTE, DS_CIDADE," & vbTab & "     DS_MATERIAL, DS_ABREVIATURA, DS_HISTORICO, DT_LANCAMENTO, NR_DOCUMENTO, NR_QUANTIDADE_CREDITO, NR_QUANTIDADE_DEBITO, NR_QUANTIDADE_VENDIDA, VL_LANCAMENTO FROM DBO.SRE_CONTROLE_ENTREGAS WHERE (" & sSql & ")")
            sSql = String.Empty

            ' When Busca_RecordCount returns False for this user's rows, the method leaves before
            ' Relatorio is called and the status text is not reset to "Pronto.".
            If Not Busca_RecordCount("TMP_CONTROLE_ENTREGAS", "CD_USUARIO = " & Codigo_Usuario) Then _
            Exit Sub

            Relatorio()
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Splits a semicolon list and keeps only the numeric pieces, normalised through CLng. For
    ''' example, " 12;abc;;003" gives "12;3". It returns an empty string when nothing is numeric,
    ''' which callers treat as "no filter".
    ''' </summary>
    Private Function Codigos_Numericos(ByVal sCodigos As String) As String
        Dim lstCodigos As New List(Of String)
        For Each sCodigo As String In Split(sCodigos, ";")
            If IsNumeric(sCodigo) Then lstCodigos.Add(CStr(CLng(sCodigo)))
        Next
        Return Join(lstCodigos.ToArray(), ";")
    End Function

#End Region

#Region " Operação "

    Private Sub txt_Operacao_GotFocus(sender As Object, e As EventArgs) Handles txt_Operacao.GotFocus

        Call ComFocus(txt_Operacao,
                      "Código da Operação.", 1)

    End Sub

    Private Sub txt_Operacao_LostFocus(sender As Object, e As EventArgs) Handles txt_Operacao.LostFocus

        Call SemFocus(txt_Operacao, 1)

    End Sub

    Private Sub txt_Operacao_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Operacao.KeyPress

        ' Each typed character is replaced by whatever Numeros returns for its character code.
        ' Every keystroke in this box passes through that helper.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Operacao_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Operacao.KeyDown
        Try
            ' Pressing the key held in Cd_Campo_Pesq opens the same lookup as the operation
            ' button.
            If e.KeyCode = Cd_Campo_Pesq Then _
            Call btn_Operacao_Click(sender, e)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Operacao_Validating(sender As Object, e As CancelEventArgs) Handles txt_Operacao.Validating
        Try
            ' When the box text equals txt_DescCampo, validation is skipped entirely.
            If txt_Operacao.Text = txt_DescCampo Then _
            Exit Sub

            ' A non-numeric or empty value counts as "no operation filter". The label and any
            ' error are cleared without querying the database.
            If Not IsNumeric(txt_Operacao.Text) Then
                lbl_Operacao.Text = ""
                Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
                Exit Sub
            End If

            ' A client-side cursor is used so that RecordCount below holds the real row count.
            Dim rstOperacao As New Recordset
            rstOperacao.ActiveConnection = ConexaoBd.CnBanco
            rstOperacao.CursorLocation = CursorLocationEnum.adUseClient

            ' Looks the operation up through its CME and CFOP joins. Only DS_OPERACAO is read
            ' afterwards, but the inner joins mean an operation without matching CME and CFOP rows
            ' is reported as not found.
            Dim sSql As String = "SELECT dbo.TBL_CEREAIS_OPERACOES.CD_OPERACAO, dbo.TBL_CEREAIS_OPERACOES.DS_OPERACAO, dbo.TBL_CFOP.DS_CFOP_DENTRO, dbo.TBL_CFOP.DS_CFOP_FORA, " &
                        "dbo.TBL_CFOP.DS_NATUREZA_RESUMIDA FROM dbo.TBL_CEREAIS_OPERACOES INNER JOIN dbo.TBL_CME ON dbo.TBL_CEREAIS_OPERACOES.CD_CME = dbo.TBL_CME.CD_CME " &
                        "INNER JOIN dbo.TBL_CFOP ON dbo.TBL_CME.CD_CFOP_CONTRIBUINTE      = dbo.TBL_CFOP.CD_CFOP WHERE (dbo.TBL_CEREAIS_OPERACOES.CD_OPERACAO = " & txt_Operacao.Text & ")"

            Call rstOperacao.Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            sSql = String.Empty

            ' An unknown code sets the error and cancels validation, which keeps focus in the box
            ' until it is corrected or cleared.
            If (rstOperacao.RecordCount = 0) Then
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "Nenhum Registro com este Código")
                e.Cancel = True
            Else
                lbl_Operacao.Text = rstOperacao.Fields("DS_OPERACAO").Value
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Operacao, "")
            End If

            rstOperacao.Close()
            rstOperacao = Nothing

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub btn_Operacao_Click(sender As Object, e As EventArgs) Handles btn_Operacao.Click
        Try
            ' Stores this form's name in the shared frm_Nome before the search form opens, so code
            ' reading frm_Nome sees this form.
            frm_Nome = Me.Name

            Centra_Pesquisa(frm_PesqCereais_Operacoes, "frm_Cereais_Operacoes")

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Status "

    Private Sub txt_Status_GotFocus(sender As Object, e As EventArgs) Handles txt_Status.GotFocus

        Call ComFocus(txt_Status,
                      "Status.", 0)

    End Sub

    Private Sub txt_Status_LostFocus(sender As Object, e As EventArgs) Handles txt_Status.LostFocus

        ' Leaving the field calls SemFocus with 1, while ComFocus above was called with 0. The two
        ' arguments are not symmetric.
        Call SemFocus(txt_Status, 1)

    End Sub

    ''' <summary>
    ''' Unlike the operation and variety handlers, this one does not compare against txt_DescCampo.
    ''' An unknown code also sets the error without cancelling, so focus can still leave the box.
    ''' </summary>
    Private Sub txt_Status_Validating(sender As Object, e As CancelEventArgs) Handles txt_Status.Validating
        Try
            ' Only a single numeric code is looked up. Any other text, such as a semicolon list,
            ' clears the label and the error. Pesagem_Diaria then parses the list itself through
            ' Codigos_Numericos.
            If IsNumeric(txt_Status.Text) Then
                Dim rstStatus As New Recordset
                rstStatus.ActiveConnection = ConexaoBd.CnBanco
                rstStatus.CursorLocation = CursorLocationEnum.adUseClient

                Dim sSql As String = "SELECT CD_STATUS, DS_STATUS FROM DBO.TBL_STATUS WHERE CD_STATUS = " & txt_Status.Text
                Call rstStatus.Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                sSql = String.Empty

                If (rstStatus.RecordCount = 0) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "Nenhum Registro com este Código")
                Else
                    lbl_Status.Text = rstStatus.Fields("DS_STATUS").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "")
                End If

                rstStatus.Close()
                rstStatus = Nothing
            Else
                lbl_Status.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Status, "")
            End If
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region " Pesagem Diária "

    ''' <summary>
    ''' Runs the daily weighing report with the same validate, clear, insert and report sequence as
    ''' Controle_Entrega. It filters on DT_ENTRADA and supports more fields, using
    ''' DBO.SRE_CEREAIS_EXTRATO_PRODUTOR and TMP_CEREAIS_EXTRATO_PRODUTOR.
    ''' </summary>
    Private Sub Pesagem_Diaria()
        Try
            frm_Principal.st_Status.Text = "Aguarde... Definindo Filtros."
            Application.DoEvents()

            If Not IsDate(txt_DtInicial.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Informe a Data Inicial.")

            If Not IsDate(txt_DtFinal.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtFinal, "Informe a Data Final.")

            If IsDate(txt_DtInicial.Text) And IsDate(txt_DtFinal.Text) Then _
            If CDate(txt_DtFinal.Text) < CDate(txt_DtInicial.Text) Then _
            Provider_Erro(frm_Principal.ErrorProvider, txt_DtInicial, "Data Final inferior a Data Inicial.")

            If Verifica_ErrorProvider(Me, frm_Principal.ErrorProvider) = True Then
                MsgBox("Existem Campos que ainda não Foram Válidados. Favor Corrigir!", MsgBoxStyle.Critical, My.Application.Info.Title)
                Seta_Foco_Erro(frm_Principal.ErrorProvider, Me)
                Exit Sub
            End If

            Dim sSql As String = "(CD_LANCAMENTO > 0)"
            sSql &= " AND (DT_ENTRADA BETWEEN CONVERT(DATETIME, '" & Format(CDate(txt_DtInicial.Text), "yyyy-MM-dd") & "', 102) AND CONVERT(DATETIME, '" & Format(CDate(txt_DtFinal.Text), "yyyy-MM-dd") & "', 102))"
            If IsNumeric(txt_Filial.Text) Then sSql &= " AND (CD_FILIAL = " & CLng(txt_Filial.Text) & ")"
            If IsNumeric(txt_Empresa.Text) Then sSql &= " AND (CD_EMPRESA = " & CLng(txt_Empresa.Text) & ")"
            ' Here product takes a single numeric code, unlike the semicolon list accepted by the
            ' delivery report.
            If IsNumeric(txt_Produto.Text) Then sSql &= " AND (CD_PRODUTO = " & CLng(txt_Produto.Text) & ")"
            If IsNumeric(txt_SubGrupo.Text) Then sSql &= " AND (CD_SUBGRUPO = " & CLng(txt_SubGrupo.Text) & ")"
            If IsNumeric(txt_Entidade.Text) Then sSql &= " AND (CD_ENTIDADE = " & CLng(txt_Entidade.Text) & ")"
            If IsNumeric(txt_Operacao.Text) Then sSql &= " AND (CD_OPERACAO = " & CLng(txt_Operacao.Text) & ")"
            ' Status accepts a semicolon list. For "1;3" the clause becomes (CD_STATUS = 1 OR
            ' CD_STATUS = 3).
            If Codigos_Numericos(txt_Status.Text) <> "" Then sSql &= " AND (CD_STATUS = " & Replace(Codigos_Numericos(txt_Status.Text), ";", " OR CD_STATUS = ") & ")"
            If IsNumeric(txt_Classe.Text) Then sSql &= " AND (CD_CLASSE = " & CLng(txt_Classe.Text) & ")"
            ' The service number is not passed through CLng, so decimals survive. A comma is
            ' swapped for a dot to form the SQL numeric literal, so "2,5" becomes 2.5.
            If IsNumeric(txt_Servicos.Text) Then sSql &= " AND (NR_SERVICO = " & Replace(txt_Servicos.Text, ",", ".") & ")"
            If IsNumeric(txt_Safra.Text) Then sSql &= " AND (CD_SAFRA = " & CLng(txt_Safra.Text) & ")"
            If IsNumeric(txt_Area.Text) Then sSql &= " AND (CD_AREA = " & CLng(txt_Area.Text) & ")"
            If IsNumeric(txt_Transportador.Text) Then sSql &= " AND (CD_TRANSPORTADOR = " & CLng(txt_Transportador.Text) & ")"
            If IsNumeric(txt_Variedade.Text) Then sSql &= " AND (CD_VARIEDADE = " & CLng(txt_Variedade.Text) & ")"
            If IsNumeric(txt_Lavoura.Text) Then sSql &= " AND (CD_LAVOURA = " & CLng(txt_Lavoura.Text) & ")"

            frm_Principal.st_Status.Text = "Aguarde... Limpando Tabelas Temporárias."
            Application.DoEvents()

            ' Clears only the current user's rows before the insert, as in the delivery report.
            ConexaoBd.CnBanco.Execute("DELETE FROM DBO.TMP_CEREAIS_EXTRATO_PRODUTOR WHERE (CD_USUARIO = " & Codigo_Usuario & ")")

            frm_Principal.st_Status.Text = "Aguarde... Gerando Movimento Diário."
            Application.DoEvents()

            ' The columns are again paired by position. Source NR_IE_ENTIDADE fills NR_INSCRICAO,
            ' NR_CPFCNPJ_ENTIDADE fills NR_CPFCNPJ_PRODUTOR, and VL_ROYALTIE fills VL_ROYLATIE.
            ' Keep both lists aligned when editing.
            ConexaoBd.CnBanco.Execute("INSERT INTO DBO.TMP_CEREAIS_EXTRATO_PRODUTOR (CD_LANCAMENTO,     CD_USUARIO,         CD_PRODUTO, CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, NR_INDICE, NR_INSCRICAO,   NR_CPFCNPJ_PRODUTOR, DS_RENDIMENTO, DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYLATIE, VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA)" &
                                "SELECT                                        CD_LANCAMENTO, " & Codigo_Usuario & ", CD_PRODUTO, CD_TRANSPORTADOR, DS_TRANSPORTADOR, CD_AREA, DS_AREA, CD_STATUS, CD_ENTIDADE, CD_EMPRESA, CD_FILIAL, CD_ESTOQUE, CD_TIPO, CD_GERACAO_NF, NR_PLACA, NR_INDICE, NR_IE_ENTIDADE, NR_CPFCNPJ_ENTIDADE, DS_RENDIMENTO, DS_PRODUTO, DS_ENTIDADE, DS_FILIAL, CD_OPERACAO, DS_OPERACAO, DT_CADASTRO, DT_EMISSAO, DT_ENTRADA, DT_SAIDA, NR_GRAU_UMIDADE, NR_PR_DESC_UMIDADE, NR_VL_DESC_UMIDADE, NR_GRAU_IMPUREZA, NR_PR_DESC_IMPUREZA, NR_VL_DESC_IMPUREZA, NR_RENDIMENTO_INTEIRO, NR_RENDIMENTO_QUEBRADO, NR_DESCASCADO, NR_QUEBRA_TECNICA, NR_VERMELHO, NR_SECAGEM, NR_ARDIDOS, NR_PESO_ENTRADA, NR_NFP, NR_NFE, NR_PESO_NFP, NR_PESO_SAIDA, NR_PESO_TOTAL, NR_PESO_LIQUIDO, VL_UNITARIO, VL_TOTAL_NF, VL_DESCASCADO, VL_QUEBRA_TECNICA, VL_VERMELHO, VL_SECAGEM, VL_ARDIDOS, NR_SERVICO, VL_SERVICO, VL_FUNRURAL, VL_ROYALTIE, VL_DESCONTOS, NR_PH_INICIAL, NR_PH_FINAL, NR_CORRECAO, CD_CLASSE, DS_CLASSE, CD_SILO, DS_SILO, CD_VARIEDADE, DS_VARIEDADE, CD_LAVOURA, DS_LAVOURA FROM DBO.SRE_CEREAIS_EXTRATO_PRODUTOR WHERE (" & sSql & ")")
            sSql = String.Empty

            ' Stops without a report when Busca_RecordCount returns False for this user's rows.
            If Not Busca_RecordCount("TMP_CEREAIS_EXTRATO_PRODUTOR", "CD_USUARIO = " & Codigo_Usuario) Then _
            Exit Sub

            Relatorio()
            frm_Principal.st_Status.Text = "Pronto."
        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#Region " Variedade "

    Private Sub txt_Variedade_GotFocus(sender As Object, e As EventArgs) Handles txt_Variedade.GotFocus

        Call ComFocus(txt_Variedade,
                      "Código da Variedade.", 1)

    End Sub

    Private Sub txt_Variedade_LostFocus(sender As Object, e As EventArgs) Handles txt_Variedade.LostFocus

        Call SemFocus(txt_Variedade, 1)

    End Sub

    Private Sub txt_Variedade_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Variedade.KeyPress

        ' Keystrokes are filtered through Numeros, as in the operation box.
        e.KeyChar = Convert.ToChar(Numeros(Convert.ToInt32(e.KeyChar)))

    End Sub

    Private Sub txt_Variedade_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Variedade.KeyDown
        Try
            If e.KeyCode = Cd_Campo_Pesq Then _
            Call btn_Variedade_Click(sender, e)

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txt_Variedade_Validating(sender As Object, e As CancelEventArgs) Handles txt_Variedade.Validating
        Try
            ' Skips validation when the text equals txt_DescCampo.
            If txt_Variedade.Text = txt_DescCampo Then _
            Exit Sub

            ' A numeric code is checked against DBO.TBL_CEREAIS_VARIEDADES. Anything else is
            ' treated as "no variety filter", and the label and error are cleared.
            If IsNumeric(txt_Variedade.Text) Then
                Dim rstVariedade As New Recordset
                rstVariedade.ActiveConnection = ConexaoBd.CnBanco
                rstVariedade.CursorLocation = CursorLocationEnum.adUseClient

                Dim sSql As String = "SELECT DS_VARIEDADE FROM DBO.TBL_CEREAIS_VARIEDADES WHERE CD_VARIEDADE = " & txt_Variedade.Text
                Call rstVariedade.Open(sSql, , CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
                sSql = String.Empty

                ' A missing variety sets the error and cancels validation, holding focus in the
                ' box just like the operation field.
                If (rstVariedade.RecordCount = 0) Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "Nenhum Registro com este Código")
                    e.Cancel = True
                Else
                    lbl_Variedade.Text = rstVariedade.Fields("DS_VARIEDADE").Value
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
                End If

                rstVariedade.Close()
                rstVariedade = Nothing
            Else
                lbl_Variedade.Text = ""
                Call Provider_Erro(frm_Principal.ErrorProvider, txt_Variedade, "")
            End If

        Catch ex As Exception
            Trata_Erros(ex.Message & vbCrLf & "Natureza do Evento: " & Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

End Class
