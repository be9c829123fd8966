' Holds the thirteen values of one record as a plain object derived from Talledex.UAU.DAL.Info,
' and each public Overridable property reads and writes its own private field. The full
' constructor fills every field through those properties. QtdeSimu_Simc, Aprovado_Simc, Preco_Simc
' and Ipi_Simc are nullable fields exposed as non-nullable types, so they must hold a value before
' being read. ColumnNames returns a column-names object created once per instance and then reused.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual generates a COM dual interface from the public members in their declared layout, so
''' changing or reordering them alters the interface seen by compiled COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensSimuladosConfInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Non-nullable fields start at CLR defaults when not assigned: 0 for the Short, Integer and
	''' Byte fields, and Nothing for the String fields.
	''' </summary>
	Private _Empresa_Simc	as Short
	Private _Obra_Simc	as String
	Private _Cotacao_simc	as Integer
	Private _NumSimu_Simc	as Short
	Private _CodIns_Simc	as String
	Private _CodForn_Simc	as Integer
	Private _Condicao_Simc	as Byte
	''' <summary>
	''' From here, four fields are nullable and start with no value after New(). The public setters
	''' can give them a value but can never clear it again.
	''' </summary>
	Private _QtdeSimu_Simc	as Double?
	Private _Aprovado_Simc	as Byte?
	Private _Preco_Simc	as Double?
	Private _Ipi_Simc	as Double?
	Private _ObraFisc_Simc	as String
	Private _Status_simc	as Byte
#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Each argument goes through its Overridable property, so derived setter overrides run during
	''' construction. The non-nullable Double and Byte parameters guarantee that all four nullable
	''' fields end up with values.
	''' </summary>
	Public Sub New( _
	  Empresa_Simc as Short, _
	  Obra_Simc as String, _
	  Cotacao_simc as Integer, _
	  NumSimu_Simc as Short, _
	  CodIns_Simc as String, _
	  CodForn_Simc as Integer, _
	  Condicao_Simc as Byte, _
	  QtdeSimu_Simc as Double, _
	  Aprovado_Simc as Byte, _
	  Preco_Simc as Double, _
	  Ipi_Simc as Double, _
	  ObraFisc_Simc as String, _
	  Status_simc as Byte _
	)
		Me.Empresa_Simc = Empresa_Simc
		Me.Obra_Simc = Obra_Simc
		Me.Cotacao_simc = Cotacao_simc
		Me.NumSimu_Simc = NumSimu_Simc
		Me.CodIns_Simc = CodIns_Simc
		Me.CodForn_Simc = CodForn_Simc
		Me.Condicao_Simc = Condicao_Simc
		Me.QtdeSimu_Simc = QtdeSimu_Simc
		Me.Aprovado_Simc = Aprovado_Simc
		Me.Preco_Simc = Preco_Simc
		Me.Ipi_Simc = Ipi_Simc
		Me.ObraFisc_Simc = ObraFisc_Simc
		Me.Status_simc = Status_simc
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property Empresa_Simc() as Short
		Get
			return Me._Empresa_Simc
		End Get
		Set(ByVal Value as Short)
			Me._Empresa_Simc = Value
		End Set
	End Property

	Public Overridable Property Obra_Simc() as String
		Get
			return Me._Obra_Simc
		End Get
		Set(ByVal Value as String)
			Me._Obra_Simc = Value
		End Set
	End Property

	Public Overridable Property Cotacao_simc() as Integer
		Get
			return Me._Cotacao_simc
		End Get
		Set(ByVal Value as Integer)
			Me._Cotacao_simc = Value
		End Set
	End Property

	Public Overridable Property NumSimu_Simc() as Short
		Get
			return Me._NumSimu_Simc
		End Get
		Set(ByVal Value as Short)
			Me._NumSimu_Simc = Value
		End Set
	End Property

	Public Overridable Property CodIns_Simc() as String
		Get
			return Me._CodIns_Simc
		End Get
		Set(ByVal Value as String)
			Me._CodIns_Simc = Value
		End Set
	End Property

	Public Overridable Property CodForn_Simc() as Integer
		Get
			return Me._CodForn_Simc
		End Get
		Set(ByVal Value as Integer)
			Me._CodForn_Simc = Value
		End Set
	End Property

	Public Overridable Property Condicao_Simc() as Byte
		Get
			return Me._Condicao_Simc
		End Get
		Set(ByVal Value as Byte)
			Me._Condicao_Simc = Value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException if nothing was stored. For example, New() followed by this
	''' read fails, while after QtdeSimu_Simc = 10 it returns 10.
	''' </summary>
	Public Overridable Property QtdeSimu_Simc() as Double
		Get
			return Me._QtdeSimu_Simc.Value
		End Get
		Set(ByVal Value as Double)
			Me._QtdeSimu_Simc = Value
		End Set
	End Property

	Public Overridable Property Aprovado_Simc() as Byte
		Get
			return Me._Aprovado_Simc.Value
		End Get
		Set(ByVal Value as Byte)
			Me._Aprovado_Simc = Value
		End Set
	End Property

	''' <summary>
	''' Like the quantity, this getter and Ipi_Simc throw when read before a value is stored. The
	''' plain Byte properties Condicao_Simc and Status_simc return 0 instead.
	''' </summary>
	Public Overridable Property Preco_Simc() as Double
		Get
			return Me._Preco_Simc.Value
		End Get
		Set(ByVal Value as Double)
			Me._Preco_Simc = Value
		End Set
	End Property

	Public Overridable Property Ipi_Simc() as Double
		Get
			return Me._Ipi_Simc.Value
		End Get
		Set(ByVal Value as Double)
			Me._Ipi_Simc = Value
		End Set
	End Property

	Public Overridable Property ObraFisc_Simc() as String
		Get
			return Me._ObraFisc_Simc
		End Get
		Set(ByVal Value as String)
			Me._ObraFisc_Simc = Value
		End Set
	End Property

	Public Overridable Property Status_simc() as Byte
		Get
			return Me._Status_simc
		End Get
		Set(ByVal Value as Byte)
			Me._Status_simc = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Builds the column-names object lazily on the first call and returns the cached instance on
	''' later calls from this object.
	''' </summary>
	Public Function ColumnNames() as _ItensSimuladosConf.ItensSimuladosConfColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensSimuladosConf.ItensSimuladosConfColumnNames()
		End If
		Return thisColumnNames
	End Function
	Private thisColumnNames as _ItensSimuladosConf.ItensSimuladosConfColumnNames
#End Region

End Class 
