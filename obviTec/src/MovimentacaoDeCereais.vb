''' <summary>
''' Holds one contract's grain movement for one entity. The constructor loads the current ticket by
''' its launch code and every ticket for the contract and entity pair. The total properties re-sum
''' that list on each read, so they follow later changes to it. Entry and exit totals share two
''' helpers that choose the field by a flag.
''' </summary>
Public Class MovimentacaoDeCereais
  Private _Contrato As Integer = 0
  Private _Movimentacao As List(Of EntadaSaidaDeCereais) = Nothing
  ''' <summary>
  ''' Only the constructor sets the contract, since the setter is private.
  ''' </summary>
  Public Property Contrato As Integer
    Get
      Return _Contrato
    End Get
    Private Set(value As Integer)
      _Contrato = value
    End Set
  End Property
  Public Property Entidade As Integer = 0
  Public Property TicketAtual As EntadaSaidaDeCereais = Nothing
  Public Property Movimentacao As List(Of EntadaSaidaDeCereais)
    Get
      Return _Movimentacao
    End Get
    Private Set(value As List(Of EntadaSaidaDeCereais))
      _Movimentacao = value
    End Set
  End Property
  Public ReadOnly Property Total_Peso_Saidas As Double
    Get
      Return TotalizadorPesoEntradasSaidas(False)
    End Get
  End Property
  Public ReadOnly Property Total_Peso_Entradas As Double
    Get
      Return TotalizadorPesoEntradasSaidas()
    End Get
  End Property
  Public ReadOnly Property Total_Saidas_Liquido As Double
    Get
      Return TotalizadorEntradasSaidasLiquido(False)
    End Get
  End Property
  Public ReadOnly Property Total_Entradas_Liquido As Double
    Get
      Return TotalizadorEntradasSaidasLiquido()
    End Get
  End Property
  Public Sub New(Codigo_Lancamento As Integer, Codigo_Contrato As Integer, Codigo_Entidade As Integer)
    ' Inicializar runs first so both members hold empty objects before the loads replace them.
    Inicializar()
    Contrato = Codigo_Contrato
    Entidade = Codigo_Entidade
    TicketAtual = EntadaSaidaDeCereais.CarregarLancamento(Codigo_Lancamento)
    Movimentacao = EntadaSaidaDeCereais.CarregarLancamentos(Codigo_Contrato, Codigo_Entidade)
  End Sub
  Private Sub Inicializar()
    TicketAtual = New EntadaSaidaDeCereais
    Movimentacao = New List(Of EntadaSaidaDeCereais)
  End Sub
  ''' <summary>
  ''' Entrada defaults to True and sums entry net weights, while False sums exit net weights; an
  ''' empty list gives 0.
  ''' </summary>
  Private Function TotalizadorEntradasSaidasLiquido(Optional Entrada As Boolean = True) As Double
    Dim Movimentado As Double
    If Entrada Then
      Movimentado = Movimentacao.Sum(Function(m) m.Nr_Peso_Liquido_Entrada)
    Else
      Movimentado = Movimentacao.Sum(Function(m) m.Nr_Peso_Liquido_Saida)
    End If
    Return Movimentado
  End Function
  ''' <summary>
  ''' Tickets with Nr_Peso_Entrada 100 and 250 give Total_Peso_Entradas 350.
  ''' </summary>
  Private Function TotalizadorPesoEntradasSaidas(Optional Entrada As Boolean = True) As Double
    Dim Movimentado As Double
    If Entrada Then
      Movimentado = Movimentacao.Sum(Function(m) m.Nr_Peso_Entrada)
    Else
      Movimentado = Movimentacao.Sum(Function(m) m.Nr_Peso_Saida)
    End If
    Return Movimentado
  End Function
End Class
