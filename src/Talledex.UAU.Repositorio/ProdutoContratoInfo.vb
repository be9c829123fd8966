' Holds one record of eleven values, including a quantity and a unit value stored as Double and
' two optional numbers kept in Nullable fields. The class stores these values side by side and
' derives nothing from them, so any total such as quantity times unit value is left to the caller.
' Properties pass values straight through; the two nullable ones return .Value and therefore throw
' until assigned. ColumnNames gives each instance a ProdutoContratoColumnNames object created on
' the first call.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProdutoContrato

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProdutoContratoInfo
       Inherits Info

       ''' <summary>
       ''' Protected fields let a subclass read the raw values, including whether the Nullable ones
       ''' hold anything.
       ''' </summary>
       Protected _NumProd_prdc As Int32
       Protected _Empresa_prdc As Short
       Protected _Obra_prdc As String
       Protected _NumContrato_prdc As Int32
       Protected _NumProdPlan_prdc As Int32
       ''' <summary>
       ''' Double holds values such as 0.1 as the nearest binary fraction, so sums over many
       ''' quantities or unit values can drift slightly from an exact decimal total.
       ''' </summary>
       Protected _Qtde_prdc As Double
       Protected _VlrUnit_prdc As Double
       Protected _Obs_prdc As String
       ''' <summary>
       ''' NumPlano_prdc and NumRateio_prdc are the only optional fields here; reading either
       ''' property while it is empty throws InvalidOperationException.
       ''' </summary>
       Protected _NumPlano_prdc As Nullable(Of Short)
       Protected _NumRateio_prdc As Nullable(Of Int32)
       Protected _ContratoPPL_prdc As Int32

       Public Sub New()
       End Sub

       ''' <summary>
       ''' Plain Short and Int32 parameters mean both optional fields are always present after this
       ''' constructor. For example, a NumRateio_prdc of 0 is stored as a present 0.
       ''' </summary>
       Public Sub New(NumProd_prdc As Int32, Empresa_prdc As Short, Obra_prdc As String, NumContrato_prdc As Int32, NumProdPlan_prdc As Int32, Qtde_prdc As Double, VlrUnit_prdc As Double, Obs_prdc As String, NumPlano_prdc As Short, NumRateio_prdc As Int32, ContratoPPL_prdc As Int32)
           ' Assignments go through the Overridable properties, so subclass setters run during
           ' construction.
           Me.NumProd_prdc = NumProd_prdc
           Me.Empresa_prdc = Empresa_prdc
           Me.Obra_prdc = Obra_prdc
           Me.NumContrato_prdc = NumContrato_prdc
           Me.NumProdPlan_prdc = NumProdPlan_prdc
           Me.Qtde_prdc = Qtde_prdc
           Me.VlrUnit_prdc = VlrUnit_prdc
           Me.Obs_prdc = Obs_prdc
           Me.NumPlano_prdc = NumPlano_prdc
           Me.NumRateio_prdc = NumRateio_prdc
           Me.ContratoPPL_prdc = ContratoPPL_prdc
       End Sub

       Public Overridable Property NumProd_prdc As Int32
           Get
               Return _NumProd_prdc
           End Get
           Set(value As Int32)
               _NumProd_prdc = value
           End Set
       End Property

       Public Overridable Property Empresa_prdc As Short
           Get
               Return _Empresa_prdc
           End Get
           Set(value As Short)
               _Empresa_prdc = value
           End Set
       End Property

       Public Overridable Property Obra_prdc As String
           Get
               Return _Obra_prdc
           End Get
           Set(value As String)
               _Obra_prdc = value
           End Set
       End Property

       Public Overridable Property NumContrato_prdc As Int32
           Get
               Return _NumContrato_prdc
           End Get
           Set(value As Int32)
               _NumContrato_prdc = value
           End Set
       End Property

       Public Overridable Property NumProdPlan_prdc As Int32
           Get
               Return _NumProdPlan_prdc
           End Get
           Set(value As Int32)
               _NumProdPlan_prdc = value
           End Set
       End Property

       Public Overridable Property Qtde_prdc As Double
           Get
               Return _Qtde_prdc
           End Get
           Set(value As Double)
               _Qtde_prdc = value
           End Set
       End Property

       Public Overridable Property VlrUnit_prdc As Double
           Get
               Return _VlrUnit_prdc
           End Get
           Set(value As Double)
               _VlrUnit_prdc = value
           End Set
       End Property

       Public Overridable Property Obs_prdc As String
           Get
               Return _Obs_prdc
           End Get
           Set(value As String)
               _Obs_prdc = value
           End Set
       End Property

       Public Overridable Property NumPlano_prdc As Short
           Get
               ' Throws on an object from New() until NumPlano_prdc has been set.
               Return _NumPlano_prdc.Value
           End Get
           Set(value As Short)
               _NumPlano_prdc = value
           End Set
       End Property

       Public Overridable Property NumRateio_prdc As Int32
           Get
               ' Same behaviour for the rateio number: there is no default, and the read throws
               ' while it is unset.
               Return _NumRateio_prdc.Value
           End Get
           Set(value As Int32)
               _NumRateio_prdc = value
           End Set
       End Property

       Public Overridable Property ContratoPPL_prdc As Int32
           Get
               Return _ContratoPPL_prdc
           End Get
           Set(value As Int32)
               _ContratoPPL_prdc = value
           End Set
       End Property

       Private _columnNames As ProdutoContratoColumnNames

       ''' <summary>
       ''' Lazily creates ProdutoContratoColumnNames and keeps it in _columnNames for every later
       ''' call on this object.
       ''' </summary>
       Public Function ColumnNames() As ProdutoContratoColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProdutoContratoColumnNames
           End If
           Return _columnNames
       End Function

   End Class
