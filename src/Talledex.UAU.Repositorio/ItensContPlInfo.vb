' Holds eight values in private fields, each exposed by an Overridable property that just reads or
' writes the field. No field is nullable, so every getter works on a freshly created object and
' returns 0 or Nothing when unset. Values are supplied by the positional constructor or the
' setters. ColumnNames returns a column-names object built once per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItensContPl

''' <summary>
''' AutoDual publishes the public members as a COM dual interface, tying COM clients to this member
''' layout.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensContPlInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_icp As Int16
   Private _Obra_icp As String
   Private _Item_icp As String
   Private _Serv_icp As String
   Private _Prod_icp As Int32
   Private _Contrato_icp As Int32
   ''' <summary>
   ''' ContratoServ_icp and ItemContServ_icp are distinct from Contrato_icp and Item_icp, and
   ''' ItemContServ_icp is Int16 where Item_icp is String.
   ''' </summary>
   Private _ContratoServ_icp As Int32
   Private _ItemContServ_icp As Int16

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' Leaves numeric fields at 0 and string fields at Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns every parameter through its Overridable property, so overridden setters execute here.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_icp As Int16, _
    ByVal Obra_icp As String, _
    ByVal Item_icp As String, _
    ByVal Serv_icp As String, _
    ByVal Prod_icp As Int32, _
    ByVal Contrato_icp As Int32, _
    ByVal ContratoServ_icp As Int32, _
    ByVal ItemContServ_icp As Int16)
      Me.Empresa_icp = Empresa_icp
      Me.Obra_icp = Obra_icp
      Me.Item_icp = Item_icp
      Me.Serv_icp = Serv_icp
      Me.Prod_icp = Prod_icp
      Me.Contrato_icp = Contrato_icp
      Me.ContratoServ_icp = ContratoServ_icp
      Me.ItemContServ_icp = ItemContServ_icp
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_icp() As Int16
      Get
         Return _Empresa_icp
      End Get
      Set(ByVal Value As Int16)
         _Empresa_icp = Value
      End Set
   End Property

   Public Overridable Property Obra_icp() As String
      Get
         Return _Obra_icp
      End Get
      Set(ByVal Value As String)
         _Obra_icp = Value
      End Set
   End Property

   Public Overridable Property Item_icp() As String
      Get
         Return _Item_icp
      End Get
      Set(ByVal Value As String)
         _Item_icp = Value
      End Set
   End Property

   Public Overridable Property Serv_icp() As String
      Get
         Return _Serv_icp
      End Get
      Set(ByVal Value As String)
         _Serv_icp = Value
      End Set
   End Property

   Public Overridable Property Prod_icp() As Int32
      Get
         Return _Prod_icp
      End Get
      Set(ByVal Value As Int32)
         _Prod_icp = Value
      End Set
   End Property

   Public Overridable Property Contrato_icp() As Int32
      Get
         Return _Contrato_icp
      End Get
      Set(ByVal Value As Int32)
         _Contrato_icp = Value
      End Set
   End Property

   Public Overridable Property ContratoServ_icp() As Int32
      Get
         Return _ContratoServ_icp
      End Get
      Set(ByVal Value As Int32)
         _ContratoServ_icp = Value
      End Set
   End Property

   Public Overridable Property ItemContServ_icp() As Int16
      Get
         Return _ItemContServ_icp
      End Get
      Set(ByVal Value As Int16)
         _ItemContServ_icp = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Per-instance lazy cache: created when cachedColumnNames is Nothing on the first call, then
   ''' returned as the same reference.
   ''' </summary>
   Public Function ColumnNames() As ItensContPlColumnNames
      Static cachedColumnNames As ItensContPlColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItensContPlColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
