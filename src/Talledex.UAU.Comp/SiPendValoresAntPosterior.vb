' Carries one row with two totals for a key made of empresa, obra, produto, contrato, Item,
' Servico, Insumo and Mes, and exposes it to COM through ComClass. Each property reads and writes
' its own backing field with no checks or derived values. No constructor is declared, so the
' compiler-supplied parameterless one lets COM create the object. TotalSi_MesMenor and
' TotalSi_MesMaior are independent values that callers fill.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class SiPendValoresAntPosterior
   ''' <summary>
   ''' empresa is Short here while Planejamento.Empresa is Integer, so a value copied across must
   ''' fit the Short range.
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

   ''' <summary>
   ''' Mes is a Date here, not the String used by Planejamento.Mes.
   ''' </summary>
   Private _mes As Date
   Public Property Mes As Date
      Get
         Return _mes
      End Get
      Set(ByVal Value As Date)
         _mes = Value
      End Set
   End Property

   Private _totalSi_MesMenor As Double
   Public Property TotalSi_MesMenor As Double
      Get
         Return _totalSi_MesMenor
      End Get
      Set(ByVal Value As Double)
         _totalSi_MesMenor = Value
      End Set
   End Property


   Private _totalSi_MesMaior As Double
   Public Property TotalSi_MesMaior As Double
      Get
         Return _totalSi_MesMaior
      End Get
      Set(ByVal Value As Double)
         _totalSi_MesMaior = Value
      End Set
   End Property

End Class
