' Holds one record's seventeen values as read/write properties, set one by one after the
' parameterless constructor or all at once through the seventeen-argument one. The eight Byte and
' Short properties from G1G2_insO through UtilDias_insO store their values in Nullable fields. On
' an instance built with the parameterless constructor, their getters throw until each one is
' assigned, while the other numeric properties read zero and the strings read Nothing. Backing
' fields are Protected, so a subclass can read them directly, including the HasValue that the
' public getters hide.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoOrcaInfo
	Inherits Talledex.UAU.DAL.Info

#Region "Construtores"

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Every property is assigned here, so every Nullable field ends up holding a value and no
	''' getter throws on an instance built this way. Assignment goes through the Overridable
	''' properties, so subclass setter overrides run during construction.
	''' </summary>
	Public Sub New(Empresa_InsO As Short, Obra_InsO As String, CodOrc_InsO As Integer, CodIns_InsO As String, CodUn_InsO As String, TipoControle_InsO As Byte, G1G2_insO As Byte, PgtoEntPed_insO As Byte, Tpagto_insO As Byte, Ncompra_insO As Short, NumPgto_insO As Short, CompraDias_insO As Short, EntregaDias_insO As Short, UtilDias_insO As Short, Tvenc_insO As String, TFcompra_insO As String, Num_insO As Integer)
		MyBase.New()
		Me.Empresa_InsO = Empresa_InsO
		Me.Obra_InsO = Obra_InsO
		Me.CodOrc_InsO = CodOrc_InsO
		Me.CodIns_InsO = CodIns_InsO
		Me.CodUn_InsO = CodUn_InsO
		Me.TipoControle_InsO = TipoControle_InsO
		Me.G1G2_insO = G1G2_insO
		Me.PgtoEntPed_insO = PgtoEntPed_insO
		Me.Tpagto_insO = Tpagto_insO
		Me.Ncompra_insO = Ncompra_insO
		Me.NumPgto_insO = NumPgto_insO
		Me.CompraDias_insO = CompraDias_insO
		Me.EntregaDias_insO = EntregaDias_insO
		Me.UtilDias_insO = UtilDias_insO
		Me.Tvenc_insO = Tvenc_insO
		Me.TFcompra_insO = TFcompra_insO
		Me.Num_insO = Num_insO
	End Sub

#End Region

#Region "Propriedades"

	Public Overridable Property Empresa_InsO() As Short
		Get
			Return _Empresa_InsO
		End Get
		Set(ByVal value As Short)
			_Empresa_InsO = value
		End Set
	End Property
	Protected _Empresa_InsO As Short

	Public Overridable Property Obra_InsO() As String
		Get
			Return _Obra_InsO
		End Get
		Set(ByVal value As String)
			_Obra_InsO = value
		End Set
	End Property
	Protected _Obra_InsO As String

	Public Overridable Property CodOrc_InsO() As Integer
		Get
			Return _CodOrc_InsO
		End Get
		Set(ByVal value As Integer)
			_CodOrc_InsO = value
		End Set
	End Property
	Protected _CodOrc_InsO As Integer

	Public Overridable Property CodIns_InsO() As String
		Get
			Return _CodIns_InsO
		End Get
		Set(ByVal value As String)
			_CodIns_InsO = value
		End Set
	End Property
	Protected _CodIns_InsO As String

	Public Overridable Property CodUn_InsO() As String
		Get
			Return _CodUn_InsO
		End Get
		Set(ByVal value As String)
			_CodUn_InsO = value
		End Set
	End Property
	Protected _CodUn_InsO As String

	Public Overridable Property TipoControle_InsO() As Byte
		Get
			Return _TipoControle_InsO
		End Get
		Set(ByVal value As Byte)
			_TipoControle_InsO = value
		End Set
	End Property
	Protected _TipoControle_InsO As Byte

	''' <summary>
	''' Reading .Value on a Nullable with no value throws InvalidOperationException. For example,
	''' New InsumoOrcaInfo() followed by reading G1G2_insO throws, but after G1G2_insO = 3 it
	''' returns 3. The setter widens the Byte into the Nullable, so through this property the field
	''' can only become set and never goes back to empty.
	''' </summary>
	Public Overridable Property G1G2_insO() As Byte
		Get
			Return _G1G2_insO.Value
		End Get
		Set(ByVal value As Byte)
			_G1G2_insO = value
		End Set
	End Property
	''' <summary>
	''' Protected and Nullable, so a subclass can test HasValue to tell a value that was never
	''' assigned from an assigned zero.
	''' </summary>
	Protected _G1G2_insO As Nullable(Of Byte)

	Public Overridable Property PgtoEntPed_insO() As Byte
		Get
			Return _PgtoEntPed_insO.Value
		End Get
		Set(ByVal value As Byte)
			_PgtoEntPed_insO = value
		End Set
	End Property
	Protected _PgtoEntPed_insO As Nullable(Of Byte)

	Public Overridable Property Tpagto_insO() As Byte
		Get
			Return _Tpagto_insO.Value
		End Get
		Set(ByVal value As Byte)
			_Tpagto_insO = value
		End Set
	End Property
	Protected _Tpagto_insO As Nullable(Of Byte)

	''' <summary>
	''' The Short properties from here through UtilDias_insO follow the same rule: they throw when
	''' read before they are set.
	''' </summary>
	Public Overridable Property Ncompra_insO() As Short
		Get
			Return _Ncompra_insO.Value
		End Get
		Set(ByVal value As Short)
			_Ncompra_insO = value
		End Set
	End Property
	Protected _Ncompra_insO As Nullable(Of Short)

	Public Overridable Property NumPgto_insO() As Short
		Get
			Return _NumPgto_insO.Value
		End Get
		Set(ByVal value As Short)
			_NumPgto_insO = value
		End Set
	End Property
	Protected _NumPgto_insO As Nullable(Of Short)

	Public Overridable Property CompraDias_insO() As Short
		Get
			Return _CompraDias_insO.Value
		End Get
		Set(ByVal value As Short)
			_CompraDias_insO = value
		End Set
	End Property
	Protected _CompraDias_insO As Nullable(Of Short)

	Public Overridable Property EntregaDias_insO() As Short
		Get
			Return _EntregaDias_insO.Value
		End Get
		Set(ByVal value As Short)
			_EntregaDias_insO = value
		End Set
	End Property
	Protected _EntregaDias_insO As Nullable(Of Short)

	Public Overridable Property UtilDias_insO() As Short
		Get
			Return _UtilDias_insO.Value
		End Get
		Set(ByVal value As Short)
			_UtilDias_insO = value
		End Set
	End Property
	Protected _UtilDias_insO As Nullable(Of Short)

	''' <summary>
	''' From here on the fields are plain again: an unset Tvenc_insO or TFcompra_insO returns
	''' Nothing, and an unset Num_insO returns 0, with no exception.
	''' </summary>
	Public Overridable Property Tvenc_insO() As String
		Get
			Return _Tvenc_insO
		End Get
		Set(ByVal value As String)
			_Tvenc_insO = value
		End Set
	End Property
	Protected _Tvenc_insO As String

	Public Overridable Property TFcompra_insO() As String
		Get
			Return _TFcompra_insO
		End Get
		Set(ByVal value As String)
			_TFcompra_insO = value
		End Set
	End Property
	Protected _TFcompra_insO As String

	Public Overridable Property Num_insO() As Integer
		Get
			Return _Num_insO
		End Get
		Set(ByVal value As Integer)
			_Num_insO = value
		End Set
	End Property
	Protected _Num_insO As Integer

#End Region

#Region "Nomes de Colunas"

	''' <summary>
	''' The column-names object is built on the first call and then cached in a private field, so
	''' each instance always returns the same object.
	''' </summary>
	Public Function ColumnNames() As Talledex.UAU.Repositorio._InsumoOrca.InsumoOrcaColumnNames
		If Me._InsumoOrcaColumnNames Is Nothing Then
			Me._InsumoOrcaColumnNames = New Talledex.UAU.Repositorio._InsumoOrca.InsumoOrcaColumnNames
		End If
		Return Me._InsumoOrcaColumnNames
	End Function

	Private _InsumoOrcaColumnNames As Talledex.UAU.Repositorio._InsumoOrca.InsumoOrcaColumnNames

#End Region

End Class
