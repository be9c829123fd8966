' Holds the twenty-seven values of one record as a plain object derived from
' Talledex.UAU.DAL.Info. Each value sits in a private field behind a public Overridable property,
' and the full constructor sets them all through those properties. Every Double here is stored
' exactly as given, and no member computes one value from another. Only Anexo_isap and
' SelecaoAprovacao_isap are nullable, so those two are the only properties that throw when read
' before being set. ColumnNames hands out a column-names object that is built once per instance
' and reused.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Fields


''' <summary>
''' AutoDual makes COM interop generate a dual class interface from the public members in their
''' declared layout, so adding, removing or reordering members changes the interface that compiled
''' COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensSolicitacaoAprovacaoPlanejamentoInfo 
	inherits Talledex.UAU.DAL.Info

#Region " Members "
	''' <summary>
	''' Fields left unassigned keep CLR defaults: 0 for the Integer, Short and Double fields, and
	''' Nothing for the String fields.
	''' </summary>
	Private _Num_isap	as Integer
	Private _Empresa_isap	as Short
	Private _Obra_isap	as String
	''' <summary>
	''' If New() is used and PLMes_isap is never set, this field reads DateTime.MinValue.
	''' </summary>
	Private _PLMes_isap	as DateTime
	Private _Ins_isap	as String
	Private _Item_isap	as String
	Private _Comp_isap	as String
	Private _Prod_isap	as Integer
	Private _Contrato_isap	as Integer
	Private _NumSap_isap	as Integer
	Private _Observacao_isap	as String
	''' <summary>
	''' The Double fields from TotalPlanejado_isap to PrecoAprovado_isap are independent storage.
	''' Keeping them consistent with one another is left to the caller, and any left unset reads 0.
	''' </summary>
	Private _TotalPlanejado_isap	as Double
	Private _SaldoPlanejado_isap	as Double
	Private _ValorSolicitado_isap	as Double
	Private _ValorAprovado_isap	as Double
	Private _QdadeAnterior_isap	as Double
	Private _QdadeSolicitada_isap	as Double
	Private _QdadeAprovada_isap	as Double
	Private _CoefAnterior_isap	as Double
	Private _CoefSolicitado_isap	as Double
	Private _CoefAprovado_isap	as Double
	Private _PrecoAnterior_isap	as Double
	Private _PrecoSolicitado_isap	as Double
	Private _PrecoAprovado_isap	as Double
	''' <summary>
	''' Defaults to False when not assigned.
	''' </summary>
	Private _ReajusteSolicitacao_isap	as Boolean
	''' <summary>
	''' These are the only two nullable fields. After New() they hold no value, and their getters
	''' throw until they are set.
	''' </summary>
	Private _Anexo_isap	as Byte?
	Private _SelecaoAprovacao_isap	as Byte?
#End Region

#Region " Constructors "

	''' <summary>
	''' Leaves all fields at their defaults, so Anexo_isap and SelecaoAprovacao_isap must be
	''' assigned before they are read.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub

	''' <summary>
	''' Takes all twenty-seven values and assigns each through its Overridable property in parameter
	''' order, so a derived setter override runs for every one of them.
	''' </summary>
	Public Sub New( _
	  Num_isap as Integer, _
	  Empresa_isap as Short, _
	  Obra_isap as String, _
	  PLMes_isap as DateTime, _
	  Ins_isap as String, _
	  Item_isap as String, _
	  Comp_isap as String, _
	  Prod_isap as Integer, _
	  Contrato_isap as Integer, _
	  NumSap_isap as Integer, _
	  Observacao_isap as String, _
	  TotalPlanejado_isap as Double, _
	  SaldoPlanejado_isap as Double, _
	  ValorSolicitado_isap as Double, _
	  ValorAprovado_isap as Double, _
	  QdadeAnterior_isap as Double, _
	  QdadeSolicitada_isap as Double, _
	  QdadeAprovada_isap as Double, _
	  CoefAnterior_isap as Double, _
	  CoefSolicitado_isap as Double, _
	  CoefAprovado_isap as Double, _
	  PrecoAnterior_isap as Double, _
	  PrecoSolicitado_isap as Double, _
	  PrecoAprovado_isap as Double, _
	  ReajusteSolicitacao_isap as Boolean, _
	  Anexo_isap as Byte, _
	  SelecaoAprovacao_isap as Byte _
	)
		Me.Num_isap = Num_isap
		Me.Empresa_isap = Empresa_isap
		Me.Obra_isap = Obra_isap
		Me.PLMes_isap = PLMes_isap
		Me.Ins_isap = Ins_isap
		Me.Item_isap = Item_isap
		Me.Comp_isap = Comp_isap
		Me.Prod_isap = Prod_isap
		Me.Contrato_isap = Contrato_isap
		Me.NumSap_isap = NumSap_isap
		Me.Observacao_isap = Observacao_isap
		Me.TotalPlanejado_isap = TotalPlanejado_isap
		Me.SaldoPlanejado_isap = SaldoPlanejado_isap
		Me.ValorSolicitado_isap = ValorSolicitado_isap
		Me.ValorAprovado_isap = ValorAprovado_isap
		Me.QdadeAnterior_isap = QdadeAnterior_isap
		Me.QdadeSolicitada_isap = QdadeSolicitada_isap
		Me.QdadeAprovada_isap = QdadeAprovada_isap
		Me.CoefAnterior_isap = CoefAnterior_isap
		Me.CoefSolicitado_isap = CoefSolicitado_isap
		Me.CoefAprovado_isap = CoefAprovado_isap
		Me.PrecoAnterior_isap = PrecoAnterior_isap
		Me.PrecoSolicitado_isap = PrecoSolicitado_isap
		Me.PrecoAprovado_isap = PrecoAprovado_isap
		Me.ReajusteSolicitacao_isap = ReajusteSolicitacao_isap
		' The Byte argument widens to Byte?, so even Anexo_isap = 0 counts as a stored value and
		' the getter later returns 0 rather than throwing.
		Me.Anexo_isap = Anexo_isap
		Me.SelecaoAprovacao_isap = SelecaoAprovacao_isap
	End Sub

#End Region

#Region " Public Properties "

	Public Overridable Property Num_isap() as Integer
		Get
			return Me._Num_isap
		End Get
		Set(ByVal Value as Integer)
			Me._Num_isap = Value
		End Set
	End Property

	Public Overridable Property Empresa_isap() as Short
		Get
			return Me._Empresa_isap
		End Get
		Set(ByVal Value as Short)
			Me._Empresa_isap = Value
		End Set
	End Property

	Public Overridable Property Obra_isap() as String
		Get
			return Me._Obra_isap
		End Get
		Set(ByVal Value as String)
			Me._Obra_isap = Value
		End Set
	End Property

	''' <summary>
	''' No normalization is applied: the full DateTime, including any time of day, is returned
	''' exactly as it was stored.
	''' </summary>
	Public Overridable Property PLMes_isap() as DateTime
		Get
			return Me._PLMes_isap
		End Get
		Set(ByVal Value as DateTime)
			Me._PLMes_isap = Value
		End Set
	End Property

	Public Overridable Property Ins_isap() as String
		Get
			return Me._Ins_isap
		End Get
		Set(ByVal Value as String)
			Me._Ins_isap = Value
		End Set
	End Property

	Public Overridable Property Item_isap() as String
		Get
			return Me._Item_isap
		End Get
		Set(ByVal Value as String)
			Me._Item_isap = Value
		End Set
	End Property

	Public Overridable Property Comp_isap() as String
		Get
			return Me._Comp_isap
		End Get
		Set(ByVal Value as String)
			Me._Comp_isap = Value
		End Set
	End Property

	Public Overridable Property Prod_isap() as Integer
		Get
			return Me._Prod_isap
		End Get
		Set(ByVal Value as Integer)
			Me._Prod_isap = Value
		End Set
	End Property

	Public Overridable Property Contrato_isap() as Integer
		Get
			return Me._Contrato_isap
		End Get
		Set(ByVal Value as Integer)
			Me._Contrato_isap = Value
		End Set
	End Property

	Public Overridable Property NumSap_isap() as Integer
		Get
			return Me._NumSap_isap
		End Get
		Set(ByVal Value as Integer)
			Me._NumSap_isap = Value
		End Set
	End Property

	Public Overridable Property Observacao_isap() as String
		Get
			return Me._Observacao_isap
		End Get
		Set(ByVal Value as String)
			Me._Observacao_isap = Value
		End Set
	End Property

	''' <summary>
	''' Plain Double properties like this one never throw; an unset one reads 0, unlike Anexo_isap
	''' below.
	''' </summary>
	Public Overridable Property TotalPlanejado_isap() as Double
		Get
			return Me._TotalPlanejado_isap
		End Get
		Set(ByVal Value as Double)
			Me._TotalPlanejado_isap = Value
		End Set
	End Property

	Public Overridable Property SaldoPlanejado_isap() as Double
		Get
			return Me._SaldoPlanejado_isap
		End Get
		Set(ByVal Value as Double)
			Me._SaldoPlanejado_isap = Value
		End Set
	End Property

	Public Overridable Property ValorSolicitado_isap() as Double
		Get
			return Me._ValorSolicitado_isap
		End Get
		Set(ByVal Value as Double)
			Me._ValorSolicitado_isap = Value
		End Set
	End Property

	Public Overridable Property ValorAprovado_isap() as Double
		Get
			return Me._ValorAprovado_isap
		End Get
		Set(ByVal Value as Double)
			Me._ValorAprovado_isap = Value
		End Set
	End Property

	Public Overridable Property QdadeAnterior_isap() as Double
		Get
			return Me._QdadeAnterior_isap
		End Get
		Set(ByVal Value as Double)
			Me._QdadeAnterior_isap = Value
		End Set
	End Property

	Public Overridable Property QdadeSolicitada_isap() as Double
		Get
			return Me._QdadeSolicitada_isap
		End Get
		Set(ByVal Value as Double)
			Me._QdadeSolicitada_isap = Value
		End Set
	End Property

	Public Overridable Property QdadeAprovada_isap() as Double
		Get
			return Me._QdadeAprovada_isap
		End Get
		Set(ByVal Value as Double)
			Me._QdadeAprovada_isap = Value
		End Set
	End Property

	Public Overridable Property CoefAnterior_isap() as Double
		Get
			return Me._CoefAnterior_isap
		End Get
		Set(ByVal Value as Double)
			Me._CoefAnterior_isap = Value
		End Set
	End Property

	Public Overridable Property CoefSolicitado_isap() as Double
		Get
			return Me._CoefSolicitado_isap
		End Get
		Set(ByVal Value as Double)
			Me._CoefSolicitado_isap = Value
		End Set
	End Property

	Public Overridable Property CoefAprovado_isap() as Double
		Get
			return Me._CoefAprovado_isap
		End Get
		Set(ByVal Value as Double)
			Me._CoefAprovado_isap = Value
		End Set
	End Property

	Public Overridable Property PrecoAnterior_isap() as Double
		Get
			return Me._PrecoAnterior_isap
		End Get
		Set(ByVal Value as Double)
			Me._PrecoAnterior_isap = Value
		End Set
	End Property

	Public Overridable Property PrecoSolicitado_isap() as Double
		Get
			return Me._PrecoSolicitado_isap
		End Get
		Set(ByVal Value as Double)
			Me._PrecoSolicitado_isap = Value
		End Set
	End Property

	Public Overridable Property PrecoAprovado_isap() as Double
		Get
			return Me._PrecoAprovado_isap
		End Get
		Set(ByVal Value as Double)
			Me._PrecoAprovado_isap = Value
		End Set
	End Property

	Public Overridable Property ReajusteSolicitacao_isap() as Boolean
		Get
			return Me._ReajusteSolicitacao_isap
		End Get
		Set(ByVal Value as Boolean)
			Me._ReajusteSolicitacao_isap = Value
		End Set
	End Property

	''' <summary>
	''' Unwraps with .Value, which throws InvalidOperationException when empty. For example, on a
	''' New() instance this read fails, and after Anexo_isap = 1 it returns 1.
	''' </summary>
	Public Overridable Property Anexo_isap() as Byte
		Get
			return Me._Anexo_isap.Value
		End Get
		Set(ByVal Value as Byte)
			Me._Anexo_isap = Value
		End Set
	End Property

	''' <summary>
	''' Follows the same rule: set SelecaoAprovacao_isap before reading it, or .Value throws.
	''' </summary>
	Public Overridable Property SelecaoAprovacao_isap() as Byte
		Get
			return Me._SelecaoAprovacao_isap.Value
		End Get
		Set(ByVal Value as Byte)
			Me._SelecaoAprovacao_isap = Value
		End Set
	End Property

#End Region

#Region " Column Names Inner Class "
	''' <summary>
	''' Builds the column-names object on the first call and returns that same instance on every
	''' later call for this object. Each Info instance keeps its own copy.
	''' </summary>
	Public Function ColumnNames() as _ItensSolicitacaoAprovacaoPlanejamento.ItensSolicitacaoAprovacaoPlanejamentoColumnNames
		If thisColumnNames is Nothing Then
			thisColumnNames = new _ItensSolicitacaoAprovacaoPlanejamento.ItensSolicitacaoAprovacaoPlanejamentoColumnNames()
		End If
		Return thisColumnNames
	End Function
	''' <summary>
	''' Per-instance cache for ColumnNames, which stays Nothing until the first call.
	''' </summary>
	Private thisColumnNames as _ItensSolicitacaoAprovacaoPlanejamento.ItensSolicitacaoAprovacaoPlanejamentoColumnNames
#End Region

End Class 
