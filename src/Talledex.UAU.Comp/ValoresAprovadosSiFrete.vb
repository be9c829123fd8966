' Carries the same key as ValoresAprovadosSI (empresa, obra, produto, contrato, Item, Servico,
' Insumo and Mes) with a single TotalSi, and leaves out the adjustment amounts and the
' FechamentoAutomatico flag. It is exposed to COM through ComClass, and each property simply reads
' and writes its own field.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class ValoresAprovadosSiFrete
   ''' <summary>
   ''' Short, as in the other SI holders, so a value copied from Planejamento.Empresa must fit the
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


   Private _totalSi As Double
   Public Property TotalSi As Double
      Get
         Return _totalSi
      End Get
      Set(ByVal Value As Double)
         _totalSi = Value
      End Set
   End Property
End Class
