' Holds seven values in private fields behind Overridable properties that only read or write the
' field. None of the fields is nullable, so reading an unset property yields 0 or Nothing rather
' than an error. Data comes in through the positional constructor or the setters. ColumnNames
' returns a per-instance cached column-names object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItensContOrcamento

''' <summary>
''' The COM dual interface is derived from the public members listed here.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensContOrcamentoInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_icorc As Int16
   Private _Obra_icorc As String
   Private _NumOrca_icorc As Int32
   Private _Item_icorc As String
   Private _Serv_icorc As String
   ''' <summary>
   ''' ItemCont_icorc is an Int16, while Item_icorc is a String.
   ''' </summary>
   Private _ItemCont_icorc As Int16
   Private _Contrato_icorc As Int32

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' Numbers default to 0 and strings to Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Stores each argument through the matching Overridable property, in declaration order.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_icorc As Int16, _
    ByVal Obra_icorc As String, _
    ByVal NumOrca_icorc As Int32, _
    ByVal Item_icorc As String, _
    ByVal Serv_icorc As String, _
    ByVal ItemCont_icorc As Int16, _
    ByVal Contrato_icorc As Int32)
      Me.Empresa_icorc = Empresa_icorc
      Me.Obra_icorc = Obra_icorc
      Me.NumOrca_icorc = NumOrca_icorc
      Me.Item_icorc = Item_icorc
      Me.Serv_icorc = Serv_icorc
      Me.ItemCont_icorc = ItemCont_icorc
      Me.Contrato_icorc = Contrato_icorc
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_icorc() As Int16
      Get
         Return _Empresa_icorc
      End Get
      Set(ByVal Value As Int16)
         _Empresa_icorc = Value
      End Set
   End Property

   Public Overridable Property Obra_icorc() As String
      Get
         Return _Obra_icorc
      End Get
      Set(ByVal Value As String)
         _Obra_icorc = Value
      End Set
   End Property

   Public Overridable Property NumOrca_icorc() As Int32
      Get
         Return _NumOrca_icorc
      End Get
      Set(ByVal Value As Int32)
         _NumOrca_icorc = Value
      End Set
   End Property

   Public Overridable Property Item_icorc() As String
      Get
         Return _Item_icorc
      End Get
      Set(ByVal Value As String)
         _Item_icorc = Value
      End Set
   End Property

   Public Overridable Property Serv_icorc() As String
      Get
         Return _Serv_icorc
      End Get
      Set(ByVal Value As String)
         _Serv_icorc = Value
      End Set
   End Property

   Public Overridable Property ItemCont_icorc() As Int16
      Get
         Return _ItemCont_icorc
      End Get
      Set(ByVal Value As Int16)
         _ItemCont_icorc = Value
      End Set
   End Property

   Public Overridable Property Contrato_icorc() As Int32
      Get
         Return _Contrato_icorc
      End Get
      Set(ByVal Value As Int32)
         _Contrato_icorc = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' The Static local makes the first call per instance create the object and every later call on
   ''' that instance reuse it.
   ''' </summary>
   Public Function ColumnNames() As ItensContOrcamentoColumnNames
      Static cachedColumnNames As ItensContOrcamentoColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItensContOrcamentoColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
