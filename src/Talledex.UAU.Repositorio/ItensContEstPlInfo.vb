' Holds 10 values in private fields exposed through Overridable properties that do nothing but
' read or write them. No field is nullable, so reads never fail and unset values come back as 0 or
' Nothing. The object is filled by the positional constructor or the setters. ColumnNames returns
' a column-names object cached per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItensContEstPl

''' <summary>
''' AutoDual exposes the public members as a COM dual interface, so their order and set matter to
''' COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensContEstPlInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_icep As Int16
   Private _Obra_icep As String
   Private _Item_icep As String
   Private _Serv_icep As String
   Private _Prod_icep As Int32
   Private _Contrato_icep As Int32
   Private _SequenciaPl_icep As String
   ''' <summary>
   ''' ContratoServ_icep and ItemContServ_icep are separate fields from Contrato_icep and Item_icep.
   ''' Item_icep is a String while ItemContServ_icep is an Int16, so they are not interchangeable.
   ''' </summary>
   Private _ContratoServ_icep As Int32
   Private _ItemContServ_icep As Int16
   Private _SequenciaContServ_icep As String

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' All numeric fields start at 0 and all strings at Nothing.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Each parameter is stored through its Overridable property, so subclass setter overrides run
   ''' during construction. Arguments are positional and must follow this order.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_icep As Int16, _
    ByVal Obra_icep As String, _
    ByVal Item_icep As String, _
    ByVal Serv_icep As String, _
    ByVal Prod_icep As Int32, _
    ByVal Contrato_icep As Int32, _
    ByVal SequenciaPl_icep As String, _
    ByVal ContratoServ_icep As Int32, _
    ByVal ItemContServ_icep As Int16, _
    ByVal SequenciaContServ_icep As String)
      Me.Empresa_icep = Empresa_icep
      Me.Obra_icep = Obra_icep
      Me.Item_icep = Item_icep
      Me.Serv_icep = Serv_icep
      Me.Prod_icep = Prod_icep
      Me.Contrato_icep = Contrato_icep
      Me.SequenciaPl_icep = SequenciaPl_icep
      Me.ContratoServ_icep = ContratoServ_icep
      Me.ItemContServ_icep = ItemContServ_icep
      Me.SequenciaContServ_icep = SequenciaContServ_icep
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_icep() As Int16
      Get
         Return _Empresa_icep
      End Get
      Set(ByVal Value As Int16)
         _Empresa_icep = Value
      End Set
   End Property

   Public Overridable Property Obra_icep() As String
      Get
         Return _Obra_icep
      End Get
      Set(ByVal Value As String)
         _Obra_icep = Value
      End Set
   End Property

   Public Overridable Property Item_icep() As String
      Get
         Return _Item_icep
      End Get
      Set(ByVal Value As String)
         _Item_icep = Value
      End Set
   End Property

   Public Overridable Property Serv_icep() As String
      Get
         Return _Serv_icep
      End Get
      Set(ByVal Value As String)
         _Serv_icep = Value
      End Set
   End Property

   Public Overridable Property Prod_icep() As Int32
      Get
         Return _Prod_icep
      End Get
      Set(ByVal Value As Int32)
         _Prod_icep = Value
      End Set
   End Property

   Public Overridable Property Contrato_icep() As Int32
      Get
         Return _Contrato_icep
      End Get
      Set(ByVal Value As Int32)
         _Contrato_icep = Value
      End Set
   End Property

   Public Overridable Property SequenciaPl_icep() As String
      Get
         Return _SequenciaPl_icep
      End Get
      Set(ByVal Value As String)
         _SequenciaPl_icep = Value
      End Set
   End Property

   Public Overridable Property ContratoServ_icep() As Int32
      Get
         Return _ContratoServ_icep
      End Get
      Set(ByVal Value As Int32)
         _ContratoServ_icep = Value
      End Set
   End Property

   Public Overridable Property ItemContServ_icep() As Int16
      Get
         Return _ItemContServ_icep
      End Get
      Set(ByVal Value As Int16)
         _ItemContServ_icep = Value
      End Set
   End Property

   Public Overridable Property SequenciaContServ_icep() As String
      Get
         Return _SequenciaContServ_icep
      End Get
      Set(ByVal Value As String)
         _SequenciaContServ_icep = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Lazily created once per instance via the Static local, then returned unchanged on later
   ''' calls.
   ''' </summary>
   Public Function ColumnNames() As ItensContEstPlColumnNames
      Static cachedColumnNames As ItensContEstPlColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItensContEstPlColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
