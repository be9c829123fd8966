''' <summary>
''' Holds one row of approval settings as a data object derived from Talledex.UAU.DAL.Info, with a
''' Protected field and an Overridable property per column. Eleven of the numeric fields are
''' Nullable(Of Byte), and their properties unwrap with .Value, so each throws until it is assigned.
''' UtilizarAprovacoes_caep, by contrast, is a plain Byte that reads 0 on a new object. The full
''' constructor assigns every value through the properties, after which no nullable field is empty.
''' ColumnNames builds a column-name object on first use and caches it, and AutoDual exposes the
''' public members through a COM dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigAprovacaoGrupoDeEmpresaInfo
	Inherits Talledex.UAU.DAL.Info
	''' <summary>
	''' This is a reference type, so CodGrpEmp_caep returns Nothing when unset rather than throwing.
	''' </summary>
	Protected _CodGrpEmp_caep As String
	Protected _NumAprovacaoContrato_caep As Nullable(Of Byte)
	Protected _NumAprovacaoMedicao_caep As Nullable(Of Byte)
	Protected _NumAprovacaoSolicitacaoPgto_caep As Nullable(Of Byte)
	Protected _NumAprovacaoEmissaoPgto_caep As Nullable(Of Byte)
	Protected _NumAprovacaoItensPedido_caep As Nullable(Of Byte)
	Protected _NumAprovacaoSimulacao_caep As Nullable(Of Byte)
	Protected _NumAprovacaoCotacaoPorObra_caep As Nullable(Of Byte)
	Protected _NumAprovacaoItensExtrapolados_caep As Nullable(Of Byte)
	Protected _NumAprovacaoRequisicao_caep As Nullable(Of Byte)
	''' <summary>
	''' This is the only non-nullable Byte in the class, and the parameterless constructor leaves it
	''' at 0.
	''' </summary>
	Protected _UtilizarAprovacoes_caep As Byte
	Protected _NumAprovFechaCompra_caep As Nullable(Of Byte)
	Protected _NumAprovacaoFatDireto_caep As Nullable(Of Byte)

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Every parameter is a plain Byte, so callers cannot pass an empty value. Each one is stored
	''' through its property, and all eleven nullable fields end up holding values.
	''' </summary>
	Public Sub New(CodGrpEmp_caep As String, NumAprovacaoContrato_caep As Byte, NumAprovacaoMedicao_caep As Byte, NumAprovacaoSolicitacaoPgto_caep As Byte, NumAprovacaoEmissaoPgto_caep As Byte, NumAprovacaoItensPedido_caep As Byte, NumAprovacaoSimulacao_caep As Byte, NumAprovacaoCotacaoPorObra_caep As Byte, NumAprovacaoItensExtrapolados_caep As Byte, NumAprovacaoRequisicao_caep As Byte, UtilizarAprovacoes_caep As Byte, NumAprovFechaCompra_caep As Byte, NumAprovacaoFatDireto_caep As Byte)
		MyBase.New()
		Me.CodGrpEmp_caep = CodGrpEmp_caep
		Me.NumAprovacaoContrato_caep = NumAprovacaoContrato_caep
		Me.NumAprovacaoMedicao_caep = NumAprovacaoMedicao_caep
		Me.NumAprovacaoSolicitacaoPgto_caep = NumAprovacaoSolicitacaoPgto_caep
		Me.NumAprovacaoEmissaoPgto_caep = NumAprovacaoEmissaoPgto_caep
		Me.NumAprovacaoItensPedido_caep = NumAprovacaoItensPedido_caep
		Me.NumAprovacaoSimulacao_caep = NumAprovacaoSimulacao_caep
		Me.NumAprovacaoCotacaoPorObra_caep = NumAprovacaoCotacaoPorObra_caep
		Me.NumAprovacaoItensExtrapolados_caep = NumAprovacaoItensExtrapolados_caep
		Me.NumAprovacaoRequisicao_caep = NumAprovacaoRequisicao_caep
		Me.UtilizarAprovacoes_caep = UtilizarAprovacoes_caep
		Me.NumAprovFechaCompra_caep = NumAprovFechaCompra_caep
		Me.NumAprovacaoFatDireto_caep = NumAprovacaoFatDireto_caep
	End Sub


	Public Overridable Property CodGrpEmp_caep As String
		Get
			Return Me._CodGrpEmp_caep
		End Get
		Set(value As String)
			Me._CodGrpEmp_caep = value
		End Set
	End Property

	''' <summary>
	''' Unwraps with .Value, so on a fresh object this throws InvalidOperationException, while after
	''' NumAprovacaoContrato_caep = 2 it returns 2. The same rule holds for every NumAprov property
	''' below.
	''' </summary>
	Public Overridable Property NumAprovacaoContrato_caep As Byte
		Get
			Return Me._NumAprovacaoContrato_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoContrato_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoMedicao_caep As Byte
		Get
			Return Me._NumAprovacaoMedicao_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoMedicao_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoSolicitacaoPgto_caep As Byte
		Get
			Return Me._NumAprovacaoSolicitacaoPgto_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoSolicitacaoPgto_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoEmissaoPgto_caep As Byte
		Get
			Return Me._NumAprovacaoEmissaoPgto_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoEmissaoPgto_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoItensPedido_caep As Byte
		Get
			Return Me._NumAprovacaoItensPedido_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoItensPedido_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoSimulacao_caep As Byte
		Get
			Return Me._NumAprovacaoSimulacao_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoSimulacao_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoCotacaoPorObra_caep As Byte
		Get
			Return Me._NumAprovacaoCotacaoPorObra_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoCotacaoPorObra_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoItensExtrapolados_caep As Byte
		Get
			Return Me._NumAprovacaoItensExtrapolados_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoItensExtrapolados_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoRequisicao_caep As Byte
		Get
			Return Me._NumAprovacaoRequisicao_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoRequisicao_caep = value
		End Set
	End Property

	''' <summary>
	''' Returns the stored Byte directly, with no .Value unwrap, so this getter never throws.
	''' </summary>
	Public Overridable Property UtilizarAprovacoes_caep As Byte
		Get
			Return Me._UtilizarAprovacoes_caep
		End Get
		Set(value As Byte)
			Me._UtilizarAprovacoes_caep = value
		End Set
	End Property

	''' <summary>
	''' AutoDual derives the COM interface from the public members, so reordering or inserting
	''' properties here changes the layout that early-bound COM clients were built against.
	''' </summary>
	Public Overridable Property NumAprovFechaCompra_caep As Byte
		Get
			Return Me._NumAprovFechaCompra_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovFechaCompra_caep = value
		End Set
	End Property

	Public Overridable Property NumAprovacaoFatDireto_caep As Byte
		Get
			Return Me._NumAprovacaoFatDireto_caep.Value
		End Get
		Set(value As Byte)
			Me._NumAprovacaoFatDireto_caep = value
		End Set
	End Property

	Private _Columns As _ConfigAprovacaoGrupoDeEmpresa.ConfigAprovacaoGrupoDeEmpresaColumnNames

	''' <summary>
	''' Creates the column-name object on the first call and returns that cached instance on each
	''' later call.
	''' </summary>
	Public Function ColumnNames() As _ConfigAprovacaoGrupoDeEmpresa.ConfigAprovacaoGrupoDeEmpresaColumnNames
		If (_Columns Is Nothing) Then
			_Columns = New _ConfigAprovacaoGrupoDeEmpresa.ConfigAprovacaoGrupoDeEmpresaColumnNames()
		End If
		Return _Columns
	End Function

End Class
