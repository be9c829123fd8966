' Holds 17 values in private fields behind Overridable pass-through properties, with a
' parameterless constructor and a constructor that fills every property. Porc_itsi is the one
' value kept in a nullable field. After New() alone, its getter throws until a value is assigned.
' Every other property returns its type's default if never set. ColumnNames returns a column-names
' object cached per instance on first use.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports _ItemProcSI

''' <summary>
''' The AutoDual dual interface is generated from the public members, so their set and order define
''' what COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItemProcSIInfo
   Inherits Info

   #Region " Fields "

   Private _Empresa_itsi As Int16
   Private _Obra_itsi As String
   Private _NumProc_itsi As Int32
   Private _InsumoProc_itsi As String
   Private _Item_itsi As String
   Private _Prod_itsi As Int32
   Private _Contrato_itsi As Int32
   Private _Comp_itsi As String
   Private _InsumoPL_itsi As String
   Private _PLMes_itsi As DateTime
   Private _Qtde_itsi As Double
   Private _Preco_itsi As Double
   ''' <summary>
   ''' Nullable backing field: it is empty until Porc_itsi is set, while the property type is plain
   ''' Double.
   ''' </summary>
   Private _Porc_itsi As Double?
   Private _ValDesconto_itsi As Double
   Private _ValAcrescimo_itsi As Double
   Private _ValParcelaExcluida_itsi As Double
   ''' <summary>
   ''' The remaining Double fields default to 0.0. Unlike Porc_itsi, they never fail on read.
   ''' </summary>
   Private _PorcItem_itsi As Double

   #End Region

   #Region " Constructors "

   ''' <summary>
   ''' Leaves Porc_itsi empty, strings Nothing, PLMes_itsi at DateTime.MinValue and numbers at 0.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Assigns through the Overridable properties in declaration order, so overridden setters run
   ''' here. Passing Porc_itsi = 0.0 still stores a value, making the getter return 0.0 rather than
   ''' throw.
   ''' </summary>
   Public Sub New( _
    ByVal Empresa_itsi As Int16, _
    ByVal Obra_itsi As String, _
    ByVal NumProc_itsi As Int32, _
    ByVal InsumoProc_itsi As String, _
    ByVal Item_itsi As String, _
    ByVal Prod_itsi As Int32, _
    ByVal Contrato_itsi As Int32, _
    ByVal Comp_itsi As String, _
    ByVal InsumoPL_itsi As String, _
    ByVal PLMes_itsi As DateTime, _
    ByVal Qtde_itsi As Double, _
    ByVal Preco_itsi As Double, _
    ByVal Porc_itsi As Double, _
    ByVal ValDesconto_itsi As Double, _
    ByVal ValAcrescimo_itsi As Double, _
    ByVal ValParcelaExcluida_itsi As Double, _
    ByVal PorcItem_itsi As Double)
      Me.Empresa_itsi = Empresa_itsi
      Me.Obra_itsi = Obra_itsi
      Me.NumProc_itsi = NumProc_itsi
      Me.InsumoProc_itsi = InsumoProc_itsi
      Me.Item_itsi = Item_itsi
      Me.Prod_itsi = Prod_itsi
      Me.Contrato_itsi = Contrato_itsi
      Me.Comp_itsi = Comp_itsi
      Me.InsumoPL_itsi = InsumoPL_itsi
      Me.PLMes_itsi = PLMes_itsi
      Me.Qtde_itsi = Qtde_itsi
      Me.Preco_itsi = Preco_itsi
      Me.Porc_itsi = Porc_itsi
      Me.ValDesconto_itsi = ValDesconto_itsi
      Me.ValAcrescimo_itsi = ValAcrescimo_itsi
      Me.ValParcelaExcluida_itsi = ValParcelaExcluida_itsi
      Me.PorcItem_itsi = PorcItem_itsi
   End Sub

   #End Region

   #Region " Public Properties "

   Public Overridable Property Empresa_itsi() As Int16
      Get
         Return _Empresa_itsi
      End Get
      Set(ByVal Value As Int16)
         _Empresa_itsi = Value
      End Set
   End Property

   Public Overridable Property Obra_itsi() As String
      Get
         Return _Obra_itsi
      End Get
      Set(ByVal Value As String)
         _Obra_itsi = Value
      End Set
   End Property

   Public Overridable Property NumProc_itsi() As Int32
      Get
         Return _NumProc_itsi
      End Get
      Set(ByVal Value As Int32)
         _NumProc_itsi = Value
      End Set
   End Property

   Public Overridable Property InsumoProc_itsi() As String
      Get
         Return _InsumoProc_itsi
      End Get
      Set(ByVal Value As String)
         _InsumoProc_itsi = Value
      End Set
   End Property

   Public Overridable Property Item_itsi() As String
      Get
         Return _Item_itsi
      End Get
      Set(ByVal Value As String)
         _Item_itsi = Value
      End Set
   End Property

   Public Overridable Property Prod_itsi() As Int32
      Get
         Return _Prod_itsi
      End Get
      Set(ByVal Value As Int32)
         _Prod_itsi = Value
      End Set
   End Property

   Public Overridable Property Contrato_itsi() As Int32
      Get
         Return _Contrato_itsi
      End Get
      Set(ByVal Value As Int32)
         _Contrato_itsi = Value
      End Set
   End Property

   Public Overridable Property Comp_itsi() As String
      Get
         Return _Comp_itsi
      End Get
      Set(ByVal Value As String)
         _Comp_itsi = Value
      End Set
   End Property

   Public Overridable Property InsumoPL_itsi() As String
      Get
         Return _InsumoPL_itsi
      End Get
      Set(ByVal Value As String)
         _InsumoPL_itsi = Value
      End Set
   End Property

   Public Overridable Property PLMes_itsi() As DateTime
      Get
         Return _PLMes_itsi
      End Get
      Set(ByVal Value As DateTime)
         _PLMes_itsi = Value
      End Set
   End Property

   Public Overridable Property Qtde_itsi() As Double
      Get
         Return _Qtde_itsi
      End Get
      Set(ByVal Value As Double)
         _Qtde_itsi = Value
      End Set
   End Property

   Public Overridable Property Preco_itsi() As Double
      Get
         Return _Preco_itsi
      End Get
      Set(ByVal Value As Double)
         _Preco_itsi = Value
      End Set
   End Property

   ''' <summary>
   ''' .Value throws InvalidOperationException when the nullable field has never been assigned.
   ''' </summary>
   Public Overridable Property Porc_itsi() As Double
      Get
         Return _Porc_itsi.Value
      End Get
      Set(ByVal Value As Double)
         _Porc_itsi = Value
      End Set
   End Property

   Public Overridable Property ValDesconto_itsi() As Double
      Get
         Return _ValDesconto_itsi
      End Get
      Set(ByVal Value As Double)
         _ValDesconto_itsi = Value
      End Set
   End Property

   Public Overridable Property ValAcrescimo_itsi() As Double
      Get
         Return _ValAcrescimo_itsi
      End Get
      Set(ByVal Value As Double)
         _ValAcrescimo_itsi = Value
      End Set
   End Property

   Public Overridable Property ValParcelaExcluida_itsi() As Double
      Get
         Return _ValParcelaExcluida_itsi
      End Get
      Set(ByVal Value As Double)
         _ValParcelaExcluida_itsi = Value
      End Set
   End Property

   Public Overridable Property PorcItem_itsi() As Double
      Get
         Return _PorcItem_itsi
      End Get
      Set(ByVal Value As Double)
         _PorcItem_itsi = Value
      End Set
   End Property

#End Region

   ''' <summary>
   ''' Built once per instance on the first call through the Static local. Repeated calls on the
   ''' same object return the identical reference.
   ''' </summary>
   Public Function ColumnNames() As ItemProcSIColumnNames
      Static cachedColumnNames As ItemProcSIColumnNames
      If cachedColumnNames Is Nothing Then
         cachedColumnNames = New ItemProcSIColumnNames
      End If
      Return cachedColumnNames
   End Function

End Class
