''' <summary>
''' Plain value holder: four read-write properties, each passing straight through to its private
''' field, with no validation or defaults. A fresh instance reports numeroparcela 0, datapagamento
''' DateTime.MinValue, and percentual and valor 0.0; nothing here computes valor from percentual or
''' the reverse.
''' </summary>
Public Class ProjecaoRequisicao

#Region "Properties"

   Private _numeroparcela As Integer
   Public Property numeroparcela() As Integer
      Get
         Return _numeroparcela
      End Get
      Set(ByVal value As Integer)
         _numeroparcela = value
      End Set
   End Property

   Private _datapagamento As DateTime
   Public Property datapagamento() As DateTime
      Get
         Return _datapagamento
      End Get
      Set(ByVal value As DateTime)
         _datapagamento = value
      End Set
   End Property

   Private _percentual As Double
   Public Property percentual() As Double
      Get
         Return _percentual
      End Get
      Set(ByVal value As Double)
         _percentual = value
      End Set
   End Property

   Private _valor As Double
   Public Property valor() As Double
      Get
         Return _valor
      End Get
      Set(ByVal value As Double)
         _valor = value
      End Set
   End Property

#End Region

End Class
