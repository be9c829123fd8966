' Holds the thirteen values of one record as a plain object derived from Talledex.UAU.DAL.Info,
' each behind a public Overridable property with its own private field. The full constructor fills
' every field through those properties. Six fields are nullable but exposed as non-nullable types,
' so their getters work only once a value has been stored. ColumnNames returns a column-names
' object built once per instance and reused afterwards.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual generates a COM dual interface from the public members in declared order, so altering
''' or reordering them changes what compiled COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensSimuladosInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Unassigned non-nullable fields keep CLR defaults: 0 for Short, Integer and Byte, and Nothing
	''' for String.
	''' </summary>
	Private _Empresa_sim	as Short
	Private _Cotacao_sim	as Integer
	Private _NumSimu_sim	as Short
	Private _CodIns_Sim	as String
	Private _CodForn_Sim	as Integer
	Private _Condicao_Sim	as Byte
	''' <summary>
	''' Six of the fields from here down, all but Aprovado_Sim, are nullable and hold no value after
	''' New().
	''' </summary>
	Private _QtdeSimu_Sim	as Double?
	Private _Aprovado_Sim	as Byte
	Private _Preco_Sim	as Double?
	Private _Ipi_Sim	as Double?
	Private _Contrato_sim	as Integer?
	Private _NumAditivo_sim	as Integer?
	Private _Anexos_Sim	as Byte?
#End Region

#Region " Constructors "

	''' <summary>
	''' Leaves the six nullable fields empty, so each must be set before its property is read.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Assigns every argument through its Overridable property in parameter order, so derived
	''' setter overrides run during construction.
	''' </summary>
	Public Sub New( _
	  Empresa_sim as Short, _
	  Cotacao_sim as Integer, _
	  NumSimu_sim as Short, _
	  CodIns_Sim as String, _
	  CodForn_Sim as Integer, _
	  Condicao_Sim as Byte, _
	  QtdeSimu_Sim as Double, _
	  Aprovado_Sim as Byte, _
	  Preco_Sim as Double, _
	  Ipi_Sim as Double, _
	  Contrato_sim as Integer, _
	  NumAditivo_sim as Integer, _
	  Anexos_Sim as Byte _
	)
		Me.Empresa_sim = Empresa_sim
		Me.Cotacao_sim = Cotacao_sim
		Me.NumSimu_sim = NumSimu_sim
		Me.CodIns_Sim = CodIns_Sim
		Me.CodForn_Sim = CodForn_Sim
		Me.Condicao_Sim = Condicao_Sim
		Me.QtdeSimu_Sim = QtdeSimu_Sim
		Me.Aprovado_Sim = Aprovado_Sim
		Me.Preco_Sim = Preco_Sim
		Me.Ipi_Sim = Ipi_Sim
		' The Integer arguments widen to Integer?, so Contrato_sim and NumAditivo_sim always hold
		' values after this constructor, even when 0 is passed.
		Me.Contrato_sim = Contrato_sim
		Me.NumAditivo_sim = NumAditivo_sim
		Me.Anexos_Sim = Anexos_Sim
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property Empresa_sim() as Short
		Get
			return Me._Empresa_sim
		End Get
		Set(ByVal Value as Short)
			Me._Empresa_sim = Value
		End Set
	End Property

	Public Overridable Property Cotacao_sim() as Integer
		Get
			return Me._Cotacao_sim
		End Get
		Set(ByVal Value as Integer)
			Me._Cotacao_sim = Value
		End Set
	End Property

	Public Overridable Property NumSimu_sim() as Short
		Get
			return Me._NumSimu_sim
		End Get
		Set(ByVal Value as Short)
			Me._NumSimu_sim = Value
		End Set
	End Property

	Public Overridable Property CodIns_Sim() as String
		Get
			return Me._CodIns_Sim
		End Get
		Set(ByVal Value as String)
			Me._CodIns_Sim = Value
		End Set
	End Property

	Public Overridable Property CodForn_Sim() as Integer
		Get
			return Me._CodForn_Sim
		End Get
		Set(ByVal Value as Integer)
			Me._CodForn_Sim = Value
		End Set
	End Property

	Public Overridable Property Condicao_Sim() as Byte
		Get
			return Me._Condicao_Sim
		End Get
		Set(ByVal Value as Byte)
			Me._Condicao_Sim = Value
		End Set
	End Property

	Public Overridable Property QtdeSimu_Sim() as Double
		Get
			return Me._QtdeSimu_Sim.Value
		End Get
		Set(ByVal Value as Double)
			Me._QtdeSimu_Sim = Value
		End Set
	End Property

	''' <summary>
	''' Backed by a plain Byte, so it reads 0 when unset rather than throwing.
	''' </summary>
	Public Overridable Property Aprovado_Sim() as Byte
		Get
			return Me._Aprovado_Sim
		End Get
		Set(ByVal Value as Byte)
			Me._Aprovado_Sim = Value
		End Set
	End Property

	Public Overridable Property Preco_Sim() as Double
		Get
			return Me._Preco_Sim.Value
		End Get
		Set(ByVal Value as Double)
			Me._Preco_Sim = Value
		End Set
	End Property

	Public Overridable Property Ipi_Sim() as Double
		Get
			return Me._Ipi_Sim.Value
		End Get
		Set(ByVal Value as Double)
			Me._Ipi_Sim = Value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException while empty. For example, a New() instance fails here, but
	''' after Contrato_sim = 0 it returns 0, since a stored 0 counts as a value.
	''' </summary>
	Public Overridable Property Contrato_sim() as Integer
		Get
			return Me._Contrato_sim.Value
		End Get
		Set(ByVal Value as Integer)
			Me._Contrato_sim = Value
		End Set
	End Property

	Public Overridable Property NumAditivo_sim() as Integer
		Get
			return Me._NumAditivo_sim.Value
		End Get
		Set(ByVal Value as Integer)
			Me._NumAditivo_sim = Value
		End Set
	End Property

	''' <summary>
	''' Anexos_Sim follows the same rule: read it only after a value is stored.
	''' </summary>
	Public Overridable Property Anexos_Sim() as Byte
		Get
			return Me._Anexos_Sim.Value
		End Get
		Set(ByVal Value as Byte)
			Me._Anexos_Sim = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Builds the column-names object on the first call and returns that same cached instance on
	''' later calls for this object.
	''' </summary>
	Public Function ColumnNames() as _ItensSimulados.ItensSimuladosColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensSimulados.ItensSimuladosColumnNames()
		End If
		Return thisColumnNames
	End Function
	Private thisColumnNames as _ItensSimulados.ItensSimuladosColumnNames
#End Region

End Class 
