' Holds eight values in private fields behind Overridable properties that only get or set them.
' Every field is non-nullable, so getters never throw and return type defaults when unset. A
' caller fills the object with the positional constructor or property by property. ColumnNames
' returns a column-names object cached per instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItensContratoCotIns

''' <summary>
''' The COM dual interface is built from these public members, so changing them changes what COM
''' clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensContratoCotInsInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_ItContCot As Int16
   Private _Cotacao_ItContCot As Int32
   Private _NumSimu_ItContCot As Int16
   Private _CodIns_ItContCot As String
   Private _CodForn_ItContCot As Int32
   ''' <summary>
   ''' Byte range is 0 to 255, and a larger value passed from a wider type fails conversion before
   ''' it reaches the setter. Unset, it reads as 0.
   ''' </summary>
   Private _Condicao_ItContCot As Byte
   Private _Contrato_ItContCot As Int32
   Private _Item_ItContCot As Int16

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' All fields stay at their defaults: 0 for numeric and Byte fields, Nothing for
   ''' CodIns_ItContCot.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Each argument is stored through its Overridable property in the listed order. Positional
   ''' callers must match it exactly.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_ItContCot As Int16, _
    ByVal Cotacao_ItContCot As Int32, _
    ByVal NumSimu_ItContCot As Int16, _
    ByVal CodIns_ItContCot As String, _
    ByVal CodForn_ItContCot As Int32, _
    ByVal Condicao_ItContCot As Byte, _
    ByVal Contrato_ItContCot As Int32, _
    ByVal Item_ItContCot As Int16)
      Me.Empresa_ItContCot = Empresa_ItContCot
      Me.Cotacao_ItContCot = Cotacao_ItContCot
      Me.NumSimu_ItContCot = NumSimu_ItContCot
      Me.CodIns_ItContCot = CodIns_ItContCot
      Me.CodForn_ItContCot = CodForn_ItContCot
      Me.Condicao_ItContCot = Condicao_ItContCot
      Me.Contrato_ItContCot = Contrato_ItContCot
      Me.Item_ItContCot = Item_ItContCot
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_ItContCot() As Int16
      Get
         Return _Empresa_ItContCot
      End Get
      Set(ByVal Value As Int16)
         _Empresa_ItContCot = Value
      End Set
   End Property

   Public Overridable Property Cotacao_ItContCot() As Int32
      Get
         Return _Cotacao_ItContCot
      End Get
      Set(ByVal Value As Int32)
         _Cotacao_ItContCot = Value
      End Set
   End Property

   Public Overridable Property NumSimu_ItContCot() As Int16
      Get
         Return _NumSimu_ItContCot
      End Get
      Set(ByVal Value As Int16)
         _NumSimu_ItContCot = Value
      End Set
   End Property

   Public Overridable Property CodIns_ItContCot() As String
      Get
         Return _CodIns_ItContCot
      End Get
      Set(ByVal Value As String)
         _CodIns_ItContCot = Value
      End Set
   End Property

   Public Overridable Property CodForn_ItContCot() As Int32
      Get
         Return _CodForn_ItContCot
      End Get
      Set(ByVal Value As Int32)
         _CodForn_ItContCot = Value
      End Set
   End Property

   Public Overridable Property Condicao_ItContCot() As Byte
      Get
         Return _Condicao_ItContCot
      End Get
      Set(ByVal Value As Byte)
         _Condicao_ItContCot = Value
      End Set
   End Property

   Public Overridable Property Contrato_ItContCot() As Int32
      Get
         Return _Contrato_ItContCot
      End Get
      Set(ByVal Value As Int32)
         _Contrato_ItContCot = Value
      End Set
   End Property

   Public Overridable Property Item_ItContCot() As Int16
      Get
         Return _Item_ItContCot
      End Get
      Set(ByVal Value As Int16)
         _Item_ItContCot = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Created on first call per instance through the Static local and reused on every later call.
   ''' </summary>
   Public Function ColumnNames() As ItensContratoCotInsColumnNames
      Static cachedColumnNames As ItensContratoCotInsColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItensContratoCotInsColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
