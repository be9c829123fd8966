' Holds 19 values in private fields, each exposed through an Overridable property whose getter and
' setter only read or write that field, with no validation or conversion. Values arrive through
' the full constructor or through the setters and leave through the getters. The six properties
' stored in nullable fields must be assigned before they are read. An object made with the
' parameterless constructor leaves them empty, and reading one then throws. ColumnNames hands out
' a column-names object that is built lazily and kept for the life of each instance.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItemProcSIEstornoCusto

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members. Adding, removing or
''' reordering public members therefore changes the interface that COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItemProcSIEstornoCustoInfo
   Inherits Info

   #Region " Fields "

   ''' <summary>
   ''' Backing stores for the properties below. Each field is read or written only through its own
   ''' property.
   ''' </summary>
   Private _Empresa_itest As Int16
   Private _Obra_itest As String
   Private _Item_itest As String
   Private _Mes_itest As DateTime
   Private _Comp_itest As String
   Private _Prod_itest As Int32
   Private _Contrato_itest As Int32
   Private _Ins_itest As String
   Private _MesOrigem_itest As DateTime
   ''' <summary>
   ''' These six fields are nullable, while their properties expose plain Byte, Int32 and Int16. A
   ''' field stays empty (HasValue False) until its property setter or the full constructor assigns
   ''' it.
   ''' </summary>
   Private _TipoAcresDesc_itest As Byte?
   Private _NumeroAcrescDesc_itest As Int32?
   Private _NumParcAcrescDesc_itest As Int16?
   Private _NumContAcrescDesc_itest As Int32?
   Private _NumContParc_itest As Int32?
   Private _NumParc_itest As Int16?
   ''' <summary>
   ''' Non-nullable numeric fields default to 0. Strings default to Nothing and DateTime fields
   ''' default to DateTime.MinValue until they are set.
   ''' </summary>
   Private _ValDesconto_itest As Double
   Private _ValAcrescimo_itest As Double
   Private _ValParcelaExcluida_itest As Double
   Private _Num_itest As Int32

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' Leaves every field at its default. The six nullable-backed properties cannot be read until
   ''' each has been set, so callers must fill them before any getter runs.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Each assignment goes through the Overridable property rather than the field, so a subclass
   ''' override of a setter runs during construction. After this constructor every nullable field
   ''' holds a value. For example, TipoAcresDesc_itest = 0 stores a Byte? with HasValue True, so the
   ''' getter returns 0 instead of throwing.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_itest As Int16, _
    ByVal Obra_itest As String, _
    ByVal Item_itest As String, _
    ByVal Mes_itest As DateTime, _
    ByVal Comp_itest As String, _
    ByVal Prod_itest As Int32, _
    ByVal Contrato_itest As Int32, _
    ByVal Ins_itest As String, _
    ByVal MesOrigem_itest As DateTime, _
    ByVal TipoAcresDesc_itest As Byte, _
    ByVal NumeroAcrescDesc_itest As Int32, _
    ByVal NumParcAcrescDesc_itest As Int16, _
    ByVal NumContAcrescDesc_itest As Int32, _
    ByVal NumContParc_itest As Int32, _
    ByVal NumParc_itest As Int16, _
    ByVal ValDesconto_itest As Double, _
    ByVal ValAcrescimo_itest As Double, _
    ByVal ValParcelaExcluida_itest As Double, _
    ByVal Num_itest As Int32)
      Me.Empresa_itest = Empresa_itest
      Me.Obra_itest = Obra_itest
      Me.Item_itest = Item_itest
      Me.Mes_itest = Mes_itest
      Me.Comp_itest = Comp_itest
      Me.Prod_itest = Prod_itest
      Me.Contrato_itest = Contrato_itest
      Me.Ins_itest = Ins_itest
      Me.MesOrigem_itest = MesOrigem_itest
      Me.TipoAcresDesc_itest = TipoAcresDesc_itest
      Me.NumeroAcrescDesc_itest = NumeroAcrescDesc_itest
      Me.NumParcAcrescDesc_itest = NumParcAcrescDesc_itest
      Me.NumContAcrescDesc_itest = NumContAcrescDesc_itest
      Me.NumContParc_itest = NumContParc_itest
      Me.NumParc_itest = NumParc_itest
      Me.ValDesconto_itest = ValDesconto_itest
      Me.ValAcrescimo_itest = ValAcrescimo_itest
      Me.ValParcelaExcluida_itest = ValParcelaExcluida_itest
      Me.Num_itest = Num_itest
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_itest() As Int16
      Get
         Return _Empresa_itest
      End Get
      Set(ByVal Value As Int16)
         _Empresa_itest = Value
      End Set
   End Property

   Public Overridable Property Obra_itest() As String
      Get
         Return _Obra_itest
      End Get
      Set(ByVal Value As String)
         _Obra_itest = Value
      End Set
   End Property

   Public Overridable Property Item_itest() As String
      Get
         Return _Item_itest
      End Get
      Set(ByVal Value As String)
         _Item_itest = Value
      End Set
   End Property

   Public Overridable Property Mes_itest() As DateTime
      Get
         Return _Mes_itest
      End Get
      Set(ByVal Value As DateTime)
         _Mes_itest = Value
      End Set
   End Property

   Public Overridable Property Comp_itest() As String
      Get
         Return _Comp_itest
      End Get
      Set(ByVal Value As String)
         _Comp_itest = Value
      End Set
   End Property

   Public Overridable Property Prod_itest() As Int32
      Get
         Return _Prod_itest
      End Get
      Set(ByVal Value As Int32)
         _Prod_itest = Value
      End Set
   End Property

   Public Overridable Property Contrato_itest() As Int32
      Get
         Return _Contrato_itest
      End Get
      Set(ByVal Value As Int32)
         _Contrato_itest = Value
      End Set
   End Property

   Public Overridable Property Ins_itest() As String
      Get
         Return _Ins_itest
      End Get
      Set(ByVal Value As String)
         _Ins_itest = Value
      End Set
   End Property

   Public Overridable Property MesOrigem_itest() As DateTime
      Get
         Return _MesOrigem_itest
      End Get
      Set(ByVal Value As DateTime)
         _MesOrigem_itest = Value
      End Set
   End Property

   ''' <summary>
   ''' .Value unwraps the nullable field. If nothing has been assigned, as after New() alone, it
   ''' throws InvalidOperationException rather than returning 0. The same holds for the five
   ''' properties that follow.
   ''' </summary>
   Public Overridable Property TipoAcresDesc_itest() As Byte
      Get
         Return _TipoAcresDesc_itest.Value
      End Get
      Set(ByVal Value As Byte)
         _TipoAcresDesc_itest = Value
      End Set
   End Property

   Public Overridable Property NumeroAcrescDesc_itest() As Int32
      Get
         Return _NumeroAcrescDesc_itest.Value
      End Get
      Set(ByVal Value As Int32)
         _NumeroAcrescDesc_itest = Value
      End Set
   End Property

   Public Overridable Property NumParcAcrescDesc_itest() As Int16
      Get
         Return _NumParcAcrescDesc_itest.Value
      End Get
      Set(ByVal Value As Int16)
         _NumParcAcrescDesc_itest = Value
      End Set
   End Property

   Public Overridable Property NumContAcrescDesc_itest() As Int32
      Get
         Return _NumContAcrescDesc_itest.Value
      End Get
      Set(ByVal Value As Int32)
         _NumContAcrescDesc_itest = Value
      End Set
   End Property

   Public Overridable Property NumContParc_itest() As Int32
      Get
         Return _NumContParc_itest.Value
      End Get
      Set(ByVal Value As Int32)
         _NumContParc_itest = Value
      End Set
   End Property

   Public Overridable Property NumParc_itest() As Int16
      Get
         Return _NumParc_itest.Value
      End Get
      Set(ByVal Value As Int16)
         _NumParc_itest = Value
      End Set
   End Property

   Public Overridable Property ValDesconto_itest() As Double
      Get
         Return _ValDesconto_itest
      End Get
      Set(ByVal Value As Double)
         _ValDesconto_itest = Value
      End Set
   End Property

   Public Overridable Property ValAcrescimo_itest() As Double
      Get
         Return _ValAcrescimo_itest
      End Get
      Set(ByVal Value As Double)
         _ValAcrescimo_itest = Value
      End Set
   End Property

   Public Overridable Property ValParcelaExcluida_itest() As Double
      Get
         Return _ValParcelaExcluida_itest
      End Get
      Set(ByVal Value As Double)
         _ValParcelaExcluida_itest = Value
      End Set
   End Property

   Public Overridable Property Num_itest() As Int32
      Get
         Return _Num_itest
      End Get
      Set(ByVal Value As Int32)
         _Num_itest = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' A Static local in an instance method is kept per instance. The first call on an object
   ''' creates the column-names object, and later calls on that object return the same reference.
   ''' Another instance builds its own.
   ''' </summary>
   Public Function ColumnNames() As ItemProcSIEstornoCustoColumnNames
      Static cachedColumnNames As ItemProcSIEstornoCustoColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItemProcSIEstornoCustoColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
