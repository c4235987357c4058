Imports Mivorio.Empresarial.DBO

''' <summary>
''' The ticket's weighing rules. The operation's stock direction (CD_ESTOQUE: 1 entry, 2 exit) says which weight is
''' the gross one: an entry arrives loaded (first weight gross, second tare), an exit arrives empty (first weight
''' tare, second gross). Gross less tare is the weight; the discount table of the product in the branch
''' (frm_Cereais_Tabela_Descontos) gives the discount percentages of the grades typed, where the operation uses
''' the moisture/impurity tables (X_USA_TABELA_UMIDADE/X_USA_TABELA_IMPUREZA); the net weight is the weight less
''' the discounts.
''' </summary>
Partial Public Class frm_Cereais_Movimento_Entrada_Saida

    ''' <summary>What the weighing gives, in Kg (percentages as typed in the discount table).</summary>
    Private Class Resultado_Pesagem
        Public Peso_Total, Pr_Umidade, Desc_Umidade, Pr_Impureza, Desc_Impureza, Pr_Secagem, Desc_Secagem, Descontos, Peso_Liquido, Valor_Total As Double
    End Class

    Private Pesagem As New Resultado_Pesagem
    Private Cd_Estoque As Integer
    Private Usa_Tabela_Umidade As Boolean
    Private Usa_Tabela_Impureza As Boolean

    Private Const Sql_Operacao As String = "SELECT CD_OPERACAO, DS_OPERACAO, CD_ESTOQUE, X_USA_TABELA_UMIDADE, X_USA_TABELA_IMPUREZA FROM DBO.TBL_CEREAIS_OPERACOES WHERE (CD_OPERACAO = ?)"
    Private Const Estoque_Saida As Integer = 2

    ''' <summary>The stock direction and the discount tables the operation (a row of Sql_Operacao) uses.</summary>
    Private Sub Carrega_Operacao(ByVal TbOperacao As ADODB.Recordset)
        If TbOperacao Is Nothing OrElse TbOperacao.EOF Then
            Cd_Estoque = 0 : Usa_Tabela_Umidade = False : Usa_Tabela_Impureza = False
            Exit Sub
        End If
        Cd_Estoque = If(IsNumeric(TbOperacao.Fields("CD_ESTOQUE").Value), CInt(TbOperacao.Fields("CD_ESTOQUE").Value), 0)
        Usa_Tabela_Umidade = IsNumeric(TbOperacao.Fields("X_USA_TABELA_UMIDADE").Value) AndAlso CInt(TbOperacao.Fields("X_USA_TABELA_UMIDADE").Value) = 1
        Usa_Tabela_Impureza = IsNumeric(TbOperacao.Fields("X_USA_TABELA_IMPUREZA").Value) AndAlso CInt(TbOperacao.Fields("X_USA_TABELA_IMPUREZA").Value) = 1
    End Sub

    ''' <summary>
    ''' The discount of a grade in the product's discount table (branch, and the variety's rows before the rows of no
    ''' variety): {percentage, drying percentage}. A grade range of the registered discount named Tipo (UMIDADE,
    ''' IMPUREZA) that holds the grade gives its percentage, none when the grade is within the range's tolerance;
    ''' otherwise the table's single grades give the row of the highest grade not above it (moisture also gives its
    ''' drying). No grade, no table or a grade outside every range: no discount.
    ''' </summary>
    Private Function Percentual_Desconto(ByVal Tipo As String, ByVal Grau As Double) As Double()
        Dim Sem_Desconto As Double() = {0, 0}
        If Grau <= 0 OrElse Not IsNumeric(txt_Produto.Text) OrElse Not IsNumeric(txt_Filial.Text) Then Return Sem_Desconto

        Dim Repositorio = RepositorioBaseEmpresarial.ObterInstancia()
        Dim Produto As Integer = CInt(txt_Produto.Text), Filial As Integer = CInt(txt_Filial.Text)
        Dim Variedade As Integer = CInt(Val(txt_Variedade.Text))

        Dim Faixas As DataTable = Repositorio.Consultar(
            "SELECT VL_PERCENTUAL_DESCONTO, NR_TOLERANCIA FROM DBO.SEL_CEREAIS_TABELAS_DESCONTOS " &
            "WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p1 AND X_UTILIZA_TABELA_DESCONTOS = 1 AND (CD_VARIEDADE = @p2 OR CD_VARIEDADE IS NULL) " &
            "AND DS_DESCONTO LIKE @p3 AND NR_GRAU <= @p4 AND COALESCE(NR_GRAU_FINAL, NR_GRAU) >= @p4 ORDER BY COALESCE(CD_VARIEDADE, 0) DESC",
            Produto, Filial, Variedade, Tipo & "%", CDec(Grau))
        If Faixas.Rows.Count > 0 Then
            Dim Faixa As DataRow = Faixas.Rows(0)
            If Not IsDBNull(Faixa("NR_TOLERANCIA")) AndAlso Grau <= CDbl(Faixa("NR_TOLERANCIA")) Then Return Sem_Desconto
            Return {If(IsDBNull(Faixa("VL_PERCENTUAL_DESCONTO")), 0.0, CDbl(Faixa("VL_PERCENTUAL_DESCONTO"))), 0}
        End If

        Dim Graus As DataTable = Repositorio.Consultar(
            "SELECT NR_PR_DESCONTO_UMIDADE, NR_PR_DESCONTO_IMPUREZA, NR_PR_DESCONTO_SECAGEM FROM DBO.TBL_CEREAIS_TABELAS_DESCONTOS " &
            "WHERE CD_MATERIAL = @p0 AND CD_FILIAL = @p1 AND COALESCE(X_UTILIZA_TABELA_DESCONTOS, 0) = 0 AND (CD_VARIEDADE = @p2 OR CD_VARIEDADE IS NULL) " &
            "AND NR_GRAU <= @p3 ORDER BY COALESCE(CD_VARIEDADE, 0) DESC, NR_GRAU DESC",
            Produto, Filial, Variedade, CDec(Grau))
        If Graus.Rows.Count = 0 Then Return Sem_Desconto
        Dim Linha As DataRow = Graus.Rows(0)
        Dim Numero = Function(Coluna As String) If(IsDBNull(Linha(Coluna)), 0.0, CDbl(Linha(Coluna)))
        If Tipo = "UMIDADE" Then Return {Numero("NR_PR_DESCONTO_UMIDADE"), Numero("NR_PR_DESCONTO_SECAGEM")}
        Return {Numero("NR_PR_DESCONTO_IMPUREZA"), 0}
    End Function

    ''' <summary>
    ''' Works the net weight out from the weights and grades typed and shows it. Without the second weight the
    ''' ticket is pending: only the percentages show. A second weight that gives a gross below the tare is refused.
    ''' </summary>
    Private Sub Calcula_Peso()
        Try
            Pesagem = New Resultado_Pesagem
            Dim Entrada As Double = Peso(txt_Peso_Entrada), Saida As Double = Peso(txt_Peso_Saida)

            If Usa_Tabela_Umidade Then
                Dim Umidade = Percentual_Desconto("UMIDADE", Peso(txt_Umidade))
                Pesagem.Pr_Umidade = Umidade(0)
                Pesagem.Pr_Secagem = Umidade(1)
            End If
            If Usa_Tabela_Impureza Then Pesagem.Pr_Impureza = Percentual_Desconto("IMPUREZA", Peso(txt_Impureza))(0)

            Call Provider_Erro(frm_Principal.ErrorProvider, txt_Peso_Saida, "")
            If Saida > 0 Then
                Dim Bruto As Double = If(Cd_Estoque = Estoque_Saida, Saida, Entrada)
                Dim Tara As Double = If(Cd_Estoque = Estoque_Saida, Entrada, Saida)
                If Bruto < Tara Then
                    Call Provider_Erro(frm_Principal.ErrorProvider, txt_Peso_Saida,
                                       If(Cd_Estoque = Estoque_Saida, "Peso de Saída Menor que o Peso de Entrada (Tara).", "Peso de Saída Maior que o Peso de Entrada."))
                Else
                    Pesagem.Peso_Total = Bruto - Tara
                End If
            End If

            With Pesagem
                .Desc_Umidade = Math.Round(.Peso_Total * .Pr_Umidade / 100, MidpointRounding.AwayFromZero)
                .Desc_Impureza = Math.Round(.Peso_Total * .Pr_Impureza / 100, MidpointRounding.AwayFromZero)
                .Desc_Secagem = Math.Round(.Peso_Total * .Pr_Secagem / 100, MidpointRounding.AwayFromZero)
                .Descontos = .Desc_Umidade + .Desc_Impureza + .Desc_Secagem
                .Peso_Liquido = .Peso_Total - .Descontos
                .Valor_Total = Math.Round(.Peso_Liquido * Peso(txt_VlUnitario), 2)

                lbl_Pr_Umidade.Text = Format(.Pr_Umidade, "0.00") & " %"
                lbl_Pr_Impureza.Text = Format(.Pr_Impureza, "0.00") & " %"
                lbl_Pr_Secagem.Text = Format(.Pr_Secagem, "0.00") & " %"
                lbl_Desc_Umidade.Text = Format(.Desc_Umidade, "#,##0")
                lbl_Desc_Impureza.Text = Format(.Desc_Impureza, "#,##0")
                lbl_Desc_Secagem.Text = Format(.Desc_Secagem, "#,##0")
                lbl_Peso_Total.Text = Format(.Peso_Total, "#,##0")
                lbl_Descontos.Text = Format(.Descontos, "#,##0")
                lbl_Peso_Liquido.Text = Format(.Peso_Liquido, "#,##0")
                lbl_VlTotal.Text = Format(.Valor_Total, "#,##0.00")
            End With

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The contract's quantity, what the producer's tickets under it moved (net, MovimentacaoDeCereais) and what is
    ''' left.
    ''' </summary>
    Private Sub Mostra_Saldo_Contrato()
        Try
            lbl_Saldo_Contrato.Text = ""
            If Not IsNumeric(txt_Contrato.Text) OrElse Not IsNumeric(txt_Entidade.Text) OrElse lbl_Contrato.Text = "" Then Exit Sub

            Dim Movimentacao As New MovimentacaoDeCereais(CInt(Val(lbl_Cod.Text)), CInt(txt_Contrato.Text), CInt(txt_Entidade.Text))
            Dim TbContrato As ADODB.Recordset = Executar_Consulta(ConexaoBd.CnBanco, "SELECT NR_QUANTIDADE FROM DBO.TBL_CEREAIS_CONTRATOS WHERE (CD_CONTRATO = ?)", CLng(txt_Contrato.Text))
            Dim Contratado As Double = If(TbContrato.EOF OrElse Not IsNumeric(TbContrato.Fields(0).Value), 0, CDbl(TbContrato.Fields(0).Value))
            Dim Movimentado As Double = Math.Abs(Movimentacao.Total_Entradas_Liquido - Movimentacao.Total_Saidas_Liquido)

            lbl_Saldo_Contrato.Text = "Contratado: " & Format(Contratado, "#,##0") & "   Movimentado: " & Format(Movimentado, "#,##0") &
                                      "   Saldo: " & Format(Contratado - Movimentado, "#,##0")

        Catch ex As Exception
            Call Trata_Erros(ex.Message & vbNewLine &
                             "Natureza do Evento: " & System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
