' Holds one row of column values in the same property-bag form as PlanTotalInfo, but with Num_plt
' and NumPpl_plt in place of Empresa_plt, Obra_plt, Prod_plt and Contrato_plt, and without
' CodGrupo_plt or TransfEntreInsumos_plt. Data enters through the full constructor, which assigns
' every argument via its property, or through individual setters after the parameterless
' constructor. The ColumnNames method lazily supplies a PlanTotalPadrao-specific column-name
' object that is cached per instance. Nullable-backed getters throw until a value has been stored.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes the public members to COM through a generated dual class interface.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanTotalPadraoInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' The Protected fields let derived classes bypass the Overridable properties. Num_plt and
      ''' NumPpl_plt are plain Int32, so they read 0 on an unset instance.
      ''' </summary>
      Protected _Num_plt As Int32
      Protected _NumPpl_plt As Int32
      Protected _Item_plt As String
      Protected _Serv_plt As String
      Protected _Id_plt As Int32
      Protected _Descr_plt As String
      ''' <summary>
      ''' Each Nullable field here is empty until assigned, and its getter throws
      ''' InvalidOperationException if read in that state. Strings read Nothing instead.
      ''' </summary>
      Protected _G1g2_plt As System.Nullable(Of Byte)
      Protected _DataIni_plt As System.Nullable(Of DateTime)
      Protected _DataFim_plt As System.Nullable(Of DateTime)
      Protected _ProdEq_plt As System.Nullable(Of Double)
      Protected _Custo_plt As String
      Protected _Anexos_plt As System.Nullable(Of Byte)
      Protected _Qtde_plt As System.Nullable(Of Double)
      Protected _Unid_plt As String
      ''' <summary>
      ''' Plain Boolean and Byte fields, such as this one, Integrado_plt and AtInat_plt, default to
      ''' False or 0 and never throw on read.
      ''' </summary>
      Protected _RateioCRD_plt As Boolean
      Protected _ValidarCusto_plt As System.Nullable(Of Boolean)
      Protected _TipoControle_plt As System.Nullable(Of Byte)
      Protected _Integrado_plt As Boolean
      Protected _CodExternoInteg_plt As String
      Protected _AtInat_plt As Byte
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Produces an instance whose Nullable-backed properties are all unreadable until their
      ''' setters run.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Every Nullable column is passed as a plain value, so an instance made here has no empty
      ''' fields. For example, passing Qtde_plt = 12.5 makes Qtde_plt read back 12.5 straight away.
      ''' </summary>
      Public Sub New(ByVal Num_plt As Int32, ByVal NumPpl_plt As Int32, ByVal Item_plt As String, ByVal Serv_plt As String, ByVal Id_plt As Int32, ByVal Descr_plt As String, ByVal G1g2_plt As Byte, ByVal DataIni_plt As DateTime, ByVal DataFim_plt As DateTime, ByVal ProdEq_plt As Double, ByVal Custo_plt As String, ByVal Anexos_plt As Byte, ByVal Qtde_plt As Double, ByVal Unid_plt As String, ByVal RateioCRD_plt As Boolean, ByVal ValidarCusto_plt As Boolean, ByVal TipoControle_plt As Byte, ByVal Integrado_plt As Boolean, ByVal CodExternoInteg_plt As String, ByVal AtInat_plt As Byte)
         ' Assigns through Me.property rather than the field, so overrides in derived classes take
         ' part in construction. The bare name is the parameter of the same name.
         Me.Num_plt = Num_plt
         Me.NumPpl_plt = NumPpl_plt
         Me.Item_plt = Item_plt
         Me.Serv_plt = Serv_plt
         Me.Id_plt = Id_plt
         Me.Descr_plt = Descr_plt
         Me.G1g2_plt = G1g2_plt
         Me.DataIni_plt = DataIni_plt
         Me.DataFim_plt = DataFim_plt
         Me.ProdEq_plt = ProdEq_plt
         Me.Custo_plt = Custo_plt
         Me.Anexos_plt = Anexos_plt
         Me.Qtde_plt = Qtde_plt
         Me.Unid_plt = Unid_plt
         Me.RateioCRD_plt = RateioCRD_plt
         Me.ValidarCusto_plt = ValidarCusto_plt
         Me.TipoControle_plt = TipoControle_plt
         Me.Integrado_plt = Integrado_plt
         Me.CodExternoInteg_plt = CodExternoInteg_plt
         Me.AtInat_plt = AtInat_plt
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property Num_plt() As Int32
         Get
            Return _Num_plt
         End Get
         Set
            _Num_plt = Value
         End Set
      End Property


      Public Overridable Property NumPpl_plt() As Int32
         Get
            Return _NumPpl_plt
         End Get
         Set
            _NumPpl_plt = Value
         End Set
      End Property


      Public Overridable Property Item_plt() As String
         Get
            Return _Item_plt
         End Get
         Set
            _Item_plt = Value
         End Set
      End Property


      Public Overridable Property Serv_plt() As String
         Get
            Return _Serv_plt
         End Get
         Set
            _Serv_plt = Value
         End Set
      End Property


      Public Overridable Property Id_plt() As Int32
         Get
            Return _Id_plt
         End Get
         Set
            _Id_plt = Value
         End Set
      End Property


      Public Overridable Property Descr_plt() As String
         Get
            Return _Descr_plt
         End Get
         Set
            _Descr_plt = Value
         End Set
      End Property


      ''' <summary>
      ''' The getter unwraps with .Value and the setter always stores a filled Nullable. Once set,
      ''' the field cannot be returned to empty through this property.
      ''' </summary>
      Public Overridable Property G1g2_plt() As Byte
         Get
            Return _G1g2_plt.Value
         End Get
         Set
            _G1g2_plt = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      ''' <summary>
      ''' DataIni_plt and DataFim_plt are independent fields, and neither setter compares them.
      ''' </summary>
      Public Overridable Property DataIni_plt() As DateTime
         Get
            Return _DataIni_plt.Value
         End Get
         Set
            _DataIni_plt = New System.Nullable(Of DateTime)(Value)
         End Set
      End Property


      Public Overridable Property DataFim_plt() As DateTime
         Get
            Return _DataFim_plt.Value
         End Get
         Set
            _DataFim_plt = New System.Nullable(Of DateTime)(Value)
         End Set
      End Property


      Public Overridable Property ProdEq_plt() As Double
         Get
            Return _ProdEq_plt.Value
         End Get
         Set
            _ProdEq_plt = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      ''' <summary>
      ''' Custo_plt is stored as a String, not a number, so it reads Nothing when unset.
      ''' </summary>
      Public Overridable Property Custo_plt() As String
         Get
            Return _Custo_plt
         End Get
         Set
            _Custo_plt = Value
         End Set
      End Property


      Public Overridable Property Anexos_plt() As Byte
         Get
            Return _Anexos_plt.Value
         End Get
         Set
            _Anexos_plt = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      Public Overridable Property Qtde_plt() As Double
         Get
            Return _Qtde_plt.Value
         End Get
         Set
            _Qtde_plt = New System.Nullable(Of Double)(Value)
         End Set
      End Property


      Public Overridable Property Unid_plt() As String
         Get
            Return _Unid_plt
         End Get
         Set
            _Unid_plt = Value
         End Set
      End Property


      Public Overridable Property RateioCRD_plt() As Boolean
         Get
            Return _RateioCRD_plt
         End Get
         Set
            _RateioCRD_plt = Value
         End Set
      End Property


      ''' <summary>
      ''' Only ValidarCusto_plt among the Booleans is Nullable-backed, so it alone throws when read
      ''' before being set.
      ''' </summary>
      Public Overridable Property ValidarCusto_plt() As Boolean
         Get
            Return _ValidarCusto_plt.Value
         End Get
         Set
            _ValidarCusto_plt = New System.Nullable(Of Boolean)(Value)
         End Set
      End Property


      Public Overridable Property TipoControle_plt() As Byte
         Get
            Return _TipoControle_plt.Value
         End Get
         Set
            _TipoControle_plt = New System.Nullable(Of Byte)(Value)
         End Set
      End Property


      Public Overridable Property Integrado_plt() As Boolean
         Get
            Return _Integrado_plt
         End Get
         Set
            _Integrado_plt = Value
         End Set
      End Property


      Public Overridable Property CodExternoInteg_plt() As String
         Get
            Return _CodExternoInteg_plt
         End Get
         Set
            _CodExternoInteg_plt = Value
         End Set
      End Property


      ''' <summary>
      ''' AtInat_plt is a plain Byte and reads 0 on a fresh instance.
      ''' </summary>
      Public Overridable Property AtInat_plt() As Byte
         Get
            Return _AtInat_plt
         End Get
         Set
            _AtInat_plt = Value
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Holds the lazily created column-name object. Each instance of this class has its own.
      ''' </summary>
      Private _cn As _PlanTotalPadrao.PlanTotalPadraoColumnNames

      ''' <summary>
      ''' Shadows replaces any inherited ColumnNames by name, so a caller holding this object as a
      ''' DAL.Info does not reach this method.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PlanTotalPadrao.PlanTotalPadraoColumnNames
         ' Creates the object only while the cache is Nothing, so every later call on this
         ' instance returns the same reference.
         If _cn Is Nothing Then
            _cn = New _PlanTotalPadrao.PlanTotalPadraoColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
