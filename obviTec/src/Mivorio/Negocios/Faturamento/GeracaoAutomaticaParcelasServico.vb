Imports Mivorio.Empresarial.DBO
Imports Mivorio.Empresarial.Entities.Faturamento
Imports Mivorio.Empresarial.Repositorio.Faturamentos

Namespace Global.Mivorio.Empresarial.Negocios.Faturamento

    ''' <summary>
    ''' Splits a payment into instalments after its payment method: cash gives one instalment on
    ''' the payment date; instalments split the value evenly (the last one takes the rounding),
    ''' the first due after DiasPrimeiraParcela days and the next ones DiasEntreParcelas apart.
    ''' </summary>
    Partial Public Class GeracaoAutomaticaParcelasServico

        Private ReadOnly _origem As OrigemPagamento
        Private ReadOnly _pagamento As Pagamento
        Private ReadOnly _repositorio As RepositorioBaseEmpresarial

        Public Sub New(origem As OrigemPagamento, pagamento As Pagamento, repositorio As RepositorioBaseEmpresarial)
            _origem = origem
            _pagamento = pagamento
            _repositorio = repositorio
        End Sub

        ''' <summary>The instalments; a down payment (valorEntrada &gt; 0) becomes instalment 1 on the payment date.</summary>
        Public Function GerarParcelas(valorEntrada As Decimal) As List(Of Parcela)
            Dim parcelas As New List(Of Parcela)
            Dim numeroParcelas = 1, diasPrimeira = 0, diasEntre = 30
            If _pagamento.TipoPagamento = Enumeradores.TipoPagamento.APrazo AndAlso _pagamento.CodigoFormaPagamento.HasValue Then
                Dim forma = New FaturamentoRepositorio(_repositorio).ObterFormaPagamento(_pagamento.CodigoFormaPagamento.Value)
                If forma IsNot Nothing Then
                    numeroParcelas = forma.NumeroParcelas
                    diasPrimeira = forma.DiasPrimeiraParcela
                    diasEntre = forma.DiasEntreParcelas
                End If
            End If

            If valorEntrada > 0 Then parcelas.Add(NovaParcela(1, valorEntrada, _pagamento.DataCadastro))

            Dim restante = _pagamento.Valor - valorEntrada
            Dim valorParcela = Math.Round(restante / numeroParcelas, 2)
            For i = 0 To numeroParcelas - 1
                Dim valor = If(i = numeroParcelas - 1, restante - valorParcela * (numeroParcelas - 1), valorParcela)
                Dim vencimento = If(_pagamento.TipoPagamento = Enumeradores.TipoPagamento.AVista, _pagamento.DataCadastro, _pagamento.DataCadastro.AddDays(diasPrimeira + diasEntre * i))
                parcelas.Add(NovaParcela(parcelas.Count + 1, valor, vencimento))
            Next
            Return parcelas
        End Function

        Private Function NovaParcela(numero As Integer, valor As Decimal, vencimento As Date) As Parcela
            Return New Parcela With {
                .Origem = _origem,
                .CodigoLancamento = _pagamento.CodigoLancamento,
                .NumeroParcela = numero,
                .CodigoCarteira = _pagamento.CodigoCarteira,
                .Valor = valor,
                .DataVencimento = vencimento.Date}
        End Function

    End Class

End Namespace
