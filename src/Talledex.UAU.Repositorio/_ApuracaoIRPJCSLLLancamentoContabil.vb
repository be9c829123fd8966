' Maps the ApuracaoIRPJCSLLLancamentoContabil table onto a SqlClientEntity, so typed and string
' properties read and write the eight columns of the current row, while the Where, Aggregate and
' Joins builders register filter, aggregate and join conditions with the shared base Query before
' a load. The nested Parameters and ColumnNames classes supply the column names and ADO parameters
' that every builder and command uses. CreateParameters fixes the parameter order that the insert
' and update commands depend on. Every write path runs ValidaDados before the base Insert, Alter
' or AddNew logic, and Delete also drops the matching row from the loaded view so local data
' follows the database. Num_aiclc is both the key and the identity column, and it is read back
' through SCOPE_IDENTITY on insert.
#Region "Imports da DAL"
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
#End Region


''' <summary>
''' Declared MustInherit, so it is used through a derived class; the shown code already relies on
''' one, since Delete creates an ApuracaoIRPJCSLLLancamentoContabil as a local.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLLancamentoContabil
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; each typed property hands its slot, together with
	''' the column name, to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created lazily by the Where property, so every use of Where on this entity shares the same
	''' clause and its cached parameters.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily by the Aggregate property, for the same sharing reason as _whereClause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Filled on the first call to ColumnNamesCOM and reused after that.
	''' </summary>
	Private _columnNamesCOM As ApuracaoIRPJCSLLLancamentoContabilColumnNames

	''' <summary>
	''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
	''' and the where parameters all build their SQL from, so it must be set before any of them run.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "ApuracaoIRPJCSLLLancamentoContabil"
	End Sub

	#Region "Query Methods"
	
	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for this table, one property per column, each bound to the owning
	''' entity's Query.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first access and then reused; the cached column properties below all go
		''' through this one instance.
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

	#Region "TearOff's class"

		''' <summary>
		''' Creates and registers a new where parameter on every property read, without any caching;
		''' WhereClause adds the caching that stops duplicates.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	#Region "Num_aiclc"
		Public ReadOnly Property Num_aiclc() As WhereParameter
			Get
				' Pairs the column name with its typed ADO parameter and always uses Equal;
				' callers can change the operand on the returned object.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aiclc, Parameters.Num_aiclc, WhereParameter.Operand.Equal)
				' Registers the parameter under the table's QuerySource, so reading this property
				' twice adds two conditions to the query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "Empresa_aiclc"
		Public ReadOnly Property Empresa_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_aiclc, Parameters.Empresa_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "NumAicv_aiclc"
		Public ReadOnly Property NumAicv_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aiclc, Parameters.NumAicv_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "Conta_aiclc"
		Public ReadOnly Property Conta_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_aiclc, Parameters.Conta_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "NumMsc_aiclc"
		Public ReadOnly Property NumMsc_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_aiclc, Parameters.NumMsc_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "AnoPlc_aiclc"
		Public ReadOnly Property AnoPlc_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoPlc_aiclc, Parameters.AnoPlc_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "ValRecFinanceira_aiclc"
		Public ReadOnly Property ValRecFinanceira_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aiclc, Parameters.ValRecFinanceira_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "ValOutrasReceitas_aiclc"
		Public ReadOnly Property ValOutrasReceitas_aiclc() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aiclc, Parameters.ValOutrasReceitas_aiclc, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
	#End Region	


			''' <summary>
			''' The owning clause, used to reach its entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
	#End Region	

		''' <summary>
		''' Reads through TearOff only once, so repeated use of Where.Num_aiclc changes a single
		''' registered condition instead of adding more; the other column properties in this class
		''' follow the same pattern.
		''' </summary>
		Public ReadOnly Property Num_aiclc() As WhereParameter 
			Get
				If _Num_aiclc_W Is Nothing Then
					_Num_aiclc_W = TearOff.Num_aiclc
				End If
				Return _Num_aiclc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_aiclc() As WhereParameter 
			Get
				If _Empresa_aiclc_W Is Nothing Then
					_Empresa_aiclc_W = TearOff.Empresa_aiclc
				End If
				Return _Empresa_aiclc_W
			End Get
		End Property

		Public ReadOnly Property NumAicv_aiclc() As WhereParameter 
			Get
				If _NumAicv_aiclc_W Is Nothing Then
					_NumAicv_aiclc_W = TearOff.NumAicv_aiclc
				End If
				Return _NumAicv_aiclc_W
			End Get
		End Property

		Public ReadOnly Property Conta_aiclc() As WhereParameter 
			Get
				If _Conta_aiclc_W Is Nothing Then
					_Conta_aiclc_W = TearOff.Conta_aiclc
				End If
				Return _Conta_aiclc_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_aiclc() As WhereParameter 
			Get
				If _NumMsc_aiclc_W Is Nothing Then
					_NumMsc_aiclc_W = TearOff.NumMsc_aiclc
				End If
				Return _NumMsc_aiclc_W
			End Get
		End Property

		Public ReadOnly Property AnoPlc_aiclc() As WhereParameter 
			Get
				If _AnoPlc_aiclc_W Is Nothing Then
					_AnoPlc_aiclc_W = TearOff.AnoPlc_aiclc
				End If
				Return _AnoPlc_aiclc_W
			End Get
		End Property

		Public ReadOnly Property ValRecFinanceira_aiclc() As WhereParameter 
			Get
				If _ValRecFinanceira_aiclc_W Is Nothing Then
					_ValRecFinanceira_aiclc_W = TearOff.ValRecFinanceira_aiclc
				End If
				Return _ValRecFinanceira_aiclc_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasReceitas_aiclc() As WhereParameter 
			Get
				If _ValOutrasReceitas_aiclc_W Is Nothing Then
					_ValOutrasReceitas_aiclc_W = TearOff.ValOutrasReceitas_aiclc
				End If
				Return _ValOutrasReceitas_aiclc_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache of registered where parameters; each field stays Nothing until first
		''' read and goes back to Nothing on WhereClauseReset.
		''' </summary>
		Private _Num_aiclc_W As WhereParameter = Nothing
		Private _Empresa_aiclc_W As WhereParameter = Nothing
		Private _NumAicv_aiclc_W As WhereParameter = Nothing
		Private _Conta_aiclc_W As WhereParameter = Nothing
		Private _NumMsc_aiclc_W As WhereParameter = Nothing
		Private _AnoPlc_aiclc_W As WhereParameter = Nothing
		Private _ValRecFinanceira_aiclc_W As WhereParameter = Nothing
		Private _ValOutrasReceitas_aiclc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the local caches and the query's where list together, so the next property read
		''' registers a fresh parameter; clearing only one side would leave the cache and the query
		''' out of step.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_aiclc_W = Nothing
			_Empresa_aiclc_W = Nothing
			_NumAicv_aiclc_W = Nothing
			_Conta_aiclc_W = Nothing
			_NumMsc_aiclc_W = Nothing
			_AnoPlc_aiclc_W = Nothing
			_ValRecFinanceira_aiclc_W = Nothing
			_ValOutrasReceitas_aiclc_W = Nothing
			' Done after the caches are cleared, so no cached parameter is left that the query no
			' longer holds.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Builds aggregate expressions for this table, column by column, in the same tear-off and
	''' cache layout as WhereClause.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Lazily created, single tear-off per aggregate clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

	#Region "TearOff's class"

		<ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	#Region "Num_aiclc"
		''' <summary>
		''' Like the where tear-off, every read adds a new aggregate parameter to the query.
		''' </summary>
		Public ReadOnly Property Num_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aiclc, Parameters.Num_aiclc)
				' Unlike the where parameters, no QuerySource is passed when adding an aggregate
				' parameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "Empresa_aiclc"
		Public ReadOnly Property Empresa_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aiclc, Parameters.Empresa_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "NumAicv_aiclc"
		Public ReadOnly Property NumAicv_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aiclc, Parameters.NumAicv_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "Conta_aiclc"
		Public ReadOnly Property Conta_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_aiclc, Parameters.Conta_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "NumMsc_aiclc"
		Public ReadOnly Property NumMsc_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_aiclc, Parameters.NumMsc_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "AnoPlc_aiclc"
		Public ReadOnly Property AnoPlc_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoPlc_aiclc, Parameters.AnoPlc_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "ValRecFinanceira_aiclc"
		Public ReadOnly Property ValRecFinanceira_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aiclc, Parameters.ValRecFinanceira_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	

	#Region "ValOutrasReceitas_aiclc"
		Public ReadOnly Property ValOutrasReceitas_aiclc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aiclc, Parameters.ValOutrasReceitas_aiclc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
	#End Region	


			Private _clause as AggregateClause
		End Class
	#End Region	

		''' <summary>
		''' Cached wrapper over the tear-off, so one aggregate parameter per column is registered
		''' until AggregateClauseReset; the other columns work the same way.
		''' </summary>
		Public ReadOnly Property Num_aiclc() As AggregateParameter 
			Get
				If _Num_aiclc_W Is Nothing Then
					_Num_aiclc_W = TearOff.Num_aiclc
				End If
				Return _Num_aiclc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_aiclc() As AggregateParameter 
			Get
				If _Empresa_aiclc_W Is Nothing Then
					_Empresa_aiclc_W = TearOff.Empresa_aiclc
				End If
				Return _Empresa_aiclc_W
			End Get
		End Property

		Public ReadOnly Property NumAicv_aiclc() As AggregateParameter 
			Get
				If _NumAicv_aiclc_W Is Nothing Then
					_NumAicv_aiclc_W = TearOff.NumAicv_aiclc
				End If
				Return _NumAicv_aiclc_W
			End Get
		End Property

		Public ReadOnly Property Conta_aiclc() As AggregateParameter 
			Get
				If _Conta_aiclc_W Is Nothing Then
					_Conta_aiclc_W = TearOff.Conta_aiclc
				End If
				Return _Conta_aiclc_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_aiclc() As AggregateParameter 
			Get
				If _NumMsc_aiclc_W Is Nothing Then
					_NumMsc_aiclc_W = TearOff.NumMsc_aiclc
				End If
				Return _NumMsc_aiclc_W
			End Get
		End Property

		Public ReadOnly Property AnoPlc_aiclc() As AggregateParameter 
			Get
				If _AnoPlc_aiclc_W Is Nothing Then
					_AnoPlc_aiclc_W = TearOff.AnoPlc_aiclc
				End If
				Return _AnoPlc_aiclc_W
			End Get
		End Property

		Public ReadOnly Property ValRecFinanceira_aiclc() As AggregateParameter 
			Get
				If _ValRecFinanceira_aiclc_W Is Nothing Then
					_ValRecFinanceira_aiclc_W = TearOff.ValRecFinanceira_aiclc
				End If
				Return _ValRecFinanceira_aiclc_W
			End Get
		End Property

		Public ReadOnly Property ValOutrasReceitas_aiclc() As AggregateParameter 
			Get
				If _ValOutrasReceitas_aiclc_W Is Nothing Then
					_ValOutrasReceitas_aiclc_W = TearOff.ValOutrasReceitas_aiclc
				End If
				Return _ValOutrasReceitas_aiclc_W
			End Get
		End Property

		Private _Num_aiclc_W As AggregateParameter = Nothing
		Private _Empresa_aiclc_W As AggregateParameter = Nothing
		Private _NumAicv_aiclc_W As AggregateParameter = Nothing
		Private _Conta_aiclc_W As AggregateParameter = Nothing
		Private _NumMsc_aiclc_W As AggregateParameter = Nothing
		Private _AnoPlc_aiclc_W As AggregateParameter = Nothing
		Private _ValRecFinanceira_aiclc_W As AggregateParameter = Nothing
		Private _ValOutrasReceitas_aiclc_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached aggregate parameters and then flushes them from the query, mirroring
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_aiclc_W = Nothing
			_Empresa_aiclc_W = Nothing
			_NumAicv_aiclc_W = Nothing
			_Conta_aiclc_W = Nothing
			_NumMsc_aiclc_W = Nothing
			_AnoPlc_aiclc_W = Nothing
			_ValRecFinanceira_aiclc_W = Nothing
			_ValOutrasReceitas_aiclc_W = Nothing
			' Runs last, after the caches are already cleared, so no stale cache entry refers to a
			' flushed parameter.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	#End Region	

	''' <summary>
	''' Lazily creates the single WhereClause bound to this entity; conditions added through it
	''' persist until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Lazily creates the single AggregateClause bound to this entity.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#End Region	

	''' <summary>
	''' Plain storage for one Field per column; it holds no logic of its own.
	''' </summary>
	Private Class MyFields

		Public Property Num_aiclc() As UAUADODB.Field
			Get
				Return _Num_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_aiclc = Value
			End Set
		End Property

		Public Property Empresa_aiclc() As UAUADODB.Field
			Get
				Return _Empresa_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_aiclc = Value
			End Set
		End Property

		Public Property NumAicv_aiclc() As UAUADODB.Field
			Get
				Return _NumAicv_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumAicv_aiclc = Value
			End Set
		End Property

		Public Property Conta_aiclc() As UAUADODB.Field
			Get
				Return _Conta_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Conta_aiclc = Value
			End Set
		End Property

		Public Property NumMsc_aiclc() As UAUADODB.Field
			Get
				Return _NumMsc_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumMsc_aiclc = Value
			End Set
		End Property

		Public Property AnoPlc_aiclc() As UAUADODB.Field
			Get
				Return _AnoPlc_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AnoPlc_aiclc = Value
			End Set
		End Property

		Public Property ValRecFinanceira_aiclc() As UAUADODB.Field
			Get
				Return _ValRecFinanceira_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValRecFinanceira_aiclc = Value
			End Set
		End Property

		Public Property ValOutrasReceitas_aiclc() As UAUADODB.Field
			Get
				Return _ValOutrasReceitas_aiclc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValOutrasReceitas_aiclc = Value
			End Set
		End Property

		Private _Num_aiclc As UAUADODB.Field
		Private _Empresa_aiclc As UAUADODB.Field
		Private _NumAicv_aiclc As UAUADODB.Field
		Private _Conta_aiclc As UAUADODB.Field
		Private _NumMsc_aiclc As UAUADODB.Field
		Private _AnoPlc_aiclc As UAUADODB.Field
		Private _ValRecFinanceira_aiclc As UAUADODB.Field
		Private _ValOutrasReceitas_aiclc As UAUADODB.Field

	End Class

	''' <summary>
	''' Adds nothing to the base AddNew; it exists so the info-taking AddNew overload below can sit
	''' beside it.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()

		
	End Sub

	''' <summary>
	''' Loads every row with no parameters, which is why parms is left as Nothing.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	

	''' <summary>
	''' Loads the single row whose Num_aiclc matches, using the base class to build the key
	''' condition from GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aiclc As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""

		

		parms.Add(Parameters.Num_aiclc, Num_aiclc)

		' The parameter declaration text made from parms goes before the SELECT, so the key value
		' reaches the statement as a declared parameter.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' strWhere is still empty here, so this line ends with "WHERE " and the key condition is
		' added later.
		sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The key condition is fetched only now and joined onto sql in the LoadFromSql call,
		' giving "SELECT * FROM [table] WHERE " followed by the primary-key text.
		strWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & strWhere, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns a COM-visible column-name object, created on the first call and reused afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLLancamentoContabilColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ApuracaoIRPJCSLLLancamentoContabilColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "Properties"
	''' <summary>
	''' Typed access to the current row; each column property passes its Field slot and column name
	''' to GetField and converts with the matching base Get or Set helper.
	''' </summary>
	Public Overridable Property Num_aiclc() As Integer
		Get
			' Num_aiclc is an Integer here and an Int parameter in Parameters; the two must keep
			' the same type.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_aiclc, "Num_aiclc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_aiclc, "Num_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_aiclc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aiclc, "Empresa_aiclc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_aiclc, "Empresa_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property NumAicv_aiclc() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aiclc, "NumAicv_aiclc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aiclc, "NumAicv_aiclc"), Value)
		End Set
	End Property

	''' <summary>
	''' Conta_aiclc is the only String column, and the only one ValidaDadosNotNull checks.
	''' </summary>
	Public Overridable Property Conta_aiclc() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Conta_aiclc, "Conta_aiclc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Conta_aiclc, "Conta_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property NumMsc_aiclc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumMsc_aiclc, "NumMsc_aiclc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumMsc_aiclc, "NumMsc_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property AnoPlc_aiclc() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.AnoPlc_aiclc, "AnoPlc_aiclc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.AnoPlc_aiclc, "AnoPlc_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property ValRecFinanceira_aiclc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aiclc, "ValRecFinanceira_aiclc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aiclc, "ValRecFinanceira_aiclc"), Value)
		End Set
	End Property

	Public Overridable Property ValOutrasReceitas_aiclc() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasReceitas_aiclc, "ValOutrasReceitas_aiclc"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValOutrasReceitas_aiclc, "ValOutrasReceitas_aiclc"), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' String form of each column, where an empty string stands for a database null in both
	''' directions; the other s_ properties follow the same rule.
	''' </summary>
	Public Overridable Property s_Num_aiclc() As String
		Get
			' A null column returns String.Empty before any conversion is tried, so the typed
			' getter is never called on a null value.
			If MyBase.IsColumnNull("Num_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aiclc, "Num_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" nulls the column instead of parsing it; for example, s_AnoPlc_aiclc =
			' "" leaves AnoPlc_aiclc null, and reading s_AnoPlc_aiclc then gives "".
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_aiclc")
			Else
				' A non-empty value is parsed by the base helper and then stored through the typed
				' property, so it follows the same path as a direct assignment.
				Me.Num_aiclc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_aiclc() As String
		Get
			If MyBase.IsColumnNull("Empresa_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aiclc, "Empresa_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_aiclc")
			Else
				Me.Empresa_aiclc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAicv_aiclc() As String
		Get
			If MyBase.IsColumnNull("NumAicv_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aiclc, "NumAicv_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumAicv_aiclc")
			Else
				Me.NumAicv_aiclc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_aiclc() As String
		Get
			If MyBase.IsColumnNull("Conta_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_aiclc, "Conta_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Conta_aiclc")
			Else
				Me.Conta_aiclc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMsc_aiclc() As String
		Get
			If MyBase.IsColumnNull("NumMsc_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumMsc_aiclc, "NumMsc_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumMsc_aiclc")
			Else
				Me.NumMsc_aiclc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AnoPlc_aiclc() As String
		Get
			If MyBase.IsColumnNull("AnoPlc_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.AnoPlc_aiclc, "AnoPlc_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AnoPlc_aiclc")
			Else
				Me.AnoPlc_aiclc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValRecFinanceira_aiclc() As String
		Get
			If MyBase.IsColumnNull("ValRecFinanceira_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aiclc, "ValRecFinanceira_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValRecFinanceira_aiclc")
			Else
				Me.ValRecFinanceira_aiclc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValOutrasReceitas_aiclc() As String
		Get
			If MyBase.IsColumnNull("ValOutrasReceitas_aiclc") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutrasReceitas_aiclc, "ValOutrasReceitas_aiclc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValOutrasReceitas_aiclc")
			Else
				Me.ValOutrasReceitas_aiclc = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	#End Region

	#Region "Parameters"
	''' <summary>
	''' Typed ADO parameters, one per column, whose names are the column names prefixed with "@";
	''' the insert and join code strip that "@" to get column names back.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
				
		Public Shared ReadOnly Property Num_aiclc As UAUADODB.Parameter 
			Get
				' Each read calls CriaADODBAParameter again; the value is not cached in this
				' class.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_aiclc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Empresa_aiclc As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aiclc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumAicv_aiclc As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAicv_aiclc", SqlDbType.Int, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property Conta_aiclc As UAUADODB.Parameter 
			Get
				' Conta_aiclc is sent as VarChar with size 25.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_aiclc", SqlDbType.VarChar, 25)
			End Get
		End Property
				
		Public Shared ReadOnly Property NumMsc_aiclc As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_aiclc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property AnoPlc_aiclc As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_aiclc", SqlDbType.SmallInt, 0)
			End Get
		End Property
				
		Public Shared ReadOnly Property ValRecFinanceira_aiclc As UAUADODB.Parameter 
			Get
				' The two value columns use the adDouble overload with 18 and 2 as extra
				' arguments, unlike the SqlDbType overload used for the other columns.
				Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aiclc", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
				
		Public Shared ReadOnly Property ValOutrasReceitas_aiclc As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aiclc", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' COM-exposed twin of ColumnNames, with the same strings returned from instance properties;
	''' the two lists must stay in step.
	''' </summary>
	<ComClass()>
	Public Class ApuracaoIRPJCSLLLancamentoContabilColumnNames

		Public ReadOnly Property Num_aiclc() As String
			Get
				Return "Num_aiclc"
			End Get
		End Property

		Public ReadOnly Property Empresa_aiclc() As String
			Get
				Return "Empresa_aiclc"
			End Get
		End Property

		Public ReadOnly Property NumAicv_aiclc() As String
			Get
				Return "NumAicv_aiclc"
			End Get
		End Property

		Public ReadOnly Property Conta_aiclc() As String
			Get
				Return "Conta_aiclc"
			End Get
		End Property

		Public ReadOnly Property NumMsc_aiclc() As String
			Get
				Return "NumMsc_aiclc"
			End Get
		End Property

		Public ReadOnly Property AnoPlc_aiclc() As String
			Get
				Return "AnoPlc_aiclc"
			End Get
		End Property

		Public ReadOnly Property ValRecFinanceira_aiclc() As String
			Get
				Return "ValRecFinanceira_aiclc"
			End Get
		End Property

		Public ReadOnly Property ValOutrasReceitas_aiclc() As String
			Get
				Return "ValOutrasReceitas_aiclc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constant column names used as keys by the where, aggregate and join code; they must match
	''' the names in Parameters without the "@".
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames		
           Public Const Num_aiclc As string = "Num_aiclc"
           Public Const Empresa_aiclc As string = "Empresa_aiclc"
           Public Const NumAicv_aiclc As string = "NumAicv_aiclc"
           Public Const Conta_aiclc As string = "Conta_aiclc"
           Public Const NumMsc_aiclc As string = "NumMsc_aiclc"
           Public Const AnoPlc_aiclc As string = "AnoPlc_aiclc"
           Public Const ValRecFinanceira_aiclc As string = "ValRecFinanceira_aiclc"
           Public Const ValOutrasReceitas_aiclc As string = "ValOutrasReceitas_aiclc"

	End Class
	#End Region	

	#Region "Join Clause"

	''' <summary>
	''' Wraps one JoinParameter taken from the entity's Joins list and adds join conditions on this
	''' table's columns.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is built over the wrapped JoinParameter itself, not over this clause, so
		''' conditions it creates go straight into that parameter.
		''' </summary>
		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new JoinClause.TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		Private _tearOff As JoinClause.TearOffJoinParameter

				#Region "AddJoinCondition"
				''' <summary>
				''' Adds a column of the joined table to the result set through the wrapped
				''' JoinParameter.
				''' </summary>
				Public Sub AddResultColumn(ByVal ColumnName As String)
					Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
				End Sub


				Public Sub ClearResultColumn()
					Me._joinparameter.ClearResultColumnFromJoinedTable()
				End Sub

				''' <summary>
				''' Clears the join conditions and all cached column conditions together, so the
				''' properties below rebuild them on next access.
				''' </summary>
				Protected Sub ClearJoinConditions()
					Me._joinparameter.JoinConditions.Clear()
					Me._Num_aiclc_J = Nothing
					Me._Empresa_aiclc_J = Nothing
					Me._NumAicv_aiclc_J = Nothing
					Me._Conta_aiclc_J = Nothing
					Me._NumMsc_aiclc_J = Nothing
					Me._AnoPlc_aiclc_J = Nothing
					Me._ValRecFinanceira_aiclc_J = Nothing
					Me._ValOutrasReceitas_aiclc_J = Nothing
				End Sub

				''' <summary>
				''' Adds a condition on ColumnParameter's column, or returns the one already keyed
				''' under the same column name, so repeated calls never add duplicates.
				''' </summary>
				Public Function AddJoinCondition(ByVal FromJoinClause As _ApuracaoIRPJCSLLLancamentoContabil.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

					Dim join As JoinCondition
					Dim ColumnName As String

					' With no source clause the key is the bare column name, e.g. "@Conta_aiclc"
					' becomes "Conta_aiclc", the same key the tear-off properties use, so both
					' paths share one condition.
					If FromJoinClause Is Nothing Then
						ColumnName = ColumnParameter.Name.Replace("@", "")
					Else
						' With a source clause the name is qualified by that clause's alias, e.g.
						' alias A and "@Conta_aiclc" give "[A].[Conta_aiclc]".
						ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
					End If

					' Looks the key up first, so an existing condition is returned with its
					' operand unchanged, even when a different Operand is passed this time.
					If (Me._joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
						join = Me._joinparameter.JoinConditions.Item(ColumnName)
					Else
						join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
						Me._joinparameter.AddJoinCondition(join)
					End If

					Return join
				End Function
				#End Region


		''' <summary>
		''' Cached per JoinClause instance; since the Joins indexer builds a new JoinClause on each
		''' access, the cache only lasts as long as the caller keeps that instance.
		''' </summary>
		Public ReadOnly Property Num_aiclc() As JoinCondition 
			Get
				If _Num_aiclc_J Is Nothing Then
					_Num_aiclc_J = TearOff.Num_aiclc
				End If
				Return _Num_aiclc_J
			End Get
		End Property

		Public ReadOnly Property Empresa_aiclc() As JoinCondition 
			Get
				If _Empresa_aiclc_J Is Nothing Then
					_Empresa_aiclc_J = TearOff.Empresa_aiclc
				End If
				Return _Empresa_aiclc_J
			End Get
		End Property

		Public ReadOnly Property NumAicv_aiclc() As JoinCondition 
			Get
				If _NumAicv_aiclc_J Is Nothing Then
					_NumAicv_aiclc_J = TearOff.NumAicv_aiclc
				End If
				Return _NumAicv_aiclc_J
			End Get
		End Property

		Public ReadOnly Property Conta_aiclc() As JoinCondition 
			Get
				If _Conta_aiclc_J Is Nothing Then
					_Conta_aiclc_J = TearOff.Conta_aiclc
				End If
				Return _Conta_aiclc_J
			End Get
		End Property

		Public ReadOnly Property NumMsc_aiclc() As JoinCondition 
			Get
				If _NumMsc_aiclc_J Is Nothing Then
					_NumMsc_aiclc_J = TearOff.NumMsc_aiclc
				End If
				Return _NumMsc_aiclc_J
			End Get
		End Property

		Public ReadOnly Property AnoPlc_aiclc() As JoinCondition 
			Get
				If _AnoPlc_aiclc_J Is Nothing Then
					_AnoPlc_aiclc_J = TearOff.AnoPlc_aiclc
				End If
				Return _AnoPlc_aiclc_J
			End Get
		End Property

		Public ReadOnly Property ValRecFinanceira_aiclc() As JoinCondition 
			Get
				If _ValRecFinanceira_aiclc_J Is Nothing Then
					_ValRecFinanceira_aiclc_J = TearOff.ValRecFinanceira_aiclc
				End If
				Return _ValRecFinanceira_aiclc_J
			End Get
		End Property

		Public ReadOnly Property ValOutrasReceitas_aiclc() As JoinCondition 
			Get
				If _ValOutrasReceitas_aiclc_J Is Nothing Then
					_ValOutrasReceitas_aiclc_J = TearOff.ValOutrasReceitas_aiclc
				End If
				Return _ValOutrasReceitas_aiclc_J
			End Get
		End Property

		Private _Num_aiclc_J As JoinCondition = Nothing
		Private _Empresa_aiclc_J As JoinCondition = Nothing
		Private _NumAicv_aiclc_J As JoinCondition = Nothing
		Private _Conta_aiclc_J As JoinCondition = Nothing
		Private _NumMsc_aiclc_J As JoinCondition = Nothing
		Private _AnoPlc_aiclc_J As JoinCondition = Nothing
		Private _ValRecFinanceira_aiclc_J As JoinCondition = Nothing
		Private _ValOutrasReceitas_aiclc_J As JoinCondition = Nothing

		''' <summary>
		''' The JoinParameter that holds this join's conditions and result columns.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Creates or fetches join conditions keyed by bare column name inside the wrapped
		''' JoinParameter.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
	#Region "Num_aiclc"
		''' <summary>
		''' Returns the existing Num_aiclc condition if one is present, otherwise creates and
		''' registers it; the other columns work the same way.
		''' </summary>
		Public ReadOnly Property Num_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				' The ContainsKey test keeps each column down to one condition per JoinParameter.
				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.Num_aiclc)
				Else
					' Unlike AddJoinCondition, which passes Nothing, the last argument here is the
					' table name.
					join = New JoinCondition(ColumnNames.Num_aiclc, Parameters.Num_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "Empresa_aiclc"
		Public ReadOnly Property Empresa_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.Empresa_aiclc)
				Else
					join = New JoinCondition(ColumnNames.Empresa_aiclc, Parameters.Empresa_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "NumAicv_aiclc"
		Public ReadOnly Property NumAicv_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAicv_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.NumAicv_aiclc)
				Else
					join = New JoinCondition(ColumnNames.NumAicv_aiclc, Parameters.NumAicv_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "Conta_aiclc"
		Public ReadOnly Property Conta_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.Conta_aiclc)
				Else
					join = New JoinCondition(ColumnNames.Conta_aiclc, Parameters.Conta_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "NumMsc_aiclc"
		Public ReadOnly Property NumMsc_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMsc_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.NumMsc_aiclc)
				Else
					join = New JoinCondition(ColumnNames.NumMsc_aiclc, Parameters.NumMsc_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "AnoPlc_aiclc"
		Public ReadOnly Property AnoPlc_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.AnoPlc_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.AnoPlc_aiclc)
				Else
					join = New JoinCondition(ColumnNames.AnoPlc_aiclc, Parameters.AnoPlc_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "ValRecFinanceira_aiclc"
		Public ReadOnly Property ValRecFinanceira_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValRecFinanceira_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.ValRecFinanceira_aiclc)
				Else
					join = New JoinCondition(ColumnNames.ValRecFinanceira_aiclc, Parameters.ValRecFinanceira_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	

	#Region "ValOutrasReceitas_aiclc"
		Public ReadOnly Property ValOutrasReceitas_aiclc() As JoinCondition
			Get
				Dim join As JoinCondition

				If (Me._clause.JoinConditions.ContainsKey(ColumnNames.ValOutrasReceitas_aiclc)) Then
					join = Me._clause.JoinConditions(ColumnNames.ValOutrasReceitas_aiclc)
				Else
					join = New JoinCondition(ColumnNames.ValOutrasReceitas_aiclc, Parameters.ValOutrasReceitas_aiclc, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLLancamentoContabil")
					Me._clause.AddJoinCondition(join)
				End If					
				
				Return join
			End Get
		End Property
	#End Region	


			Private _clause as JoinParameter
		End Class
	End Class

	''' <summary>
	''' Typed view over the base join list that hands back this table's JoinClause for a given
	''' alias.
	''' </summary>
	<ComVisible(False)>
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Wraps the stored JoinParameter in a new JoinClause on every access and returns Nothing
		''' for an alias not in the list.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As _ApuracaoIRPJCSLLLancamentoContabil.JoinClause
			Get
				If (MyBase.Contains(JoinedAlias)) Then
					Return New _ApuracaoIRPJCSLLLancamentoContabil.JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Created on first access and registered with Query.SetJoins once, so joins added through this
	''' proxy are seen by the query.
	''' </summary>
	Public ReadOnly Property Joins As _ApuracaoIRPJCSLLLancamentoContabil.JoinsProxy
		Get
			if (Me._joins Is Nothing) Then
				Me._joins = New _ApuracaoIRPJCSLLLancamentoContabil.JoinsProxy()
				' Registration happens only when the proxy is first created; replacing _joins
				' elsewhere would skip it.
				Me.Query.SetJoins(Me._joins)
			End If
			
			Return Me._joins

		End Get
	End Property

	Private _joins As _ApuracaoIRPJCSLLLancamentoContabil.JoinsProxy = Nothing
	#End Region


	#Region "Persistence - Delete - Insert - Update - Get - Add - Alter - Seletores"

	#Region "GetSQL Insert, Update e Delete"
	''' <summary>
	''' Builds an INSERT that leaves out the identity column and reads the new key back through an
	''' output parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' Prepare the command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim sb As StringBuilder = New StringBuilder()
		Dim txtValues As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters appends Num_aiclc last, and the SQL below depends on that order,
		' because the "?" markers bind by position.
		Me.CreateParameters(cmd)

		' Create the SQL
		For Each parametro As UAUADODB.Parameter In cmd.Parameters
			' Every column except the key goes into the column list with a "?" marker; the key is
			' left out because GetIdentityField names it as the identity.
			If parametro.Name <> Parameters.Num_aiclc.Name Then
				sb.Append("[" & parametro.Name.Replace("@", "") & "],")
				txtValues.Append("?,")
			End If
		Next
		Dim parameterReturnValue As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' The key parameter turns into an output, so the value of the SELECT below comes back
		' through it.
		cmd.Parameters(Parameters.Num_aiclc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' With seven columns the text reads INSERT INTO [ApuracaoIRPJCSLLLancamentoContabil]
		' ([Empresa_aiclc],...,[ValOutrasReceitas_aiclc]) VALUES (?,?,?,?,?,?,?) SELECT ? =
		' SCOPE_IDENTITY(), where ToString(0, Length - 1) drops the trailing commas, and the final
		' "?" binds to Num_aiclc because it was appended last.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), txtValues.ToString(0, txtValues.Length - 1), "?")
		Return cmd
	End Function

	''' <summary>
	''' Uses the same parameter set as the insert and leaves the UPDATE text to the base
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' GetSQLUpdate receives all eight parameters, in the order CreateParameters set.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Deletes by key alone, so only the Num_aiclc parameter is attached.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sb As StringBuilder = New StringBuilder()

		Dim cmd As New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The key is the only parameter, which matches the single field listed in
		' GetPrimaryKeyFields.
		cmd.Parameters.Append(Parameters.Num_aiclc)
		' The declaration text built from the command's parameters is set first, and the DELETE is
		' then appended after it.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' Create the SQL
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Appends one parameter per column in a fixed order with the key last; GetInsertCommand's
	''' positional markers and output parameter depend on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_aiclc)
		cmd.Parameters.Append(Parameters.NumAicv_aiclc)
		cmd.Parameters.Append(Parameters.Conta_aiclc)
		cmd.Parameters.Append(Parameters.NumMsc_aiclc)
		cmd.Parameters.Append(Parameters.AnoPlc_aiclc)
		cmd.Parameters.Append(Parameters.ValRecFinanceira_aiclc)
		cmd.Parameters.Append(Parameters.ValOutrasReceitas_aiclc)
		' Must stay last, because the insert's final "?" after SCOPE_IDENTITY binds to it.
		cmd.Parameters.Append(Parameters.Num_aiclc)

	End Sub
	#End Region

	#Region "Persistence - Get e Define o nome do campo da PK, Identity e chave estrangeira"
	''' <summary>
	''' The single key column used by GetWherePrimaryKey in the load and delete SQL.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_aiclc"}
	End Function

	''' <summary>
	''' The identity column, which the insert leaves out of its column list and reads back
	''' afterwards.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_aiclc"
	End Function

	#End Region

	#Region "Item"
	''' <summary>
	''' Positions the view on the row at the given zero-based index by rewinding and stepping
	''' forward; a negative or zero index stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount moves to the last row, instead of raising an
		' error.
		If Index >= Me.RowCount Then
			Me.Rewind()
			Dim I As Integer
			' Steps RowCount - 1 times from the first row, e.g. with RowCount 5 and Index 7 it
			' moves 4 times and lands on row 4; with RowCount 0 the loop does not run.
			For I = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		' Starts again from the first row each call, so the cost grows with Index.
		Me.Rewind()

		Dim z As Integer
		' Moves Index times, e.g. Index 2 gives two MoveNext calls and ends on the third row.
		For z = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub
	#End Region

	#Region "Validacao dos Metodos Add/Update/Delete"
	''' <summary>
	''' Shared validation for AddNew, Insert and Alter; any failure propagates unchanged to the
	''' caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo)

			Try
				Me.ValidaDadosNotNull(objApuracaoIRPJCSLLLancamentoContabilInfo)

			Catch ex As Exception
				
				Throw 'vai para Busines layer
			End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_aiclc As Integer)
			
	End Sub

	''' <summary>
	''' Collects the names of required members that are Nothing into a comma-terminated list, then
	''' throws once if the list is not empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo)
			Dim strError As String = ""

			Try
				' Conta_aiclc is the only member checked, as the other members used here are value
				' types.
				If (objApuracaoIRPJCSLLLancamentoContabilInfo.Conta_aiclc Is Nothing) Then
					strError = strError & "Conta_aiclc,"
				End If
				If strError <> "" Then
					' For a missing Conta_aiclc the message argument is "Conta_aiclc,", trailing
					' comma included.
					Throw New ExceptionValoresInvalidos("", strError)
				End If

			Catch ex As Exception
				Throw
			End Try
	End Sub
	#End Region

	#Region "Add/Update/Delete"
	''' <summary>
	''' Copies an info object into the loaded rows, reusing the row that FindByPrimaryKey lands on
	''' and adding a new row only when none is found.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo)
		Try
			Me.ValidaDados(objApuracaoIRPJCSLLLancamentoContabilInfo)

			Dim bRetorno as Boolean
			' With no rows loaded there is nothing to search, so a new row is added straight away.
			If (Me.RowCount <> 0) Then
				bRetorno = Me.FindByPrimaryKey(objApuracaoIRPJCSLLLancamentoContabilInfo)
				' EOF after the search means no row matched, so a new one is added; otherwise the
				' matched row is overwritten.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_aiclc is not copied because it is the identity column, which the database
			' assigns on insert.
			Me.Empresa_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.Empresa_aiclc
			Me.NumAicv_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.NumAicv_aiclc
			Me.Conta_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.Conta_aiclc
			Me.NumMsc_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.NumMsc_aiclc
			Me.AnoPlc_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.AnoPlc_aiclc
			Me.ValRecFinanceira_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.ValRecFinanceira_aiclc
			Me.ValOutrasReceitas_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.ValOutrasReceitas_aiclc

		Catch ex As Exception			
			
			Throw 'throw para Business layer
		End Try
	End Sub

	''' <summary>
	''' Validates, lets the base Insert persist the info, and returns its Num_aiclc.
	''' </summary>
	Public Function Insert(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo) As Integer
		Try
			Me.ValidaDados(objApuracaoIRPJCSLLLancamentoContabilInfo)

			MyBase.Insert(objApuracaoIRPJCSLLLancamentoContabilInfo)

			' Read from the info after the base Insert, so it returns whatever key value that call
			' left in the object.
			Return objApuracaoIRPJCSLLLancamentoContabilInfo.Num_aiclc
		Catch ex As Exception
			
			Throw 'throw para Business layer
		End Try
	End Function

	''' <summary>
	''' Validates and then passes the info to the base Alter; no local row handling is done here.
	''' </summary>
	Public Sub Alter(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo)
		Try
			Me.ValidaDados(objApuracaoIRPJCSLLLancamentoContabilInfo)

			MyBase.Alter(objApuracaoIRPJCSLLLancamentoContabilInfo)
		Catch ex As Exception
			
			Throw 'throw para Business layer
		End Try
	End Sub

	''' <summary>
	''' Wraps a bare key in an info object so it follows the same path as the info-taking Delete.
	''' </summary>
	Public Shadows Sub Delete(ByVal Num_aiclc As Integer)
		Try

			'Começar fazendo todas as validações.
			Me.ValidaDELETE(Num_aiclc)

			' Only Num_aiclc is set, since the delete uses the key alone.
			Dim objInfo As New ApuracaoIRPJCSLLLancamentoContabilInfo
			objInfo.Num_aiclc = Num_aiclc
			Me.Delete(objInfo)

		Catch ex As Exception
			
			Throw 'throw para Business layer
		End Try
	End Sub

	''' <summary>
	''' Deletes the row in the database and then removes the matching row from the loaded data,
	''' leaving the caller's position and filter as before.
	''' </summary>
	Public Shadows Sub Delete(ByVal objApuracaoIRPJCSLLLancamentoContabilInfo As ApuracaoIRPJCSLLLancamentoContabilInfo)
		Dim bRetorno As Boolean
		Dim FastSelect As New ApuracaoIRPJCSLLLancamentoContabil
		Try
			Me.ValidaDELETE(objApuracaoIRPJCSLLLancamentoContabilInfo.Num_aiclc)

			' The database delete runs first, so a failure there stops before any local row is
			' touched.
			MyBase.Delete(objApuracaoIRPJCSLLLancamentoContabilInfo)

			' The local cleanup runs only when rows are loaded.
			If (Me.RowCount <> 0) Then
				' Saves the current position and filter, because FindByPrimaryKey moves the view
				' and RestaurarPosicaoFiltro puts it back.
				Me.ArmazenarPosicaoEFiltro()

				Dim objInfo as New ApuracaoIRPJCSLLLancamentoContabilInfo
				objInfo.Num_aiclc = objApuracaoIRPJCSLLLancamentoContabilInfo.Num_aiclc
				bRetorno = Me.FindByPrimaryKey(objInfo)

				' A key that is not loaded leaves the view at EOF, and the local delete is
				' skipped.
				If (Not Me.DefaultView.EOF) Then
					Me.DefaultView.Delete()
					Me.AcceptChanges()
				End If
				' Runs whether or not a row was removed, so the save and restore always pair up
				' once the cleanup has begun.
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			
			Throw 'throw para Business layer
		End Try
	End Sub

	#End Region

	#Region "Common data"
	''' <summary>
	''' Copies the current row into a new info object. The fields are left at their defaults
	''' when the view is at BOF or EOF, which happens when it has no current row.
	''' </summary>
	Public Function GetInfoData() As ApuracaoIRPJCSLLLancamentoContabilInfo

		' A new object is built on every call, so the caller owns it, and the method never returns
		' Nothing.
		Dim objApuracaoIRPJCSLLLancamentoContabilInfo as ApuracaoIRPJCSLLLancamentoContabilInfo = new ApuracaoIRPJCSLLLancamentoContabilInfo()
		
		If ((Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF)) Then
			objApuracaoIRPJCSLLLancamentoContabilInfo.Num_aiclc = Me.Num_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.Empresa_aiclc = Me.Empresa_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.NumAicv_aiclc = Me.NumAicv_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.Conta_aiclc = Me.Conta_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.NumMsc_aiclc = Me.NumMsc_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.AnoPlc_aiclc = Me.AnoPlc_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.ValRecFinanceira_aiclc = Me.ValRecFinanceira_aiclc
			objApuracaoIRPJCSLLLancamentoContabilInfo.ValOutrasReceitas_aiclc = Me.ValOutrasReceitas_aiclc
		End If

		Return objApuracaoIRPJCSLLLancamentoContabilInfo
	End Function

	#End Region	
#End Region

End Class
