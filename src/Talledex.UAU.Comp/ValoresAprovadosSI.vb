' Carries one row for a key made of empresa, obra, produto, contrato, Item, Servico, Insumo and
' Mes, together with TotalSi, three further amounts and a FechamentoAutomatico flag, and exposes
' it to COM through ComClass. Every property reads and writes its own backing field with no
' validation or derived values. No constructor is declared, so the compiler-supplied parameterless
' one serves COM clients, and all amounts start at 0 and the flag at False.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class ValoresAprovadosSI
   ''' <summary>
   ''' Short, unlike the Integer Empresa of Planejamento, so a value copied from there must fit the
   ''' Short range.
   ''' </summary>
   Private _empresa As Short
   Public Property empresa As Short
      Get
         Return _empresa
      End Get
      Set(ByVal Value As Short)
         _empresa = Value
      End Set
   End Property

   Private _obra As String
   Public Property obra As String
      Get
         Return _obra
      End Get
      Set(ByVal Value As String)
         _obra = Value
      End Set
   End Property

   Private _produto As Integer
   Public Property produto As Integer
      Get
         Return _produto
      End Get
      Set(ByVal Value As Integer)
         _produto = Value
      End Set
   End Property

   Private _contrato As Integer
   Public Property contrato As Integer
      Get
         Return _contrato
      End Get
      Set(ByVal Value As Integer)
         _contrato = Value
      End Set
   End Property

   Private _item As String
   Public Property Item As String
      Get
         Return _item
      End Get
      Set(ByVal Value As String)
         _item = Value
      End Set
   End Property

   Private _servico As String
   Public Property Servico As String
      Get
         Return _servico
      End Get
      Set(ByVal Value As String)
         _servico = Value
      End Set
   End Property

   Private _insumo As String
   Public Property Insumo As String
      Get
         Return _insumo
      End Get
      Set(ByVal Value As String)
         _insumo = Value
      End Set
   End Property

   Private _mes As Date
   Public Property Mes As Date
      Get
         Return _mes
      End Get
      Set(ByVal Value As Date)
         _mes = Value
      End Set
   End Property


   ''' <summary>
   ''' TotalSi, ValorAcresc, ValorDesc and ValorParcelaExc are stored separately; nothing here
   ''' combines them, so the caller must compute any net figure.
   ''' </summary>
   Private _totalSi As Double
   Public Property TotalSi As Double
      Get
         Return _totalSi
      End Get
      Set(ByVal Value As Double)
         _totalSi = Value
      End Set
   End Property


   Private _valorAcresc As Double
   Public Property ValorAcresc As Double
      Get
         Return _valorAcresc
      End Get
      Set(ByVal Value As Double)
         _valorAcresc = Value
      End Set
   End Property

   Private _valorDesc As Double
   Public Property ValorDesc As Double
      Get
         Return _valorDesc
      End Get
      Set(ByVal Value As Double)
         _valorDesc = Value
      End Set
   End Property

   Private _valorParcelaExc As Double
   Public Property ValorParcelaExc As Double
      Get
         Return _valorParcelaExc
      End Get
      Set(ByVal Value As Double)
         _valorParcelaExc = Value
      End Set
   End Property

   Private _fechamentoAutomatico As Boolean
   Public Property FechamentoAutomatico As Boolean
      Get
         Return _fechamentoAutomatico
      End Get
      Set(value As Boolean)
         _fechamentoAutomatico = value
      End Set
   End Property


End Class
