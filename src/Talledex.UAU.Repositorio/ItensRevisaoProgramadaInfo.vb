' Holds the thirteen values of one record as a plain object derived from Talledex.UAU.DAL.Info,
' and does nothing beyond storing them. Each public Overridable property reads and writes its own
' private field, and the full constructor fills every field through those properties. The quantity
' and task fields are nullable but their properties expose non-nullable types, so those two can be
' read only after a value is stored. ColumnNames hands out a column-names object that is built
' once per instance and then reused.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual makes COM interop generate a dual class interface over the public members, inherited
''' ones included. That interface follows the member layout, so adding, removing or reordering
''' public members changes what compiled COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensRevisaoProgramadaInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Until assigned, fields hold CLR defaults: 0 for Integer, Byte and Double, Nothing for
	''' String, and DateTime.MinValue for DateTime. Only the nullable fields start with no value at
	''' all.
	''' </summary>
	Private _CodRevProg_ItensRevProg	as Integer
	Private _NumPat_ItensRevProg	as Integer
	Private _NumRevProg_ItensRevProg	as Integer
	Private _NumSeq_ItensRevProg	as Integer
	Private _CodIns_ItensRevProg	as String
	''' <summary>
	''' Nullable storage behind a Double property. It is Nothing after New(), and no member of this
	''' class can set it back to Nothing once a value is stored.
	''' </summary>
	Private _Quantidade_ItensRevProg	as Double?
	Private _CodUn_ItensRevProg	as String
	Private _ValorUnit_ItensRevProg	as Double
	Private _Tarefa_ItensRevProg	as Byte?
	Private _Origem_ItensRevProg	as Byte
	Private _CodSubGrPat_ItensRevProg	as Integer
	Private _DataAlt_ItensRevProg	as DateTime
	Private _UsrAlt_ItensRevProg	as String
#End Region

#Region " Constructors "

	''' <summary>
	''' Leaves every field at its default, so Quantidade_ItensRevProg and Tarefa_ItensRevProg must
	''' be set before they are read.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, not the fields, so a derived class that
	''' overrides a setter sees each of the thirteen values here, in parameter order.
	''' </summary>
	Public Sub New( _
	  CodRevProg_ItensRevProg as Integer, _
	  NumPat_ItensRevProg as Integer, _
	  NumRevProg_ItensRevProg as Integer, _
	  NumSeq_ItensRevProg as Integer, _
	  CodIns_ItensRevProg as String, _
	  Quantidade_ItensRevProg as Double, _
	  CodUn_ItensRevProg as String, _
	  ValorUnit_ItensRevProg as Double, _
	  Tarefa_ItensRevProg as Byte, _
	  Origem_ItensRevProg as Byte, _
	  CodSubGrPat_ItensRevProg as Integer, _
	  DataAlt_ItensRevProg as DateTime, _
	  UsrAlt_ItensRevProg as String _
	)
		Me.CodRevProg_ItensRevProg = CodRevProg_ItensRevProg
		Me.NumPat_ItensRevProg = NumPat_ItensRevProg
		Me.NumRevProg_ItensRevProg = NumRevProg_ItensRevProg
		Me.NumSeq_ItensRevProg = NumSeq_ItensRevProg
		Me.CodIns_ItensRevProg = CodIns_ItensRevProg
		' The Double argument widens to Double?, so an object built by this constructor always has
		' a quantity and its getter cannot throw.
		Me.Quantidade_ItensRevProg = Quantidade_ItensRevProg
		Me.CodUn_ItensRevProg = CodUn_ItensRevProg
		Me.ValorUnit_ItensRevProg = ValorUnit_ItensRevProg
		Me.Tarefa_ItensRevProg = Tarefa_ItensRevProg
		Me.Origem_ItensRevProg = Origem_ItensRevProg
		Me.CodSubGrPat_ItensRevProg = CodSubGrPat_ItensRevProg
		Me.DataAlt_ItensRevProg = DataAlt_ItensRevProg
		Me.UsrAlt_ItensRevProg = UsrAlt_ItensRevProg
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property CodRevProg_ItensRevProg() as Integer
		Get
			return Me._CodRevProg_ItensRevProg
		End Get
		Set(ByVal Value as Integer)
			Me._CodRevProg_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property NumPat_ItensRevProg() as Integer
		Get
			return Me._NumPat_ItensRevProg
		End Get
		Set(ByVal Value as Integer)
			Me._NumPat_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property NumRevProg_ItensRevProg() as Integer
		Get
			return Me._NumRevProg_ItensRevProg
		End Get
		Set(ByVal Value as Integer)
			Me._NumRevProg_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property NumSeq_ItensRevProg() as Integer
		Get
			return Me._NumSeq_ItensRevProg
		End Get
		Set(ByVal Value as Integer)
			Me._NumSeq_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property CodIns_ItensRevProg() as String
		Get
			return Me._CodIns_ItensRevProg
		End Get
		Set(ByVal Value as String)
			Me._CodIns_ItensRevProg = Value
		End Set
	End Property

	''' <summary>
	''' Unwraps with .Value, which throws InvalidOperationException when nothing is stored. For
	''' example, on a New() instance this read fails, but after setting 2.5 it returns 2.5.
	''' </summary>
	Public Overridable Property Quantidade_ItensRevProg() as Double
		Get
			return Me._Quantidade_ItensRevProg.Value
		End Get
		Set(ByVal Value as Double)
			Me._Quantidade_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property CodUn_ItensRevProg() as String
		Get
			return Me._CodUn_ItensRevProg
		End Get
		Set(ByVal Value as String)
			Me._CodUn_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property ValorUnit_ItensRevProg() as Double
		Get
			return Me._ValorUnit_ItensRevProg
		End Get
		Set(ByVal Value as Double)
			Me._ValorUnit_ItensRevProg = Value
		End Set
	End Property

	''' <summary>
	''' Follows the same rule as the quantity: reading before any assignment throws, because the
	''' Byte? has no value.
	''' </summary>
	Public Overridable Property Tarefa_ItensRevProg() as Byte
		Get
			return Me._Tarefa_ItensRevProg.Value
		End Get
		Set(ByVal Value as Byte)
			Me._Tarefa_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property Origem_ItensRevProg() as Byte
		Get
			return Me._Origem_ItensRevProg
		End Get
		Set(ByVal Value as Byte)
			Me._Origem_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property CodSubGrPat_ItensRevProg() as Integer
		Get
			return Me._CodSubGrPat_ItensRevProg
		End Get
		Set(ByVal Value as Integer)
			Me._CodSubGrPat_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property DataAlt_ItensRevProg() as DateTime
		Get
			return Me._DataAlt_ItensRevProg
		End Get
		Set(ByVal Value as DateTime)
			Me._DataAlt_ItensRevProg = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_ItensRevProg() as String
		Get
			return Me._UsrAlt_ItensRevProg
		End Get
		Set(ByVal Value as String)
			Me._UsrAlt_ItensRevProg = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Builds the column-names object on the first call and returns that same instance on every
	''' later call for this object. Separate Info instances each build their own.
	''' </summary>
	Public Function ColumnNames() as _ItensRevisaoProgramada.ItensRevisaoProgramadaColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensRevisaoProgramada.ItensRevisaoProgramadaColumnNames()
		End If
		Return thisColumnNames
	End Function
	Private thisColumnNames as _ItensRevisaoProgramada.ItensRevisaoProgramadaColumnNames
#End Region

End Class 
