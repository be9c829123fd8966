' Holds the eleven values of one record as a plain object derived from Talledex.UAU.DAL.Info, each
' exposed by a public Overridable property over a backing field. The backing fields are Protected,
' so a derived class can read and write them directly as well as through the properties.
' QtdeSimu_SimcServ and Preco_SimcServ are nullable underneath but non-nullable outwardly.
' ColumnNames hands back a column-names object cached per instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual exposes the public members to COM as a dual interface laid out in member order, so
''' reordering or changing them alters that interface for compiled COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensSimuladosConfServInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Protected fields let a derived class bypass the Overridable setters. They also let it set a
	''' nullable field back to Nothing, which makes the matching getter throw.
	''' </summary>
	Protected  _Empresa_SimcServ	as Short
	Protected  _Obra_SimcServ	as String
	Protected  _Cotacao_SimcServ	as Integer
	Protected  _NumSimu_SimcServ	as Short
	Protected  _Serv_SimcServ	as String
	Protected  _CodForn_SimcServ	as Integer
	''' <summary>
	''' Nothing after New(). The public setter can store a value but cannot clear it.
	''' </summary>
	Protected  _QtdeSimu_SimcServ	as Double?
	Protected  _Aprovado_SimcServ	as Byte
	Protected  _Preco_SimcServ	as Double?
	Protected  _Status_SimcServ	as Byte
	Protected  _Condicao_SimcServ	as Byte
#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Routes all eleven arguments through the properties, so setter overrides run here and both
	''' nullable fields are given values.
	''' </summary>
	Public Sub New( _
	  Empresa_SimcServ as Short, _
	  Obra_SimcServ as String, _
	  Cotacao_SimcServ as Integer, _
	  NumSimu_SimcServ as Short, _
	  Serv_SimcServ as String, _
	  CodForn_SimcServ as Integer, _
	  QtdeSimu_SimcServ as Double, _
	  Aprovado_SimcServ as Byte, _
	  Preco_SimcServ as Double, _
	  Status_SimcServ as Byte, _
	  Condicao_SimcServ as Byte _
	)
		Me.Empresa_SimcServ = Empresa_SimcServ
		Me.Obra_SimcServ = Obra_SimcServ
		Me.Cotacao_SimcServ = Cotacao_SimcServ
		Me.NumSimu_SimcServ = NumSimu_SimcServ
		Me.Serv_SimcServ = Serv_SimcServ
		Me.CodForn_SimcServ = CodForn_SimcServ
		Me.QtdeSimu_SimcServ = QtdeSimu_SimcServ
		Me.Aprovado_SimcServ = Aprovado_SimcServ
		Me.Preco_SimcServ = Preco_SimcServ
		Me.Status_SimcServ = Status_SimcServ
		Me.Condicao_SimcServ = Condicao_SimcServ
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property Empresa_SimcServ() as Short
		Get
			return Me._Empresa_SimcServ
		End Get
		Set(ByVal Value as Short)
			Me._Empresa_SimcServ = Value
		End Set
	End Property

	Public Overridable Property Obra_SimcServ() as String
		Get
			return Me._Obra_SimcServ
		End Get
		Set(ByVal Value as String)
			Me._Obra_SimcServ = Value
		End Set
	End Property

	Public Overridable Property Cotacao_SimcServ() as Integer
		Get
			return Me._Cotacao_SimcServ
		End Get
		Set(ByVal Value as Integer)
			Me._Cotacao_SimcServ = Value
		End Set
	End Property

	Public Overridable Property NumSimu_SimcServ() as Short
		Get
			return Me._NumSimu_SimcServ
		End Get
		Set(ByVal Value as Short)
			Me._NumSimu_SimcServ = Value
		End Set
	End Property

	Public Overridable Property Serv_SimcServ() as String
		Get
			return Me._Serv_SimcServ
		End Get
		Set(ByVal Value as String)
			Me._Serv_SimcServ = Value
		End Set
	End Property

	Public Overridable Property CodForn_SimcServ() as Integer
		Get
			return Me._CodForn_SimcServ
		End Get
		Set(ByVal Value as Integer)
			Me._CodForn_SimcServ = Value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException when no value is stored. For example, reading on a New()
	''' instance fails, and after QtdeSimu_SimcServ = 4 it returns 4.
	''' </summary>
	Public Overridable Property QtdeSimu_SimcServ() as Double
		Get
			return Me._QtdeSimu_SimcServ.Value
		End Get
		Set(ByVal Value as Double)
			Me._QtdeSimu_SimcServ = Value
		End Set
	End Property

	''' <summary>
	''' Backed by a plain Byte, so an unset instance reads 0 here instead of throwing.
	''' </summary>
	Public Overridable Property Aprovado_SimcServ() as Byte
		Get
			return Me._Aprovado_SimcServ
		End Get
		Set(ByVal Value as Byte)
			Me._Aprovado_SimcServ = Value
		End Set
	End Property

	''' <summary>
	''' Follows the same unwrap rule as the quantity: set it before reading it.
	''' </summary>
	Public Overridable Property Preco_SimcServ() as Double
		Get
			return Me._Preco_SimcServ.Value
		End Get
		Set(ByVal Value as Double)
			Me._Preco_SimcServ = Value
		End Set
	End Property

	Public Overridable Property Status_SimcServ() as Byte
		Get
			return Me._Status_SimcServ
		End Get
		Set(ByVal Value as Byte)
			Me._Status_SimcServ = Value
		End Set
	End Property

	Public Overridable Property Condicao_SimcServ() as Byte
		Get
			return Me._Condicao_SimcServ
		End Get
		Set(ByVal Value as Byte)
			Me._Condicao_SimcServ = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Creates the column-names object on the first call and returns that cached instance on every
	''' later call for this object.
	''' </summary>
	Public Function ColumnNames() as _ItensSimuladosConfServ.ItensSimuladosConfServColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensSimuladosConfServ.ItensSimuladosConfServColumnNames()
		End If
		Return thisColumnNames
	End Function
	Private thisColumnNames as _ItensSimuladosConfServ.ItensSimuladosConfServColumnNames
#End Region

End Class 
