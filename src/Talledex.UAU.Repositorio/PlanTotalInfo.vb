' Holds one row of column values as a DAL.Info-derived property bag, with a field behind each
' public property and a column-name object created on demand. Values arrive either through the
' full constructor, which sends every argument through the matching property setter, or by setting
' properties one at a time after the parameterless constructor. Fields typed as Nullable start
' empty, and their getters read .Value, so each one must be assigned before it is read.
' Plain-typed fields start at their type's default. No property validates, trims or converts what
' it is given.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual has the runtime generate a dual COM class interface over the public members, so COM
''' clients can reach these properties by early binding or by dispatch.
''' </summary>
<Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanTotalInfo
      Inherits DAL.Info
      
#Region "Variables"
      ''' <summary>
      ''' The fields are Protected, so a derived class can write them directly and skip any
      ''' overriding setter; a new column needs both a field and a property kept in step. Int16
      ''' limits Empresa_plt to -32768 through 32767.
      ''' </summary>
      Protected _Empresa_plt As Int16
      Protected _Obra_plt As String
      Protected _Item_plt As String
      Protected _Serv_plt As String
      Protected _Prod_plt As Int32
      Protected _Contrato_plt As Int32
      Protected _Id_plt As Int32
      Protected _Descr_plt As String
      Protected _CodGrupo_plt As String
      ''' <summary>
      ''' From here on, Nullable fields are empty on a fresh instance. Their getters call .Value,
      ''' which throws InvalidOperationException until a setter or the full constructor has stored
      ''' something.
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
      ''' RateioCRD_plt, Integrado_plt, AtInat_plt and TransfEntreInsumos_plt are not Nullable, so
      ''' an instance that was never filled reads them as False or 0 instead of throwing.
      ''' </summary>
      Protected _RateioCRD_plt As Boolean
      Protected _ValidarCusto_plt As System.Nullable(Of Boolean)
      Protected _TipoControle_plt As System.Nullable(Of Byte)
      Protected _Integrado_plt As Boolean
      Protected _CodExternoInteg_plt As String
      Protected _AtInat_plt As Byte
      Protected _TransfEntreInsumos_plt As Byte
#End Region

#Region "Constructors"
      ''' <summary>
      ''' Leaves strings Nothing, integers 0, plain Booleans False and every Nullable field empty.
      ''' The Nullable-backed properties must be set before anything reads them.
      ''' </summary>
      Public Sub New()
      End Sub

      ''' <summary>
      ''' Takes plain value types even for columns whose fields are Nullable, so an instance built
      ''' here has all of them filled. To leave one empty, use the parameterless constructor and
      ''' skip that setter.
      ''' </summary>
      Public Sub New(ByVal Empresa_plt As Int16, ByVal Obra_plt As String, ByVal Item_plt As String, ByVal Serv_plt As String, ByVal Prod_plt As Int32, ByVal Contrato_plt As Int32, ByVal Id_plt As Int32, ByVal Descr_plt As String, ByVal CodGrupo_plt As String, ByVal G1g2_plt As Byte, ByVal DataIni_plt As DateTime, ByVal DataFim_plt As DateTime, ByVal ProdEq_plt As Double, ByVal Custo_plt As String, ByVal Anexos_plt As Byte, ByVal Qtde_plt As Double, ByVal Unid_plt As String, ByVal RateioCRD_plt As Boolean, ByVal ValidarCusto_plt As Boolean, ByVal TipoControle_plt As Byte, ByVal Integrado_plt As Boolean, ByVal CodExternoInteg_plt As String, ByVal AtInat_plt As Byte, ByVal TransfEntreInsumos_plt As Byte)
         ' Each Me.X names the property while the bare X is the same-named parameter. Assigning
         ' through the Overridable properties means a derived class's overriding setter also
         ' receives these constructor values.
         Me.Empresa_plt = Empresa_plt
         Me.Obra_plt = Obra_plt
         Me.Item_plt = Item_plt
         Me.Serv_plt = Serv_plt
         Me.Prod_plt = Prod_plt
         Me.Contrato_plt = Contrato_plt
         Me.Id_plt = Id_plt
         Me.Descr_plt = Descr_plt
         Me.CodGrupo_plt = CodGrupo_plt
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
         Me.TransfEntreInsumos_plt = TransfEntreInsumos_plt
      End Sub
#End Region

#Region "Properties"
      Public Overridable Property Empresa_plt() As Int16
         Get
            Return _Empresa_plt
         End Get
         Set
            _Empresa_plt = Value
         End Set
      End Property


      Public Overridable Property Obra_plt() As String
         Get
            Return _Obra_plt
         End Get
         Set
            _Obra_plt = Value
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


      Public Overridable Property Prod_plt() As Int32
         Get
            Return _Prod_plt
         End Get
         Set
            _Prod_plt = Value
         End Set
      End Property


      Public Overridable Property Contrato_plt() As Int32
         Get
            Return _Contrato_plt
         End Get
         Set
            _Contrato_plt = Value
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


      Public Overridable Property CodGrupo_plt() As String
         Get
            Return _CodGrupo_plt
         End Get
         Set
            _CodGrupo_plt = Value
         End Set
      End Property


      ''' <summary>
      ''' The setter always wraps Value in a non-empty Nullable, so once this property is set,
      ''' nothing outside the class can empty the field again. For example, after G1g2_plt = 3 the
      ''' getter returns 3, while on a fresh instance it throws.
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
      ''' DataIni_plt and DataFim_plt are stored separately, and neither setter looks at the other.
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
      ''' Custo_plt is a String, unlike the Nullable numeric columns around it, so when unset it
      ''' reads back Nothing rather than throwing.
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
      ''' Only this Boolean is backed by Nullable; RateioCRD_plt and Integrado_plt use plain Boolean
      ''' and read False when never set.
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


      Public Overridable Property AtInat_plt() As Byte
         Get
            Return _AtInat_plt
         End Get
         Set
            _AtInat_plt = Value
         End Set
      End Property


      Public Overridable Property TransfEntreInsumos_plt() As Byte
         Get
            Return _TransfEntreInsumos_plt
         End Get
         Set
            _TransfEntreInsumos_plt = Value
         End Set
      End Property
#End Region

#Region "ColumnNames"
      ''' <summary>
      ''' Per-instance cache for the column-name object. It stays Nothing until ColumnNames is first
      ''' called.
      ''' </summary>
      Private _cn As _PlanTotal.PlanTotalColumnNames

      ''' <summary>
      ''' Shadows hides any inherited member called ColumnNames, so only calls through a reference
      ''' typed as PlanTotalInfo, or a type derived from it, reach this method and receive the
      ''' PlanTotal-specific type.
      ''' </summary>
      Public Shadows Function ColumnNames() As _PlanTotal.PlanTotalColumnNames
         ' The first call builds the object and every later call on the same instance returns that
         ' same reference. Each PlanTotalInfo instance builds its own.
         If _cn Is Nothing Then
            _cn = New _PlanTotal.PlanTotalColumnNames
         End If
         Return _cn
      End Function
#End Region

End Class
