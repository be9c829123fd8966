' Holds one record's twenty-two values as read/write properties, filled one by one after the
' parameterless constructor or all at once through the twenty-two-argument one. Twelve value-type
' properties store their values in Nullable fields and throw InvalidOperationException when read
' before they are set. Empresa_ins and G1G2_ins use plain fields and read 0 when unset, and the
' strings read Nothing. Unlike the other record classes here, the backing fields are Private, so
' subclasses cannot see HasValue and can only go through the throwing getters. ColumnNames caches
' one column-names object per instance.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface, exposing these members to both early-bound and
''' IDispatch clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumosInfo
	Inherits Talledex.UAU.DAL.Info

#Region "Construtores"

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' All twenty-two properties are assigned through their Overridable setters, so every Nullable
	''' field ends up holding a value, and subclass overrides run during construction. Arguments are
	''' positional, so swapping two same-typed ones, such as ProdTransF_ins and ContratoTransF_ins,
	''' still compiles.
	''' </summary>
	Public Sub New(Empresa_ins As Short, Obra_ins As String, Cod_ins As String, Descr_ins As String, Unid_ins As String, CatIns_ins As String, Anexos_ins As Byte, IntExt_ins As String, DataCot_ins As Date, Estoque_ins As Byte, G1G2_ins As Byte, VincReceita_ins As Byte, Tipo_ins As Byte, Encargo_ins As Byte, PgtoEntPed_ins As Byte, EmpTransF_ins As Short, ObraTransF_ins As String, ProdTransF_ins As Integer, ContratoTransF_ins As Integer, ItemTransF_ins As String, PgtoEnc_ins As Byte, VincDespesa_ins As Byte)
		MyBase.New()
		Me.Empresa_ins = Empresa_ins
		Me.Obra_ins = Obra_ins
		Me.Cod_ins = Cod_ins
		Me.Descr_ins = Descr_ins
		Me.Unid_ins = Unid_ins
		Me.CatIns_ins = CatIns_ins
		Me.Anexos_ins = Anexos_ins
		Me.IntExt_ins = IntExt_ins
		Me.DataCot_ins = DataCot_ins
		Me.Estoque_ins = Estoque_ins
		Me.G1G2_ins = G1G2_ins
		Me.VincReceita_ins = VincReceita_ins
		Me.Tipo_ins = Tipo_ins
		Me.Encargo_ins = Encargo_ins
		Me.PgtoEntPed_ins = PgtoEntPed_ins
		Me.EmpTransF_ins = EmpTransF_ins
		Me.ObraTransF_ins = ObraTransF_ins
		Me.ProdTransF_ins = ProdTransF_ins
		Me.ContratoTransF_ins = ContratoTransF_ins
		Me.ItemTransF_ins = ItemTransF_ins
		Me.PgtoEnc_ins = PgtoEnc_ins
		Me.VincDespesa_ins = VincDespesa_ins
	End Sub

#End Region

#Region "Propriedades"

	''' <summary>
	''' Plain Short field: an instance made with the parameterless constructor reads 0 here rather
	''' than throwing.
	''' </summary>
	Public Overridable Property Empresa_ins() As Short
		Get
			Return _Empresa_ins
		End Get
		Set(ByVal value As Short)
			_Empresa_ins = value
		End Set
	End Property
	Private _Empresa_ins As Short

	Public Overridable Property Obra_ins() As String
		Get
			Return _Obra_ins
		End Get
		Set(ByVal value As String)
			_Obra_ins = value
		End Set
	End Property
	Private _Obra_ins As String

	Public Overridable Property Cod_ins() As String
		Get
			Return _Cod_ins
		End Get
		Set(ByVal value As String)
			_Cod_ins = value
		End Set
	End Property
	Private _Cod_ins As String

	Public Overridable Property Descr_ins() As String
		Get
			Return _Descr_ins
		End Get
		Set(ByVal value As String)
			_Descr_ins = value
		End Set
	End Property
	Private _Descr_ins As String

	Public Overridable Property Unid_ins() As String
		Get
			Return _Unid_ins
		End Get
		Set(ByVal value As String)
			_Unid_ins = value
		End Set
	End Property
	Private _Unid_ins As String

	Public Overridable Property CatIns_ins() As String
		Get
			Return _CatIns_ins
		End Get
		Set(ByVal value As String)
			_CatIns_ins = value
		End Set
	End Property
	Private _CatIns_ins As String

	''' <summary>
	''' Reading .Value on an empty Nullable throws. For example, New InsumosInfo() then reading
	''' Anexos_ins throws, but after Anexos_ins = 1 it returns 1. Since the field is Private, a
	''' subclass has no way to test whether it was set.
	''' </summary>
	Public Overridable Property Anexos_ins() As Byte
		Get
			Return _Anexos_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_ins = value
		End Set
	End Property
	Private _Anexos_ins As Nullable(Of Byte)

	Public Overridable Property IntExt_ins() As String
		Get
			Return _IntExt_ins
		End Get
		Set(ByVal value As String)
			_IntExt_ins = value
		End Set
	End Property
	Private _IntExt_ins As String

	''' <summary>
	''' An unset DataCot_ins throws rather than returning the default Date.
	''' </summary>
	Public Overridable Property DataCot_ins() As Date
		Get
			Return _DataCot_ins.Value
		End Get
		Set(ByVal value As Date)
			_DataCot_ins = value
		End Set
	End Property
	Private _DataCot_ins As Nullable(Of Date)

	Public Overridable Property Estoque_ins() As Byte
		Get
			Return _Estoque_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Estoque_ins = value
		End Set
	End Property
	Private _Estoque_ins As Nullable(Of Byte)

	''' <summary>
	''' G1G2_ins uses a plain Byte here, so it reads 0 when unset. The neighbouring Byte properties
	''' are Nullable and throw instead.
	''' </summary>
	Public Overridable Property G1G2_ins() As Byte
		Get
			Return _G1G2_ins
		End Get
		Set(ByVal value As Byte)
			_G1G2_ins = value
		End Set
	End Property
	Private _G1G2_ins As Byte

	Public Overridable Property VincReceita_ins() As Byte
		Get
			Return _VincReceita_ins.Value
		End Get
		Set(ByVal value As Byte)
			_VincReceita_ins = value
		End Set
	End Property
	Private _VincReceita_ins As Nullable(Of Byte)

	Public Overridable Property Tipo_ins() As Byte
		Get
			Return _Tipo_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Tipo_ins = value
		End Set
	End Property
	Private _Tipo_ins As Nullable(Of Byte)

	Public Overridable Property Encargo_ins() As Byte
		Get
			Return _Encargo_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Encargo_ins = value
		End Set
	End Property
	Private _Encargo_ins As Nullable(Of Byte)

	Public Overridable Property PgtoEntPed_ins() As Byte
		Get
			Return _PgtoEntPed_ins.Value
		End Get
		Set(ByVal value As Byte)
			_PgtoEntPed_ins = value
		End Set
	End Property
	Private _PgtoEntPed_ins As Nullable(Of Byte)

	''' <summary>
	''' The TransF group mixes kinds. EmpTransF_ins, ProdTransF_ins and ContratoTransF_ins throw
	''' when unset, while ObraTransF_ins and ItemTransF_ins just return Nothing. Each must be
	''' checked on its own terms.
	''' </summary>
	Public Overridable Property EmpTransF_ins() As Short
		Get
			Return _EmpTransF_ins.Value
		End Get
		Set(ByVal value As Short)
			_EmpTransF_ins = value
		End Set
	End Property
	Private _EmpTransF_ins As Nullable(Of Short)

	Public Overridable Property ObraTransF_ins() As String
		Get
			Return _ObraTransF_ins
		End Get
		Set(ByVal value As String)
			_ObraTransF_ins = value
		End Set
	End Property
	Private _ObraTransF_ins As String

	Public Overridable Property ProdTransF_ins() As Integer
		Get
			Return _ProdTransF_ins.Value
		End Get
		Set(ByVal value As Integer)
			_ProdTransF_ins = value
		End Set
	End Property
	Private _ProdTransF_ins As Nullable(Of Integer)

	Public Overridable Property ContratoTransF_ins() As Integer
		Get
			Return _ContratoTransF_ins.Value
		End Get
		Set(ByVal value As Integer)
			_ContratoTransF_ins = value
		End Set
	End Property
	Private _ContratoTransF_ins As Nullable(Of Integer)

	Public Overridable Property ItemTransF_ins() As String
		Get
			Return _ItemTransF_ins
		End Get
		Set(ByVal value As String)
			_ItemTransF_ins = value
		End Set
	End Property
	Private _ItemTransF_ins As String

	''' <summary>
	''' PgtoEnc_ins and VincDespesa_ins follow the same throw-until-set Nullable Byte rule.
	''' </summary>
	Public Overridable Property PgtoEnc_ins() As Byte
		Get
			Return _PgtoEnc_ins.Value
		End Get
		Set(ByVal value As Byte)
			_PgtoEnc_ins = value
		End Set
	End Property
	Private _PgtoEnc_ins As Nullable(Of Byte)

	Public Overridable Property VincDespesa_ins() As Byte
		Get
			Return _VincDespesa_ins.Value
		End Get
		Set(ByVal value As Byte)
			_VincDespesa_ins = value
		End Set
	End Property
	Private _VincDespesa_ins As Nullable(Of Byte)

#End Region

#Region "Nomes de Colunas"

	''' <summary>
	''' Lazily builds the column-names object on the first call, then returns that same cached
	''' object on every later call.
	''' </summary>
	Public Function ColumnNames() As Talledex.UAU.Repositorio._Insumos.InsumosColumnNames
		If Me._InsumosColumnNames Is Nothing Then
			Me._InsumosColumnNames = New Talledex.UAU.Repositorio._Insumos.InsumosColumnNames
		End If
		Return Me._InsumosColumnNames
	End Function

	Private _InsumosColumnNames As Talledex.UAU.Repositorio._Insumos.InsumosColumnNames

#End Region

End Class
