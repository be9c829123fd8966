''' <summary>
''' Maps one row of the ConfigAprovacaoGrupoDeEmpresa table onto typed properties of a
''' SqlClientEntity subclass and builds the SQL text to load, insert, update and delete it; the row
''' has a string key, CodGrpEmp_caep, and twelve TinyInt columns. Every typed and s_ property reads
''' or writes through GetField, using a Field slot from MyFields and the column name from
''' ColumnNames, and the s_ variants turn an empty string into a database null. The nested Where,
''' Aggregate and Joins helpers build parameter objects from the Parameters factory and register
''' them with the base entity's Query, and each keeps per-column caches so repeated access
''' configures one condition. The public AddNew, Insert, Alter and Delete overloads take a
''' ConfigAprovacaoGrupoDeEmpresaInfo, check that its key is not Nothing, and hand it to the base
''' class. GetInfoData copies the current row back into a new info.
''' </summary>
Public MustInherit Class _ConfigAprovacaoGrupoDeEmpresa
    Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column, all Nothing when the entity is built; every typed
	''' and s_ property hands the matching slot to GetField together with the column name, so a slot
	''' and a ColumnNames constant must always be paired for the same column.
	''' </summary>
	Private fields As New MyFields()

	#Region "Constructor"
		Public Sub New()
			' QuerySource names the table for every statement this class builds: LoadAll,
			' LoadByPrimaryKey, the insert and delete commands, and each WhereParameter registered
			' through the Where helper. It is set here so it is in place before any of those can
			' run.
			Me.QuerySource = "ConfigAprovacaoGrupoDeEmpresa"
		End Sub
		
		''' <summary>
		''' Adds nothing to the base behaviour; Overloads lets this parameterless form live beside
		''' AddNew(info) further down, which is the overload that positions on or appends a row and
		''' copies an info's values into it.
		''' </summary>
		Public Overloads Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
	#End Region
	
	#Region "LoadAll"
		''' <summary>
		''' Carrega todos os objetos ConfigAprovacaoGrupoDeEmpresa. 
		''' </summary>
		Public Function LoadAll() As Boolean
	
			' The table name is appended without square brackets, unlike the other statements
			' here, and no parameters are passed, so the Boolean is whatever LoadFromSql reports
			' for an unfiltered SELECT of the whole table.
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	
		End Function
	
	#End Region
	
	#Region "LoadByPrimaryKey"
		''' <summary>
		''' Carrega um objeto ConfigAprovacaoGrupoDeEmpresa pela chave primária.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(ByVal CodGrpEmp_caep As String) As Boolean
	
			' A single entry maps the key parameter object to the value passed in; the same list
			' feeds both the declaration text built next and the LoadFromSql call, so the two
			' always agree on which parameter is bound.
			Dim listaParametros As New System.Collections.Specialized.ListDictionary()
			' Still empty when the SELECT text is built on the next line, so that text ends in
			' "WHERE " with nothing after it; the key condition is added to wheres afterwards and
			' only joined on at the return.
			Dim wheres As String = ""
			listaParametros.Add(Parameters.CodGrpEmp_caep,CodGrpEmp_caep)
			' The declaration text from CriaDeclaracaoParametros becomes the start of the SQL,
			' ahead of the SELECT, so the statement sent is declaration, then SELECT, then the key
			' condition.
			Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wheres
			' The base class supplies the key condition; this class declares its key through
			' GetPrimaryKeyFields below as the one column CodGrpEmp_caep.
			wheres += MyBase.GetWherePrimaryKey()
										
			' Concatenating sql and wheres here is what completes the statement, e.g. declaration
			' followed by SELECT * FROM [ConfigAprovacaoGrupoDeEmpresa] WHERE and the key
			' condition; the Boolean comes straight from LoadFromSql.
			Return MyBase.LoadFromSql(sql + wheres, listaParametros)
	
		End Function
	
	#End Region
	
	#Region "ColumnNames"
	
		''' <summary>
		''' Builds the name holder on the first call and returns that same instance on every later
		''' call, so COM callers share one object per entity.
		''' </summary>
		Public Function ColumnNamesCOM() As ConfigAprovacaoGrupoDeEmpresaColumnNames
		
			If jc Is Nothing Then jc = New ConfigAprovacaoGrupoDeEmpresaColumnNames()
			Return jc
				
		End Function
	
		''' <summary>
		''' Stays Nothing until ColumnNamesCOM is first called.
		''' </summary>
		Private jc As ConfigAprovacaoGrupoDeEmpresaColumnNames
	
		''' <summary>
		''' COM clients see the interface that ComClass generates
		''' for the read-only name properties.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> Public Class ConfigAprovacaoGrupoDeEmpresaColumnNames
	
		''' <summary>
		''' Each read-only property returns the literal column name, identical to the matching
		''' constant in ColumnNames; when a column is renamed both places have to change together.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_caep() As String
			Get
				Return "CodGrpEmp_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoContrato_caep() As String
			Get
				Return "NumAprovacaoContrato_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoMedicao_caep() As String
			Get
				Return "NumAprovacaoMedicao_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As String
			Get
				Return "NumAprovacaoSolicitacaoPgto_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As String
			Get
				Return "NumAprovacaoEmissaoPgto_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoItensPedido_caep() As String
			Get
				Return "NumAprovacaoItensPedido_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoSimulacao_caep() As String
			Get
				Return "NumAprovacaoSimulacao_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As String
			Get
				Return "NumAprovacaoCotacaoPorObra_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As String
			Get
				Return "NumAprovacaoItensExtrapolados_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoRequisicao_caep() As String
			Get
				Return "NumAprovacaoRequisicao_caep"
			End Get
		End Property
		Public ReadOnly Property UtilizarAprovacoes_caep() As String
			Get
				Return "UtilizarAprovacoes_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovFechaCompra_caep() As String
			Get
				Return "NumAprovFechaCompra_caep"
			End Get
		End Property
		Public ReadOnly Property NumAprovacaoFatDireto_caep() As String
			Get
				Return "NumAprovacaoFatDireto_caep"
			End Get
		End Property
		End Class
	
		''' <summary>
		''' Compile-time constants used throughout: as the name argument to GetField, IsColumnNull
		''' and SetColumnNull, as the column of each WhereParameter and AggregateParameter, and as
		''' the dictionary key for join conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class ColumnNames
			Public Const CodGrpEmp_caep As String = "CodGrpEmp_caep"
			Public Const NumAprovacaoContrato_caep As String = "NumAprovacaoContrato_caep"
			Public Const NumAprovacaoMedicao_caep As String = "NumAprovacaoMedicao_caep"
			Public Const NumAprovacaoSolicitacaoPgto_caep As String = "NumAprovacaoSolicitacaoPgto_caep"
			Public Const NumAprovacaoEmissaoPgto_caep As String = "NumAprovacaoEmissaoPgto_caep"
			Public Const NumAprovacaoItensPedido_caep As String = "NumAprovacaoItensPedido_caep"
			Public Const NumAprovacaoSimulacao_caep As String = "NumAprovacaoSimulacao_caep"
			Public Const NumAprovacaoCotacaoPorObra_caep As String = "NumAprovacaoCotacaoPorObra_caep"
			Public Const NumAprovacaoItensExtrapolados_caep As String = "NumAprovacaoItensExtrapolados_caep"
			Public Const NumAprovacaoRequisicao_caep As String = "NumAprovacaoRequisicao_caep"
			Public Const UtilizarAprovacoes_caep As String = "UtilizarAprovacoes_caep"
			Public Const NumAprovFechaCompra_caep As String = "NumAprovFechaCompra_caep"
			Public Const NumAprovacaoFatDireto_caep As String = "NumAprovacaoFatDireto_caep"
		End Class
		
	#End Region	
	
	#Region "Properties"
	
		''' <summary>
		''' The key column, read and written as a String through GetString and SetString;
		''' AddNew(info) and GetInfoData copy it without checking for null.
		''' </summary>
		Public Overridable Property CodGrpEmp_caep() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_caep, ColumnNames.CodGrpEmp_caep))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_caep, ColumnNames.CodGrpEmp_caep), Value)
			End Set
		End Property
		''' <summary>
		''' Each Byte property maps a TinyInt column, so values run from 0 to 255; the getter reads
		''' through GetByte and the setter through SetByte, both on the field that GetField resolves
		''' from the slot and the column name.
		''' </summary>
		Public Overridable Property NumAprovacaoContrato_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoContrato_caep, ColumnNames.NumAprovacaoContrato_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoContrato_caep, ColumnNames.NumAprovacaoContrato_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoMedicao_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoMedicao_caep, ColumnNames.NumAprovacaoMedicao_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoMedicao_caep, ColumnNames.NumAprovacaoMedicao_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoSolicitacaoPgto_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoSolicitacaoPgto_caep, ColumnNames.NumAprovacaoSolicitacaoPgto_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoSolicitacaoPgto_caep, ColumnNames.NumAprovacaoSolicitacaoPgto_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoEmissaoPgto_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoEmissaoPgto_caep, ColumnNames.NumAprovacaoEmissaoPgto_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoEmissaoPgto_caep, ColumnNames.NumAprovacaoEmissaoPgto_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoItensPedido_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoItensPedido_caep, ColumnNames.NumAprovacaoItensPedido_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoItensPedido_caep, ColumnNames.NumAprovacaoItensPedido_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoSimulacao_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoSimulacao_caep, ColumnNames.NumAprovacaoSimulacao_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoSimulacao_caep, ColumnNames.NumAprovacaoSimulacao_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoCotacaoPorObra_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoCotacaoPorObra_caep, ColumnNames.NumAprovacaoCotacaoPorObra_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoCotacaoPorObra_caep, ColumnNames.NumAprovacaoCotacaoPorObra_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoItensExtrapolados_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoItensExtrapolados_caep, ColumnNames.NumAprovacaoItensExtrapolados_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoItensExtrapolados_caep, ColumnNames.NumAprovacaoItensExtrapolados_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoRequisicao_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoRequisicao_caep, ColumnNames.NumAprovacaoRequisicao_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoRequisicao_caep, ColumnNames.NumAprovacaoRequisicao_caep), Value)
			End Set
		End Property
		''' <summary>
		''' Along with the key, this is one of the two columns that AddNew(info) and GetInfoData
		''' always copy without a null check; the other eleven Byte columns copy only when not null.
		''' </summary>
		Public Overridable Property UtilizarAprovacoes_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.UtilizarAprovacoes_caep, ColumnNames.UtilizarAprovacoes_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.UtilizarAprovacoes_caep, ColumnNames.UtilizarAprovacoes_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovFechaCompra_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovFechaCompra_caep, ColumnNames.NumAprovFechaCompra_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovFechaCompra_caep, ColumnNames.NumAprovFechaCompra_caep), Value)
			End Set
		End Property
		Public Overridable Property NumAprovacaoFatDireto_caep() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.NumAprovacaoFatDireto_caep, ColumnNames.NumAprovacaoFatDireto_caep))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.NumAprovacaoFatDireto_caep, ColumnNames.NumAprovacaoFatDireto_caep), Value)
			End Set
		End Property
	
	#End Region
	
	#Region "String Properties"
	
		''' <summary>
		''' String view of the column: a null column reads as String.Empty, any other value goes
		''' through GetStringAsString. In the setter, VB treats Nothing as equal to String.Empty, so
		''' assigning either one nulls the column, and any other text is stored through the typed
		''' CodGrpEmp_caep property.
		''' </summary>
		Public Overridable Property s_CodGrpEmp_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.CodGrpEmp_caep) Then
					Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.CodGrpEmp_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.CodGrpEmp_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.CodGrpEmp_caep)
				Else
					Me.CodGrpEmp_caep = Me.SetStringAsString(Value)
				End If
			End Set
		End Property
		''' <summary>
		''' Worked round trip: assigning "3" passes SetByteAsString("3") to the Byte property
		''' NumAprovacaoContrato_caep; assigning "" calls SetColumnNull, and reading back then gives
		''' "" again. Each later s_ property follows the same scheme for its own column.
		''' </summary>
		Public Overridable Property s_NumAprovacaoContrato_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoContrato_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoContrato_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoContrato_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoContrato_caep)
				Else
					Me.NumAprovacaoContrato_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoMedicao_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoMedicao_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoMedicao_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoMedicao_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoMedicao_caep)
				Else
					Me.NumAprovacaoMedicao_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoSolicitacaoPgto_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSolicitacaoPgto_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoSolicitacaoPgto_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSolicitacaoPgto_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSolicitacaoPgto_caep)
				Else
					Me.NumAprovacaoSolicitacaoPgto_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoEmissaoPgto_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoEmissaoPgto_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoEmissaoPgto_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoEmissaoPgto_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoEmissaoPgto_caep)
				Else
					Me.NumAprovacaoEmissaoPgto_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoItensPedido_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensPedido_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoItensPedido_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensPedido_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensPedido_caep)
				Else
					Me.NumAprovacaoItensPedido_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoSimulacao_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSimulacao_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoSimulacao_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSimulacao_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoSimulacao_caep)
				Else
					Me.NumAprovacaoSimulacao_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoCotacaoPorObra_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoCotacaoPorObra_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoCotacaoPorObra_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoCotacaoPorObra_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoCotacaoPorObra_caep)
				Else
					Me.NumAprovacaoCotacaoPorObra_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoItensExtrapolados_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensExtrapolados_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoItensExtrapolados_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensExtrapolados_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoItensExtrapolados_caep)
				Else
					Me.NumAprovacaoItensExtrapolados_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoRequisicao_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoRequisicao_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoRequisicao_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoRequisicao_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoRequisicao_caep)
				Else
					Me.NumAprovacaoRequisicao_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		''' <summary>
		''' Through this setter UtilizarAprovacoes_caep can be made null, even though AddNew(info)
		''' always assigns it a value from the info.
		''' </summary>
		Public Overridable Property s_UtilizarAprovacoes_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.UtilizarAprovacoes_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.UtilizarAprovacoes_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.UtilizarAprovacoes_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.UtilizarAprovacoes_caep)
				Else
					Me.UtilizarAprovacoes_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovFechaCompra_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovFechaCompra_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovFechaCompra_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovFechaCompra_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovFechaCompra_caep)
				Else
					Me.NumAprovFechaCompra_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
		Public Overridable Property s_NumAprovacaoFatDireto_caep() As String
			Get
				If Me.IsColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoFatDireto_caep) Then
					Return String.Empty
				Else
					Return Me.GetByteAsString(Me.GetField(fields.NumAprovacaoFatDireto_caep, _ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoFatDireto_caep))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(_ConfigAprovacaoGrupoDeEmpresa.ColumnNames.NumAprovacaoFatDireto_caep)
				Else
					Me.NumAprovacaoFatDireto_caep = Me.SetByteAsString(Value)
				End If
			End Set
		End Property
	
	#End Region	
	
	#Region "Where Clause"
		''' <summary>
		''' Built once per entity on first access and kept for the entity's lifetime; its cached
		''' parameters persist across queries until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property
		
		Private _whereClause As WhereClause = Nothing		
		
		''' <summary>
		''' Two layers per column: TearOff creates and registers a new WhereParameter on every
		''' access, while the same-named property on WhereClause caches the first one, so repeated
		''' reads of Where.X return and configure a single condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause
		
			''' <summary>
			''' The entity supplies both the Query that receives the parameters and the QuerySource
			''' table name passed along with them.
			''' </summary>
			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
		
			''' <summary>
			''' One TearOff per WhereClause, created on first use.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property
	
			Private _tearOff As TearOffWhereParameter
	
	
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffWhereParameter
	
				''' <summary>
				''' Keeps the enclosing clause so each property can reach its private _entity, which
				''' a nested class may read.
				''' </summary>
				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
		
					
				''' <summary>
				''' Every read builds a fresh WhereParameter for the column with the key parameter
				''' and Operand.Equal, and calls AddWhereParemeter once with the table name; two
				''' reads here therefore register two parameters, unlike the cached property on
				''' WhereClause.
				''' </summary>
				Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodGrpEmp_caep, Parameters.CodGrpEmp_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoContrato_caep, Parameters.NumAprovacaoContrato_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoMedicao_caep, Parameters.NumAprovacaoMedicao_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoSolicitacaoPgto_caep, Parameters.NumAprovacaoSolicitacaoPgto_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoEmissaoPgto_caep, Parameters.NumAprovacaoEmissaoPgto_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoItensPedido_caep, Parameters.NumAprovacaoItensPedido_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoSimulacao_caep, Parameters.NumAprovacaoSimulacao_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoCotacaoPorObra_caep, Parameters.NumAprovacaoCotacaoPorObra_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoItensExtrapolados_caep, Parameters.NumAprovacaoItensExtrapolados_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoRequisicao_caep, Parameters.NumAprovacaoRequisicao_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UtilizarAprovacoes_caep, Parameters.UtilizarAprovacoes_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovFechaCompra_caep, Parameters.NumAprovFechaCompra_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumAprovacaoFatDireto_caep, Parameters.NumAprovacaoFatDireto_caep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property
	
	
				Private _clause as WhereClause
			End Class
	
	
			''' <summary>
			''' Clears all thirteen caches and then flushes the Query's where parameters. Both
			''' halves matter: with only the flush, a cached property would keep returning a
			''' parameter that is no longer registered and would not add another; with only the
			''' clearing, the old parameters would remain registered while the next access adds a
			''' new one.
			''' </summary>
			Public Sub WhereClauseReset()
	
			Me._CodGrpEmp_caep_W = nothing
			Me._NumAprovacaoContrato_caep_W = nothing
			Me._NumAprovacaoMedicao_caep_W = nothing
			Me._NumAprovacaoSolicitacaoPgto_caep_W = nothing
			Me._NumAprovacaoEmissaoPgto_caep_W = nothing
			Me._NumAprovacaoItensPedido_caep_W = nothing
			Me._NumAprovacaoSimulacao_caep_W = nothing
			Me._NumAprovacaoCotacaoPorObra_caep_W = nothing
			Me._NumAprovacaoItensExtrapolados_caep_W = nothing
			Me._NumAprovacaoRequisicao_caep_W = nothing
			Me._UtilizarAprovacoes_caep_W = nothing
			Me._NumAprovFechaCompra_caep_W = nothing
			Me._NumAprovacaoFatDireto_caep_W = nothing
			Me._entity.Query.FlushWhereParameters()
	
			End Sub	
	
			''' <summary>
			''' The entity whose Query collects the registered where parameters; set once in the
			''' constructor.
			''' </summary>
			Private _entity As Talledex.UAU.DAL.BusinessEntity
		
	 		''' <summary>
	 		''' The first read goes through TearOff, so exactly one parameter for this column is
	 		''' registered; later reads return the same object until WhereClauseReset sets the cache
	 		''' back to Nothing.
	 		''' </summary>
	 		Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _CodGrpEmp_caep_W Is Nothing Then
						_CodGrpEmp_caep_W = TearOff.CodGrpEmp_caep
					End If
					Return _CodGrpEmp_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoContrato_caep_W Is Nothing Then
						_NumAprovacaoContrato_caep_W = TearOff.NumAprovacaoContrato_caep
					End If
					Return _NumAprovacaoContrato_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoMedicao_caep_W Is Nothing Then
						_NumAprovacaoMedicao_caep_W = TearOff.NumAprovacaoMedicao_caep
					End If
					Return _NumAprovacaoMedicao_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoSolicitacaoPgto_caep_W Is Nothing Then
						_NumAprovacaoSolicitacaoPgto_caep_W = TearOff.NumAprovacaoSolicitacaoPgto_caep
					End If
					Return _NumAprovacaoSolicitacaoPgto_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoEmissaoPgto_caep_W Is Nothing Then
						_NumAprovacaoEmissaoPgto_caep_W = TearOff.NumAprovacaoEmissaoPgto_caep
					End If
					Return _NumAprovacaoEmissaoPgto_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoItensPedido_caep_W Is Nothing Then
						_NumAprovacaoItensPedido_caep_W = TearOff.NumAprovacaoItensPedido_caep
					End If
					Return _NumAprovacaoItensPedido_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoSimulacao_caep_W Is Nothing Then
						_NumAprovacaoSimulacao_caep_W = TearOff.NumAprovacaoSimulacao_caep
					End If
					Return _NumAprovacaoSimulacao_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoCotacaoPorObra_caep_W Is Nothing Then
						_NumAprovacaoCotacaoPorObra_caep_W = TearOff.NumAprovacaoCotacaoPorObra_caep
					End If
					Return _NumAprovacaoCotacaoPorObra_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoItensExtrapolados_caep_W Is Nothing Then
						_NumAprovacaoItensExtrapolados_caep_W = TearOff.NumAprovacaoItensExtrapolados_caep
					End If
					Return _NumAprovacaoItensExtrapolados_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoRequisicao_caep_W Is Nothing Then
						_NumAprovacaoRequisicao_caep_W = TearOff.NumAprovacaoRequisicao_caep
					End If
					Return _NumAprovacaoRequisicao_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _UtilizarAprovacoes_caep_W Is Nothing Then
						_UtilizarAprovacoes_caep_W = TearOff.UtilizarAprovacoes_caep
					End If
					Return _UtilizarAprovacoes_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovFechaCompra_caep_W Is Nothing Then
						_NumAprovFechaCompra_caep_W = TearOff.NumAprovFechaCompra_caep
					End If
					Return _NumAprovFechaCompra_caep_W
				End Get
			End Property
	
	 		Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.WhereParameter 
				Get
					If _NumAprovacaoFatDireto_caep_W Is Nothing Then
						_NumAprovacaoFatDireto_caep_W = TearOff.NumAprovacaoFatDireto_caep
					End If
					Return _NumAprovacaoFatDireto_caep_W
				End Get
			End Property
	
	 			''' <summary>
	 			''' Per-column caches for the cached properties; Nothing means no parameter has been
	 			''' registered for that column since construction or the last reset.
	 			''' </summary>
	 			Private _CodGrpEmp_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoContrato_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoMedicao_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoSolicitacaoPgto_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoEmissaoPgto_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoItensPedido_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoSimulacao_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoCotacaoPorObra_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoItensExtrapolados_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoRequisicao_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _UtilizarAprovacoes_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovFechaCompra_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
	 			Private _NumAprovacaoFatDireto_caep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		End Class
	
	#End Region	
	
	#Region "Aggregate Clause"
		''' <summary>
		''' Same lazy pattern as Where: one AggregateClause per entity, created on first access and
		''' reused until the entity is discarded.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property
		
		Private _aggregateClause As AggregateClause = Nothing		
		
		''' <summary>
		''' Mirrors WhereClause for aggregate parameters: TearOff adds a new AggregateParameter on
		''' every read, and the cached properties below keep the first one per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class AggregateClause
		
			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
		
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If
	
					Return _tearOff
				End Get
			End Property
	
			Private _tearOff As TearOffAggregateParameter
	
	
		    <System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffAggregateParameter
	
				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
		
				''' <summary>
				''' Every read builds an AggregateParameter from the column name and parameter and
				''' calls AddAggregateParameter; unlike the where helper, no table name is passed.
				''' </summary>
				Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodGrpEmp_caep, Parameters.CodGrpEmp_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoContrato_caep, Parameters.NumAprovacaoContrato_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoMedicao_caep, Parameters.NumAprovacaoMedicao_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoSolicitacaoPgto_caep, Parameters.NumAprovacaoSolicitacaoPgto_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoEmissaoPgto_caep, Parameters.NumAprovacaoEmissaoPgto_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoItensPedido_caep, Parameters.NumAprovacaoItensPedido_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoSimulacao_caep, Parameters.NumAprovacaoSimulacao_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoCotacaoPorObra_caep, Parameters.NumAprovacaoCotacaoPorObra_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoItensExtrapolados_caep, Parameters.NumAprovacaoItensExtrapolados_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoRequisicao_caep, Parameters.NumAprovacaoRequisicao_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UtilizarAprovacoes_caep, Parameters.UtilizarAprovacoes_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovFechaCompra_caep, Parameters.NumAprovFechaCompra_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovacaoFatDireto_caep, Parameters.NumAprovacaoFatDireto_caep)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property
	
				Private _clause as AggregateClause
			End Class
	
	
			''' <summary>
			''' Clears the thirteen aggregate caches before flushing the Query's aggregate
			''' parameters, so the next read of a column property registers a new parameter instead
			''' of returning one that was flushed.
			''' </summary>
			Public Sub AggregateClauseReset()
	
			Me._CodGrpEmp_caep_W = nothing
			Me._NumAprovacaoContrato_caep_W = nothing
			Me._NumAprovacaoMedicao_caep_W = nothing
			Me._NumAprovacaoSolicitacaoPgto_caep_W = nothing
			Me._NumAprovacaoEmissaoPgto_caep_W = nothing
			Me._NumAprovacaoItensPedido_caep_W = nothing
			Me._NumAprovacaoSimulacao_caep_W = nothing
			Me._NumAprovacaoCotacaoPorObra_caep_W = nothing
			Me._NumAprovacaoItensExtrapolados_caep_W = nothing
			Me._NumAprovacaoRequisicao_caep_W = nothing
			Me._UtilizarAprovacoes_caep_W = nothing
			Me._NumAprovFechaCompra_caep_W = nothing
			Me._NumAprovacaoFatDireto_caep_W = nothing
				Me._entity.Query.FlushAggregateParameters()
	
			End Sub	
	
			Private _entity As Talledex.UAU.DAL.BusinessEntity
		
			''' <summary>
			''' Registers this column's aggregate parameter on the first read and returns the cached
			''' object afterwards.
			''' </summary>
			Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _CodGrpEmp_caep_W Is Nothing Then
						_CodGrpEmp_caep_W = TearOff.CodGrpEmp_caep
					End If
					Return _CodGrpEmp_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoContrato_caep_W Is Nothing Then
						_NumAprovacaoContrato_caep_W = TearOff.NumAprovacaoContrato_caep
					End If
					Return _NumAprovacaoContrato_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoMedicao_caep_W Is Nothing Then
						_NumAprovacaoMedicao_caep_W = TearOff.NumAprovacaoMedicao_caep
					End If
					Return _NumAprovacaoMedicao_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoSolicitacaoPgto_caep_W Is Nothing Then
						_NumAprovacaoSolicitacaoPgto_caep_W = TearOff.NumAprovacaoSolicitacaoPgto_caep
					End If
					Return _NumAprovacaoSolicitacaoPgto_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoEmissaoPgto_caep_W Is Nothing Then
						_NumAprovacaoEmissaoPgto_caep_W = TearOff.NumAprovacaoEmissaoPgto_caep
					End If
					Return _NumAprovacaoEmissaoPgto_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoItensPedido_caep_W Is Nothing Then
						_NumAprovacaoItensPedido_caep_W = TearOff.NumAprovacaoItensPedido_caep
					End If
					Return _NumAprovacaoItensPedido_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoSimulacao_caep_W Is Nothing Then
						_NumAprovacaoSimulacao_caep_W = TearOff.NumAprovacaoSimulacao_caep
					End If
					Return _NumAprovacaoSimulacao_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoCotacaoPorObra_caep_W Is Nothing Then
						_NumAprovacaoCotacaoPorObra_caep_W = TearOff.NumAprovacaoCotacaoPorObra_caep
					End If
					Return _NumAprovacaoCotacaoPorObra_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoItensExtrapolados_caep_W Is Nothing Then
						_NumAprovacaoItensExtrapolados_caep_W = TearOff.NumAprovacaoItensExtrapolados_caep
					End If
					Return _NumAprovacaoItensExtrapolados_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoRequisicao_caep_W Is Nothing Then
						_NumAprovacaoRequisicao_caep_W = TearOff.NumAprovacaoRequisicao_caep
					End If
					Return _NumAprovacaoRequisicao_caep_W
				End Get
			End Property
	
			Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _UtilizarAprovacoes_caep_W Is Nothing Then
						_UtilizarAprovacoes_caep_W = TearOff.UtilizarAprovacoes_caep
					End If
					Return _UtilizarAprovacoes_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovFechaCompra_caep_W Is Nothing Then
						_NumAprovFechaCompra_caep_W = TearOff.NumAprovFechaCompra_caep
					End If
					Return _NumAprovFechaCompra_caep_W
				End Get
			End Property
	
			Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.AggregateParameter 
				Get
					If _NumAprovacaoFatDireto_caep_W Is Nothing Then
						_NumAprovacaoFatDireto_caep_W = TearOff.NumAprovacaoFatDireto_caep
					End If
					Return _NumAprovacaoFatDireto_caep_W
				End Get
			End Property
	
			Private _CodGrpEmp_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoContrato_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoMedicao_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoSolicitacaoPgto_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoEmissaoPgto_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoItensPedido_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoSimulacao_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoCotacaoPorObra_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoItensExtrapolados_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoRequisicao_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _UtilizarAprovacoes_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovFechaCompra_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumAprovacaoFatDireto_caep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		End Class
	
	#End Region	
	
	#Region "Join Clause"
	
	    ''' <summary>
	    ''' Moves the cursor to row Index by rewinding and stepping forward; nothing is returned, so
	    ''' the row is read through the properties after the call.
	    ''' </summary>
	    Public Sub Item(ByVal Index as Integer)
		    ' An index at or beyond the end steps RowCount - 1 times. The cursor then ends where
		    ' Item(RowCount - 1) would leave it, on the last row. With RowCount 3, Item(5) calls
		    ' MoveNext twice. With an empty set and Item(0), this branch is taken and the loop
		    ' runs zero times.
		    If (Index >= MyBase.RowCount) Then
	            MyBase.Rewind
				For i as Integer = 0 To MyBase.RowCount - 2
					MyBase.MoveNext()
				Next
				Return
			End If
			' Zero or any negative index leaves the cursor on the first row; Item(-4) behaves
			' exactly like Item(0).
			If (Index <= 0) Then
				MyBase.Rewind()
				Return
			End If
			' For an index from 1 to RowCount - 1, the loop from 0 to Index - 1 calls MoveNext
			' Index times. With RowCount 5, Item(2) steps twice and stops on the third row. Every
			' call starts from Rewind, so the cost grows with Index.
			MyBase.Rewind()
			For i as Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
	 	End Sub
	
		''' <summary>
		''' Creates the proxy on first access and hands that object to Query.SetJoins only then;
		''' later calls return the same proxy, so joins added through it later are in the object the
		''' Query already holds.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
			Get
				if _joins is nothing then
					_joins = new JoinsProxy()
					Me.Query.SetJoins(_joins) 
				End if
				Return _joins
			End Get
		End Property
		
		Private _joins As JoinsProxy = Nothing		
		
		''' <summary>
		''' Thin wrapper around one JoinParameter that adds per-column JoinCondition caches;
		''' conditions themselves live in the JoinParameter, so they outlive any single wrapper.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause
		
			''' <summary>
			''' Stores the JoinParameter obtained from JoinsProxy; every method of the wrapper acts
			''' on that shared object.
			''' </summary>
			Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)		
				Me._joinparameter = JParameter
			End Sub
		
			''' <summary>
			''' Created on the JoinParameter itself rather than on this wrapper, so it finds the
			''' same conditions no matter which wrapper asks.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If
	
					Return _tearOff
				End Get
			End Property
	
			Private _tearOff As TearOffJoinParameter
	
			Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	
			''' <summary>
			''' Adds a column from the joined table to the result, by name.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub
	
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub
	
			''' <summary>
			''' Clears every condition on the shared JoinParameter. The _J caches of this wrapper
			''' are also set back to Nothing.
			''' </summary>
			Protected Sub ClearJoinConditions()
				' Only this wrapper's caches are reset; a wrapper obtained from another
				' Joins(alias) lookup keeps whatever conditions it had cached.
				Me._joinparameter.JoinConditions.Clear()
				Me._CodGrpEmp_caep_J = Nothing
				Me._NumAprovacaoContrato_caep_J = Nothing
				Me._NumAprovacaoMedicao_caep_J = Nothing
				Me._NumAprovacaoSolicitacaoPgto_caep_J = Nothing
				Me._NumAprovacaoEmissaoPgto_caep_J = Nothing
				Me._NumAprovacaoItensPedido_caep_J = Nothing
				Me._NumAprovacaoSimulacao_caep_J = Nothing
				Me._NumAprovacaoCotacaoPorObra_caep_J = Nothing
				Me._NumAprovacaoItensExtrapolados_caep_J = Nothing
				Me._NumAprovacaoRequisicao_caep_J = Nothing
				Me._UtilizarAprovacoes_caep_J = Nothing
				Me._NumAprovFechaCompra_caep_J = Nothing
				Me._NumAprovacaoFatDireto_caep_J = Nothing
			End Sub
	
			''' <summary>
			''' Returns the condition keyed by the left-hand text, creating and registering it when
			''' absent, so calling twice with the same arguments yields one condition rather than
			''' two.
			''' </summary>
			Public Function AddJoinCondition(FromJoinClause as JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
				Dim left As String
				' Without a source clause the key is the bare column name:
				' Parameters.CodGrpEmp_caep, named "@CodGrpEmp_caep", gives "CodGrpEmp_caep", the
				' same key the TearOff properties use, so both routes share one condition.
				If FromJoinClause Is Nothing Then
					left = ColumnParameter.Name.Replace("@", "")
				Else
					' With a source clause the key is qualified by its alias: alias "g" and
					' "@CodGrpEmp_caep" give "[g].[CodGrpEmp_caep]".
					left = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
				Dim res As Talledex.UAU.DAL.JoinCondition
				' When the key already exists the stored condition comes back unchanged and the
				' Operand argument is ignored; only the first caller for a key sets its operand.
				If Me._joinparameter.JoinConditions.ContainsKey(left) Then
					res = Me._joinparameter.JoinConditions(left)
				Else
					' A new condition uses the given operand and passes Nothing as the last
					' argument, whereas TearOffJoinParameter passes this table's name there.
					res = new Talledex.UAU.DAL.JoinCondition(left, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(res)
				End If 
				Return res
			End Function
	
				''' <summary>
				''' Cached per wrapper: the first read goes through TearOff, later reads return the
				''' same condition; a new wrapper from JoinsProxy starts with an empty cache but
				''' TearOff finds the existing condition by name.
				''' </summary>
				Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _CodGrpEmp_caep_J Is Nothing Then
							_CodGrpEmp_caep_J = TearOff.CodGrpEmp_caep
						End If
						Return _CodGrpEmp_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoContrato_caep_J Is Nothing Then
							_NumAprovacaoContrato_caep_J = TearOff.NumAprovacaoContrato_caep
						End If
						Return _NumAprovacaoContrato_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoMedicao_caep_J Is Nothing Then
							_NumAprovacaoMedicao_caep_J = TearOff.NumAprovacaoMedicao_caep
						End If
						Return _NumAprovacaoMedicao_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoSolicitacaoPgto_caep_J Is Nothing Then
							_NumAprovacaoSolicitacaoPgto_caep_J = TearOff.NumAprovacaoSolicitacaoPgto_caep
						End If
						Return _NumAprovacaoSolicitacaoPgto_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoEmissaoPgto_caep_J Is Nothing Then
							_NumAprovacaoEmissaoPgto_caep_J = TearOff.NumAprovacaoEmissaoPgto_caep
						End If
						Return _NumAprovacaoEmissaoPgto_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoItensPedido_caep_J Is Nothing Then
							_NumAprovacaoItensPedido_caep_J = TearOff.NumAprovacaoItensPedido_caep
						End If
						Return _NumAprovacaoItensPedido_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoSimulacao_caep_J Is Nothing Then
							_NumAprovacaoSimulacao_caep_J = TearOff.NumAprovacaoSimulacao_caep
						End If
						Return _NumAprovacaoSimulacao_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoCotacaoPorObra_caep_J Is Nothing Then
							_NumAprovacaoCotacaoPorObra_caep_J = TearOff.NumAprovacaoCotacaoPorObra_caep
						End If
						Return _NumAprovacaoCotacaoPorObra_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoItensExtrapolados_caep_J Is Nothing Then
							_NumAprovacaoItensExtrapolados_caep_J = TearOff.NumAprovacaoItensExtrapolados_caep
						End If
						Return _NumAprovacaoItensExtrapolados_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoRequisicao_caep_J Is Nothing Then
							_NumAprovacaoRequisicao_caep_J = TearOff.NumAprovacaoRequisicao_caep
						End If
						Return _NumAprovacaoRequisicao_caep_J
					End Get
				End Property
	
				Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _UtilizarAprovacoes_caep_J Is Nothing Then
							_UtilizarAprovacoes_caep_J = TearOff.UtilizarAprovacoes_caep
						End If
						Return _UtilizarAprovacoes_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovFechaCompra_caep_J Is Nothing Then
							_NumAprovFechaCompra_caep_J = TearOff.NumAprovFechaCompra_caep
						End If
						Return _NumAprovFechaCompra_caep_J
					End Get
				End Property
	
				Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.JoinCondition 
					Get
						If _NumAprovacaoFatDireto_caep_J Is Nothing Then
							_NumAprovacaoFatDireto_caep_J = TearOff.NumAprovacaoFatDireto_caep
						End If
						Return _NumAprovacaoFatDireto_caep_J
					End Get
				End Property
	
				''' <summary>
				''' Looks each column up in the JoinParameter's dictionary by its bare name before
				''' creating anything; a new condition uses Operand.Equal and this table's name as
				''' its last argument and is registered on the JoinParameter.
				''' </summary>
				<System.Runtime.InteropServices.ComVisible(False)> _
				Public Class TearOffJoinParameter
	
					Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
						Me._clause = clause
					End Sub
		
		
						Public ReadOnly Property CodGrpEmp_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								' The lookup keeps one condition per column: reading this property
								' through any number of wrappers for the same alias never adds a
								' second CodGrpEmp_caep condition.
								If _clause.JoinConditions.ContainsKey(ColumnNames.CodGrpEmp_caep) Then
									where = _clause.JoinConditions(ColumnNames.CodGrpEmp_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodGrpEmp_caep, Parameters.CodGrpEmp_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoContrato_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoContrato_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoContrato_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoContrato_caep, Parameters.NumAprovacaoContrato_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoMedicao_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoMedicao_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoMedicao_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoMedicao_caep, Parameters.NumAprovacaoMedicao_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoSolicitacaoPgto_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoSolicitacaoPgto_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoSolicitacaoPgto_caep, Parameters.NumAprovacaoSolicitacaoPgto_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoEmissaoPgto_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoEmissaoPgto_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoEmissaoPgto_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoEmissaoPgto_caep, Parameters.NumAprovacaoEmissaoPgto_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoItensPedido_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoItensPedido_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoItensPedido_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoItensPedido_caep, Parameters.NumAprovacaoItensPedido_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoSimulacao_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoSimulacao_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoSimulacao_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoSimulacao_caep, Parameters.NumAprovacaoSimulacao_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoCotacaoPorObra_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoCotacaoPorObra_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoCotacaoPorObra_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoCotacaoPorObra_caep, Parameters.NumAprovacaoCotacaoPorObra_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoItensExtrapolados_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoItensExtrapolados_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoItensExtrapolados_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoItensExtrapolados_caep, Parameters.NumAprovacaoItensExtrapolados_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoRequisicao_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoRequisicao_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoRequisicao_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoRequisicao_caep, Parameters.NumAprovacaoRequisicao_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property UtilizarAprovacoes_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizarAprovacoes_caep) Then
									where = _clause.JoinConditions(ColumnNames.UtilizarAprovacoes_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UtilizarAprovacoes_caep, Parameters.UtilizarAprovacoes_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovFechaCompra_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovFechaCompra_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovFechaCompra_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovFechaCompra_caep, Parameters.NumAprovFechaCompra_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
						Public ReadOnly Property NumAprovacaoFatDireto_caep() As Talledex.UAU.DAL.JoinCondition
							Get
							Dim where As Talledex.UAU.DAL.JoinCondition
								If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoFatDireto_caep) Then
									where = _clause.JoinConditions(ColumnNames.NumAprovacaoFatDireto_caep)
								Else
									where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovacaoFatDireto_caep, Parameters.NumAprovacaoFatDireto_caep, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal,False,Nothing,"ConfigAprovacaoGrupoDeEmpresa")
								    _clause.AddJoinCondition(where)
								End If
								Return where
							End Get
						End Property
	
					Private _clause as Talledex.UAU.DAL.JoinParameter
				End Class
				
	 			Private _CodGrpEmp_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoContrato_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoMedicao_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoSolicitacaoPgto_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoEmissaoPgto_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoItensPedido_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoSimulacao_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoCotacaoPorObra_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoItensExtrapolados_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoRequisicao_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _UtilizarAprovacoes_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovFechaCompra_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
	 			Private _NumAprovacaoFatDireto_caep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		End Class
	
		''' <summary>
		''' Extends the library's ListJoinsParameter only to wrap each stored JoinParameter in this
		''' table's JoinClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinsProxy 
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
			''' <summary>
			''' Returns a new JoinClause on every call when the alias is present and Nothing when it
			''' is not, so callers must check for Nothing; conditions persist between lookups, but
			''' the wrapper's own caches do not.
			''' </summary>
			Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
				Get
					If Me.Contains(JoinedAlias) Then 
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else 
						Return Nothing
					End If 
				End Get
			End Property
		End Class
		
	#End Region	
		
	''' <summary>
	''' Builds a positional INSERT with one column and one "?" per parameter, in the order
	''' CreateParameters appends them, so that order is what binds each value to its column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Dim msSql As New System.Text.StringBuilder 
        Dim SqlValues As New System.Text.StringBuilder 
		
		' Always appends thirteen parameters, so both builders are non-empty before their trailing
		' comma is trimmed below.
		CreateParameters(cmd)		
		for Each param As UAUADODB.Parameter in cmd.Parameters
			' The column name comes from the parameter name minus "@", e.g.
			' "@NumAprovacaoMedicao_caep" becomes "[NumAprovacaoMedicao_caep]", so parameter names
			' must match the table's columns.
			msSql.Append("[" + param.Name.Replace("@","") + "]") 
            msSql.Append(",") 
			SqlValues.Append("?")
			SqlValues.Append(",") 
		Next
		        
	    ' ToString(0, Length - 1) drops the final comma from each list, giving INSERT INTO
	    ' [ConfigAprovacaoGrupoDeEmpresa] ([CodGrpEmp_caep],...,[NumAprovacaoFatDireto_caep])
	    ' VALUES (?,...,?) with thirteen placeholders.
	    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, msSql.ToString(0, msSql.Length - 1), SqlValues.ToString(0, SqlValues.Length - 1)) 

        Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same thirteen parameters as the insert; the base class GetSQLUpdate builds the
	''' statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
		CreateParameters(cmd)	
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		    
		Return cmd

	End Function
	
	''' <summary>
	''' Only the key parameter is bound, because the statement filters on the primary key alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim msSql As New System.Text.StringBuilder 
        Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodGrpEmp_caep)

        ' The declaration text from CriaDeclaracaoParametros is placed first and the DELETE is
        ' appended to it in the With block, mirroring how LoadByPrimaryKey builds its SELECT.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
            ' The command text becomes the declaration followed by DELETE FROM
            ' [ConfigAprovacaoGrupoDeEmpresa] WHERE and the base class's key condition.
            .CommandText = .CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        End With

        Return cmd
		
	End Function
	
	''' <summary>
	''' Fixes the column order for the insert command: the key first, then the twelve TinyInt
	''' columns; adding a column means adding its parameter here as well as in Parameters.
	''' </summary>
	Private Sub CreateParameters(cmd as UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.CodGrpEmp_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoContrato_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoMedicao_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoSolicitacaoPgto_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoEmissaoPgto_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoItensPedido_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoSimulacao_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoCotacaoPorObra_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoItensExtrapolados_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoRequisicao_caep)		
		cmd.Parameters.Append(Parameters.UtilizarAprovacoes_caep)		
		cmd.Parameters.Append(Parameters.NumAprovFechaCompra_caep)		
		cmd.Parameters.Append(Parameters.NumAprovacaoFatDireto_caep)		
		
	End Sub

    ''' <summary>
    ''' In VB, Dim pk(0) declares an upper bound of 0, so the array holds exactly one element,
    ''' CodGrpEmp_caep.
    ''' </summary>
    Protected Overrides function GetPrimaryKeyFields () as string()
		Dim pk(0) As String
		pk(0) = ColumnNames.CodGrpEmp_caep
		return pk
    End function
	
	''' <summary>
	''' Nothing is stored: each Get calls CriaADODBAParameter again, so every access returns what
	''' the factory produces for that call, named with a leading "@" that the insert and join code
	''' strip off.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters
	
		Public Shared ReadOnly Property CodGrpEmp_caep As UAUADODB.Parameter
			Get	
				' The key is sent as VarChar with size 30.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_caep" , System.Data.SqlDbType.VarChar, 30)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoContrato_caep As UAUADODB.Parameter
			Get	
				' TinyInt matches the Byte properties, so values range from 0 to 255; a size of 0
				' is passed for every TinyInt parameter.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoContrato_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoMedicao_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoMedicao_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoSolicitacaoPgto_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoSolicitacaoPgto_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoEmissaoPgto_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoEmissaoPgto_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoItensPedido_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoItensPedido_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoSimulacao_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoSimulacao_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoCotacaoPorObra_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoCotacaoPorObra_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoItensExtrapolados_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoItensExtrapolados_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoRequisicao_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoRequisicao_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property UtilizarAprovacoes_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UtilizarAprovacoes_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovFechaCompra_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovFechaCompra_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
		Public Shared ReadOnly Property NumAprovacaoFatDireto_caep As UAUADODB.Parameter
			Get	
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoFatDireto_caep" , System.Data.SqlDbType.TinyInt, 0)	
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Private holder of the thirteen Field slots; the entity's fields member is its only instance,
	''' and the typed properties read the slots through these properties.
	''' </summary>
	Private Class MyFields
	
		Private _CodGrpEmp_caep As UAUADODB.Field
		Private _NumAprovacaoContrato_caep As UAUADODB.Field
		Private _NumAprovacaoMedicao_caep As UAUADODB.Field
		Private _NumAprovacaoSolicitacaoPgto_caep As UAUADODB.Field
		Private _NumAprovacaoEmissaoPgto_caep As UAUADODB.Field
		Private _NumAprovacaoItensPedido_caep As UAUADODB.Field
		Private _NumAprovacaoSimulacao_caep As UAUADODB.Field
		Private _NumAprovacaoCotacaoPorObra_caep As UAUADODB.Field
		Private _NumAprovacaoItensExtrapolados_caep As UAUADODB.Field
		Private _NumAprovacaoRequisicao_caep As UAUADODB.Field
		Private _UtilizarAprovacoes_caep As UAUADODB.Field
		Private _NumAprovFechaCompra_caep As UAUADODB.Field
		Private _NumAprovacaoFatDireto_caep As UAUADODB.Field
	
		Public Property CodGrpEmp_caep() As UAUADODB.Field
			Get
				Return _CodGrpEmp_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodGrpEmp_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoContrato_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoContrato_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoContrato_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoMedicao_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoMedicao_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoMedicao_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoSolicitacaoPgto_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoSolicitacaoPgto_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoSolicitacaoPgto_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoEmissaoPgto_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoEmissaoPgto_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoEmissaoPgto_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoItensPedido_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoItensPedido_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoItensPedido_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoSimulacao_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoSimulacao_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoSimulacao_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoCotacaoPorObra_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoCotacaoPorObra_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoCotacaoPorObra_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoItensExtrapolados_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoItensExtrapolados_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoItensExtrapolados_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoRequisicao_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoRequisicao_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoRequisicao_caep = Value
			End Set
		End Property
		Public Property UtilizarAprovacoes_caep() As UAUADODB.Field
			Get
				Return _UtilizarAprovacoes_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UtilizarAprovacoes_caep = Value
			End Set
		End Property
		Public Property NumAprovFechaCompra_caep() As UAUADODB.Field
			Get
				Return _NumAprovFechaCompra_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovFechaCompra_caep = Value
			End Set
		End Property
		Public Property NumAprovacaoFatDireto_caep() As UAUADODB.Field
			Get
				Return _NumAprovacaoFatDireto_caep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAprovacaoFatDireto_caep = Value
			End Set
		End Property
	End Class
	
	#Region "Validação e Log"
	
	''' <summary>
	''' Runs the not-null check and rethrows any failure with a bare Throw, which keeps the original
	''' stack trace for the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
	
		Try
			ValidaDadosNotNull(objConfigAprovacaoGrupoDeEmpresaInfo)
		Catch ex As Exception
            Throw
        End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal CodGrpEmp_caep As String)
	
	
	End Sub
	
	''' <summary>
	''' Collects the names of required fields that are Nothing into a comma-terminated list and
	''' throws ExceptionValoresInvalidos with an empty first argument and that list. An info whose
	''' key is Nothing yields "CodGrpEmp_caep,". An empty string passes, because Is Nothing tests
	''' the reference only.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
		
		Dim campos as String = ""
		
		Try
			If (objConfigAprovacaoGrupoDeEmpresaInfo.CodGrpEmp_caep Is Nothing) Then
				campos = campos & "CodGrpEmp_caep,"
			End If
		
			If (campos <> "") Then
				Throw new ExceptionValoresInvalidos("",campos)
			End If
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	#End Region
	
	#Region "Métodos Públicos do Componente"
	
	''' <summary>
	''' Upsert on the loaded rows: validates the info, positions on the row with the same key or
	''' appends one, then copies every column from the info into that row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
	
		Try
	
			ValidaDados(objConfigAprovacaoGrupoDeEmpresaInfo)	
	
			' With rows loaded, FindByPrimaryKey moves the cursor: if the key is found, that row
			' is overwritten in place; EOF means no match, so a new row is appended. With keys
			' "A", "B", "C" loaded, info "B" rewrites row B and info "D" adds a fourth row. With
			' no rows loaded a new row is always added.
			If (MyBase.RowCount <> 0) Then
	            MyBase.FindByPrimaryKey(objConfigAprovacaoGrupoDeEmpresaInfo)
				If DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If
	
			' The key and, further down, UtilizarAprovacoes_caep are copied directly; the other
			' eleven columns copy the info's null state as a null instead of a value.
			Me.CodGrpEmp_caep = objConfigAprovacaoGrupoDeEmpresaInfo.CodGrpEmp_caep 		  
			' The null test is made on the info, not on this row, so a null in the info overwrites
			' any value the found row had.
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoContrato_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoContrato_caep)
			Else
				Me.NumAprovacaoContrato_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoContrato_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoMedicao_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoMedicao_caep)
			Else
				Me.NumAprovacaoMedicao_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoMedicao_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoSolicitacaoPgto_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoSolicitacaoPgto_caep)
			Else
				Me.NumAprovacaoSolicitacaoPgto_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoSolicitacaoPgto_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoEmissaoPgto_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoEmissaoPgto_caep)
			Else
				Me.NumAprovacaoEmissaoPgto_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoEmissaoPgto_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoItensPedido_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoItensPedido_caep)
			Else
				Me.NumAprovacaoItensPedido_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoItensPedido_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoSimulacao_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoSimulacao_caep)
			Else
				Me.NumAprovacaoSimulacao_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoSimulacao_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoCotacaoPorObra_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoCotacaoPorObra_caep)
			Else
				Me.NumAprovacaoCotacaoPorObra_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoCotacaoPorObra_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoItensExtrapolados_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoItensExtrapolados_caep)
			Else
				Me.NumAprovacaoItensExtrapolados_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoItensExtrapolados_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoRequisicao_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoRequisicao_caep)
			Else
				Me.NumAprovacaoRequisicao_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoRequisicao_caep 		  
			End If
			' Copied without an IsColumnNull check, so the row always gets the info's
			' UtilizarAprovacoes_caep value.
			Me.UtilizarAprovacoes_caep = objConfigAprovacaoGrupoDeEmpresaInfo.UtilizarAprovacoes_caep 		  
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovFechaCompra_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovFechaCompra_caep)
			Else
				Me.NumAprovFechaCompra_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovFechaCompra_caep 		  
			End If
			If objConfigAprovacaoGrupoDeEmpresaInfo.IsColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoFatDireto_caep) Then
				MyBase.SetColumnNull(objConfigAprovacaoGrupoDeEmpresaInfo.ColumnNames.NumAprovacaoFatDireto_caep)
			Else
				Me.NumAprovacaoFatDireto_caep = objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoFatDireto_caep 		  
			End If
			
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Rejects an info whose key is Nothing before handing it to the base Insert; the not-null
	''' check is the only validation applied.
	''' </summary>
	Public Sub Insert(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
	
		Try
	
			ValidaDados(objConfigAprovacaoGrupoDeEmpresaInfo)							
	
			MyBase.Insert(objConfigAprovacaoGrupoDeEmpresaInfo)
	
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Same validation as Insert, then the base Alter receives the info.
	''' </summary>
	Public Sub Alter(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
	
		Try
	
			ValidaDados(objConfigAprovacaoGrupoDeEmpresaInfo)
				
			MyBase.Alter(objConfigAprovacaoGrupoDeEmpresaInfo)
	
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Convenience overload: builds an info carrying only the key and routes it through
	''' Delete(info), so both overloads follow the same path.
	''' </summary>
	Public Sub Delete(ByVal CodGrpEmp_caep As String)
	
		Try
			ValidaDELETE(CodGrpEmp_caep)
	
	        Dim info As New ConfigAprovacaoGrupoDeEmpresaInfo
			info.CodGrpEmp_caep = CodGrpEmp_caep				
	        Delete(info)
	
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	
	Public Sub Delete(ByVal objConfigAprovacaoGrupoDeEmpresaInfo as ConfigAprovacaoGrupoDeEmpresaInfo)
	
		Dim objConfigAprovacaoGrupoDeEmpresa as New ConfigAprovacaoGrupoDeEmpresa
	
		Try
			ValidaDELETE(objConfigAprovacaoGrupoDeEmpresaInfo.CodGrpEmp_caep)
	
	        ' The base Delete receives the info first; the matching row in the loaded set is then
	        ' removed separately below.
	        MyBase.Delete(objConfigAprovacaoGrupoDeEmpresaInfo)
	
			' With no rows loaded there is nothing to remove locally, so the position and filter
			' are left alone.
			If (MyBase.RowCount <> 0) Then
	            ' Saved before FindByPrimaryKey moves the cursor, and restored after the removal,
	            ' so the caller's position and filter survive the delete.
	            MyBase.ArmazenarPosicaoEFiltro()
				Dim key as New ConfigAprovacaoGrupoDeEmpresaInfo
				key.CodGrpEmp_caep = objConfigAprovacaoGrupoDeEmpresaInfo.CodGrpEmp_caep 	
				' A fresh info holding only the key is used for the search, so the lookup depends
				' on CodGrpEmp_caep alone.
				MyBase.FindByPrimaryKey(key)
				If (DefaultView.EOF = False) Then
					' Deletes only the current row, the match found above, and AcceptChanges then
					' applies that removal to the same row; if the key was not loaded, EOF is true
					' and no row is touched.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was found, so the saved state is always restored.
				MyBase.RestaurarPosicaoFiltro()
			End If
	
		Catch ex As Exception
			Throw
		End Try
	
	End Sub
	#End Region
	
	#Region "Método GetInfoData"
	''' <summary>
	''' Copies the current row into a new info. When there is no current row, EOF or BOF is true,
	''' and the info comes back without any field assigned.
	''' </summary>
	Public Function GetInfoData() As ConfigAprovacaoGrupoDeEmpresaInfo
	
		' A new info is returned on every call, so editing it does not change the row until it is
		' passed back through AddNew or Alter.
		Dim objConfigAprovacaoGrupoDeEmpresaInfo as New ConfigAprovacaoGrupoDeEmpresaInfo
	
			If ((DefaultView.EOF = False) AndAlso (DefaultView.BOF = False)) Then
			' The key and UtilizarAprovacoes_caep are copied unconditionally, matching AddNew; the
			' other eleven columns are copied only when not null, so a null column leaves that
			' info field unassigned.
			objConfigAprovacaoGrupoDeEmpresaInfo.CodGrpEmp_caep = Me.CodGrpEmp_caep
			If Not MyBase.IsColumnNull("NumAprovacaoContrato_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoContrato_caep = Me.NumAprovacaoContrato_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoMedicao_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoMedicao_caep = Me.NumAprovacaoMedicao_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoSolicitacaoPgto_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoSolicitacaoPgto_caep = Me.NumAprovacaoSolicitacaoPgto_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoEmissaoPgto_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoEmissaoPgto_caep = Me.NumAprovacaoEmissaoPgto_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoItensPedido_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoItensPedido_caep = Me.NumAprovacaoItensPedido_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoSimulacao_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoSimulacao_caep = Me.NumAprovacaoSimulacao_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoCotacaoPorObra_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoCotacaoPorObra_caep = Me.NumAprovacaoCotacaoPorObra_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoItensExtrapolados_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoItensExtrapolados_caep = Me.NumAprovacaoItensExtrapolados_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoRequisicao_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoRequisicao_caep = Me.NumAprovacaoRequisicao_caep
			End if
			' Copied without a null check, the same as the key.
			objConfigAprovacaoGrupoDeEmpresaInfo.UtilizarAprovacoes_caep = Me.UtilizarAprovacoes_caep
			If Not MyBase.IsColumnNull("NumAprovFechaCompra_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovFechaCompra_caep = Me.NumAprovFechaCompra_caep
			End if
			If Not MyBase.IsColumnNull("NumAprovacaoFatDireto_caep") Then
				objConfigAprovacaoGrupoDeEmpresaInfo.NumAprovacaoFatDireto_caep = Me.NumAprovacaoFatDireto_caep
			End if
		End If
	
		' Returned whether or not a current row existed.
		Return objConfigAprovacaoGrupoDeEmpresaInfo
	
	End Function
		
	#End Region
	
End Class
