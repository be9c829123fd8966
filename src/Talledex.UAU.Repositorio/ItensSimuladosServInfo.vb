' Holds the eleven values of one record as a plain object derived from Talledex.UAU.DAL.Info, with
' each public Overridable property wrapping a Protected backing field. Derived classes can
' therefore work on the fields directly, bypassing the properties. Four fields are nullable
' underneath but non-nullable outwardly, so they must be set before being read. ColumnNames hands
' back a column-names object cached per instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual has COM interop build a dual interface from the public members in their layout order,
''' so changing them alters the interface compiled COM clients use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensSimuladosServInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Protected access lets a derived class write these fields without running the setters. It can
	''' also return a nullable field to Nothing, after which its getter throws.
	''' </summary>
	Protected  _Empresa_SimServ	as Short
	Protected  _Cotacao_SimServ	as Integer
	Protected  _NumSimu_SimServ	as Short
	Protected  _Serv_SimServ	as String
	Protected  _CodForn_SimServ	as Integer
	''' <summary>
	''' Nullable, along with Preco_SimServ, Contrato_simServ and NumAditivo_simServ. All four are
	''' empty after New().
	''' </summary>
	Protected  _QtdeSimu_SimServ	as Double?
	Protected  _Aprovado_SimServ	as Byte
	Protected  _Preco_SimServ	as Double?
	Protected  _Contrato_simServ	as Integer?
	Protected  _NumAditivo_simServ	as Integer?
	Protected  _Condicao_SimServ	as Byte
#End Region

#Region " Constructors "

	''' <summary>
	''' Leaves every field at its default, so the four nullable properties throw if read before
	''' being set.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Passes each of the eleven arguments through its Overridable property, so setter overrides
	''' run during construction.
	''' </summary>
	Public Sub New( _
	  Empresa_SimServ as Short, _
	  Cotacao_SimServ as Integer, _
	  NumSimu_SimServ as Short, _
	  Serv_SimServ as String, _
	  CodForn_SimServ as Integer, _
	  QtdeSimu_SimServ as Double, _
	  Aprovado_SimServ as Byte, _
	  Preco_SimServ as Double, _
	  Contrato_simServ as Integer, _
	  NumAditivo_simServ as Integer, _
	  Condicao_SimServ as Byte _
	)
		Me.Empresa_SimServ = Empresa_SimServ
		Me.Cotacao_SimServ = Cotacao_SimServ
		Me.NumSimu_SimServ = NumSimu_SimServ
		Me.Serv_SimServ = Serv_SimServ
		Me.CodForn_SimServ = CodForn_SimServ
		' A Double argument widens to Double?, so after this constructor the nullable fields all
		' hold values, and a passed 0 counts as one.
		Me.QtdeSimu_SimServ = QtdeSimu_SimServ
		Me.Aprovado_SimServ = Aprovado_SimServ
		Me.Preco_SimServ = Preco_SimServ
		Me.Contrato_simServ = Contrato_simServ
		Me.NumAditivo_simServ = NumAditivo_simServ
		Me.Condicao_SimServ = Condicao_SimServ
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property Empresa_SimServ() as Short
		Get
			return Me._Empresa_SimServ
		End Get
		Set(ByVal Value as Short)
			Me._Empresa_SimServ = Value
		End Set
	End Property

	Public Overridable Property Cotacao_SimServ() as Integer
		Get
			return Me._Cotacao_SimServ
		End Get
		Set(ByVal Value as Integer)
			Me._Cotacao_SimServ = Value
		End Set
	End Property

	Public Overridable Property NumSimu_SimServ() as Short
		Get
			return Me._NumSimu_SimServ
		End Get
		Set(ByVal Value as Short)
			Me._NumSimu_SimServ = Value
		End Set
	End Property

	Public Overridable Property Serv_SimServ() as String
		Get
			return Me._Serv_SimServ
		End Get
		Set(ByVal Value as String)
			Me._Serv_SimServ = Value
		End Set
	End Property

	Public Overridable Property CodForn_SimServ() as Integer
		Get
			return Me._CodForn_SimServ
		End Get
		Set(ByVal Value as Integer)
			Me._CodForn_SimServ = Value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException when empty. For example, reading on a New() instance fails,
	''' while after QtdeSimu_SimServ = 3 it returns 3.
	''' </summary>
	Public Overridable Property QtdeSimu_SimServ() as Double
		Get
			return Me._QtdeSimu_SimServ.Value
		End Get
		Set(ByVal Value as Double)
			Me._QtdeSimu_SimServ = Value
		End Set
	End Property

	Public Overridable Property Aprovado_SimServ() as Byte
		Get
			return Me._Aprovado_SimServ
		End Get
		Set(ByVal Value as Byte)
			Me._Aprovado_SimServ = Value
		End Set
	End Property

	Public Overridable Property Preco_SimServ() as Double
		Get
			return Me._Preco_SimServ.Value
		End Get
		Set(ByVal Value as Double)
			Me._Preco_SimServ = Value
		End Set
	End Property

	''' <summary>
	''' Contrato_simServ and NumAditivo_simServ unwrap the same way, whereas Aprovado_SimServ and
	''' Condicao_SimServ, as plain Bytes, read 0 when unset.
	''' </summary>
	Public Overridable Property Contrato_simServ() as Integer
		Get
			return Me._Contrato_simServ.Value
		End Get
		Set(ByVal Value as Integer)
			Me._Contrato_simServ = Value
		End Set
	End Property

	Public Overridable Property NumAditivo_simServ() as Integer
		Get
			return Me._NumAditivo_simServ.Value
		End Get
		Set(ByVal Value as Integer)
			Me._NumAditivo_simServ = Value
		End Set
	End Property

	Public Overridable Property Condicao_SimServ() as Byte
		Get
			return Me._Condicao_SimServ
		End Get
		Set(ByVal Value as Byte)
			Me._Condicao_SimServ = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Creates the column-names object on the first call and returns the cached instance on every
	''' later call for this object.
	''' </summary>
	Public Function ColumnNames() as _ItensSimuladosServ.ItensSimuladosServColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensSimuladosServ.ItensSimuladosServColumnNames()
		End If
		Return thisColumnNames
	End Function
	Private thisColumnNames as _ItensSimuladosServ.ItensSimuladosServColumnNames
#End Region

End Class 
