' Groups the ItemDevolucao entries of one process and derives totals and balances from them. The
' two SetvalorAbater methods spread a deduction over the items with a matching code and add it to
' a running process total. The Saldo properties subtract those running totals from the item sums.
' Itens starts as Nothing, so it must be assigned before any total, ItensParaDevolver or Set
' method is used, or those members throw.
Imports Talledex.UAU.Comp
Public Class ProcessoAfetado

   Private _empresa As Short
   Private _obra As String
   Private _numeroProcesso As Integer

   Private _controlaEstoque As Boolean

   ''' <summary>
   ''' Running deduction totals. The Set methods add to them, while the public setters replace them
   ''' outright.
   ''' </summary>
   Private _totalAbaterValorAPagar As Double
   Private _totalAbaterValorPago As Double

   ''' <summary>
   ''' Has no initializer, unlike the action list below, so it stays Nothing until Itens is
   ''' assigned.
   ''' </summary>
   Private _itens As List(Of ItemDevolucao)

   ''' <summary>
   ''' Starts as an empty list, so callers can add actions without assigning one first.
   ''' </summary>
   Private _listaAcaoTipoDevolucao As New List(Of Enumeradores.AcaoDevolucao)

   Public Property Empresa() As Short
      Get
         Return _empresa
      End Get
      Set(ByVal value As Short)
         _empresa = value
      End Set
   End Property

   Public Property Obra() As String
      Get
         Return _obra
      End Get
      Set(ByVal value As String)
         _obra = value
      End Set
   End Property

   Public Property NumeroProcesso() As Integer
      Get
         Return _numeroProcesso
      End Get
      Set(ByVal value As Integer)
         _numeroProcesso = value
      End Set
   End Property

   Public Property ControlaEstoque() As Boolean
      Get
         Return _controlaEstoque
      End Get
      Set(ByVal value As Boolean)
         _controlaEstoque = value
      End Set
   End Property

   ''' <summary>
   ''' Sums TotalAPagar over every item, including items with nothing to return, then passes the
   ''' result through MetodosGerais.ArredN with 2.
   ''' </summary>
   Public ReadOnly Property TotalvalorAPagar() As Double
      Get
         Return MetodosGerais.ArredN(_itens.Sum(Function(x) x.TotalAPagar), 2)
      End Get
   End Property

   Public ReadOnly Property TotalvalorPago() As Double
      Get
         Return MetodosGerais.ArredN(_itens.Sum(Function(x) x.TotalPago), 2)
      End Get
   End Property

   ''' <summary>
   ''' The subtraction uses the raw field before ArredN. For example, items with TotalAPagar 100 and
   ''' 50 and an accumulated deduction of 30 give 120.
   ''' </summary>
   Public ReadOnly Property SaldovalorAPagar() As Double
      Get
         Return MetodosGerais.ArredN(_itens.Sum(Function(x) x.TotalAPagar) - _totalAbaterValorAPagar, 2)
      End Get
   End Property

   Public ReadOnly Property SaldovalorPago() As Double
      Get
         Return MetodosGerais.ArredN(_itens.Sum(Function(x) x.TotalPago) - _totalAbaterValorPago, 2)
      End Get
   End Property

   ''' <summary>
   ''' The getter passes the value through ArredN, but the stored field keeps the raw sum, and the
   ''' Saldo properties use that raw sum.
   ''' </summary>
   Public Property TotalAbaterValorAPagar() As Double
      Get
         Return MetodosGerais.ArredN(_totalAbaterValorAPagar, 2)
      End Get
      Set(ByVal value As Double)
         _totalAbaterValorAPagar = value
      End Set
   End Property

   Public Property TotalAbaterValorPago() As Double
      Get
         Return MetodosGerais.ArredN(_totalAbaterValorPago, 2)
      End Get
      Set(ByVal value As Double)
         _totalAbaterValorPago = value
      End Set
   End Property

   Public Property Itens() As List(Of ItemDevolucao)
      Get
         Return _itens
      End Get
      Set(ByVal value As List(Of ItemDevolucao))
         _itens = value
      End Set
   End Property

   ''' <summary>
   ''' Keeps any item whose QtdeDevolver is not zero, negative ones included, with the largest
   ''' TotalItem first. The result is a new list, so adding or removing entries does not change
   ''' _itens.
   ''' </summary>
   Public ReadOnly Property ItensParaDevolver() As List(Of ItemDevolucao)
      Get
         Return _itens.FindAll(Function(x) Not x.QtdeDevolver = 0).OrderByDescending(Function(x) x.TotalItem).ToList
      End Get
   End Property

   Public Property ListaAcaoTipoDevolucao As List(Of Enumeradores.AcaoDevolucao)
      Get
         Return _listaAcaoTipoDevolucao
      End Get
      Set(value As List(Of Enumeradores.AcaoDevolucao))
         _listaAcaoTipoDevolucao = value
      End Set
   End Property

   ''' <summary>
   ''' Every item whose code matches gets the full amount, not a share. For example, two "A" items
   ''' priced 10 and 5 with an amount of 20 each gain 20 in ValorAbaterTotalAPagar and 2 and 4 in
   ''' quantity. A Preco of 0 yields Infinity or NaN instead of an exception.
   ''' </summary>
   Public Sub SetvalorAbaterTotalAPagar(ByVal codigoItem As String, ByVal ValorAbaterTotalAPagar As Double)
      Try
         Me._itens.FindAll(Function(x) x.CodigoItem = codigoItem).ForEach(Sub(w)
                                                                             w.ValorAbaterTotalAPagar += ValorAbaterTotalAPagar
                                                                             w.QtdeDevolverPorItemAPagar += ValorAbaterTotalAPagar / w.Preco
                                                                          End Sub)
         ' Added once no matter how many items matched, including when none did.
         Me._totalAbaterValorAPagar += ValorAbaterTotalAPagar
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Mirrors SetvalorAbaterTotalAPagar for the paid side. Each matching item gets the whole amount
   ''' and a quantity of amount divided by Preco.
   ''' </summary>
   Public Sub SetvalorAbaterTotalPago(ByVal codigoItem As String, ByVal ValorAbaterTotalPago As Double)
      Try
         Me._itens.FindAll(Function(x) x.CodigoItem = codigoItem).ForEach(Sub(w)
                                                                             w.ValorAbaterTotalPago += ValorAbaterTotalPago
                                                                             w.QtdeDevolverPorItemPago += ValorAbaterTotalPago / w.Preco
                                                                          End Sub)
         ' Added once per call, even when no item has the given code.
         Me._totalAbaterValorPago += ValorAbaterTotalPago
      Catch ex As Exception
         Throw
      End Try
   End Sub
End Class
