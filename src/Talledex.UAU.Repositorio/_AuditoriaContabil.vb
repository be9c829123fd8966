' Maps the AuditoriaContabil table to a row-based entity on top of SqlClientEntity. Typed and
' string properties read and write the six columns of the current row. The load, insert, update
' and delete methods build their command text from the table name held in QuerySource. Nested
' Where, Aggregate and Join clause classes add conditions column by column into the entity's
' shared Query object, caching one parameter per column until a reset. The info-object methods
' (AddNew, Insert, Alter, Delete) run the required-field check before handing the info to the base
' class, and all of these pieces draw on the Parameters and ColumnNames definitions, appended in
' the order CreateParameters fixes.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Num_audc is both the primary key and the identity column, so the insert command leaves it out of
''' the column list and reads it back as an output value instead.
''' </summary>
Public MustInherit Class _AuditoriaContabil
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property passes its slot together with the
	''' column name to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' The table name set here is reused by LoadAll, LoadByPrimaryKey, the insert and delete
		' text and every where registration, so it must be in place before any of them run.
		Me.QuerySource = "AuditoriaContabil"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' A Nothing parameter dictionary is passed because the statement has no placeholders; the
		' whole table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_audc As Integer) As Boolean
		' The dictionary holds only the key parameter, keyed by the parameter object that
		' Parameters.Num_audc returns.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim filtro As String = ""

		parametros.Add(_AuditoriaContabil.Parameters.Num_audc, Num_audc)

		' Parameter declarations are generated from the dictionary and placed ahead of the SELECT,
		' so the key value travels as a parameter rather than as inline text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' filtro is still empty here, so the text ends with an open WHERE; the predicate is
		' fetched on the next line and appended when LoadFromSql is called.
		sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + filtro
		filtro = MyBase.GetWherePrimaryKey()

		' Final text is declarations, then SELECT ... WHERE, then the base class's primary-key
		' predicate; the result is whatever LoadFromSql reports.
		Return MyBase.LoadFromSql(sql + filtro, parametros, CommandTypeEnum.adCmdText)
	End Function

	#Region "MyFields"
	Private Class MyFields
		Private _Num_audc As Field
		Private _DataVisao_audc As Field
		Private _Tipo_audc As Field
		Private _UsrCad_audc As Field
		Private _DataCad_audc As Field
		Private _UtilizarObraFiscal_audc As Field

		Public Property Num_audc() As Field
			Get
				Return _Num_audc
			End Get
			Set(ByVal value As Field)
				_Num_audc = value
			End Set
		End Property

		Public Property DataVisao_audc() As Field
			Get
				Return _DataVisao_audc
			End Get
			Set(ByVal value As Field)
				_DataVisao_audc = value
			End Set
		End Property

		Public Property Tipo_audc() As Field
			Get
				Return _Tipo_audc
			End Get
			Set(ByVal value As Field)
				_Tipo_audc = value
			End Set
		End Property

		Public Property UsrCad_audc() As Field
			Get
				Return _UsrCad_audc
			End Get
			Set(ByVal value As Field)
				_UsrCad_audc = value
			End Set
		End Property

		Public Property DataCad_audc() As Field
			Get
				Return _DataCad_audc
			End Get
			Set(ByVal value As Field)
				_DataCad_audc = value
			End Set
		End Property

		Public Property UtilizarObraFiscal_audc() As Field
			Get
				Return _UtilizarObraFiscal_audc
			End Get
			Set(ByVal value As Field)
				_UtilizarObraFiscal_audc = value
			End Set
		End Property
	End Class
	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Built lazily by the Where property with the entity itself; its column properties cache one
	''' parameter each, so reading Where.Tipo_audc twice yields the same object and registers only
	''' one condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties, every read of a tear-off property builds a new Equal
		''' WhereParameter and registers it with the entity's Query, so reading the same tear-off
		''' twice adds two conditions on that column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_audc, Parameters.Num_audc, WhereParameter.Operand.Equal)
					' The parameter is registered together with the entity's QuerySource.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVisao_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVisao_audc, Parameters.DataVisao_audc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_audc, Parameters.Tipo_audc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_audc, Parameters.UsrCad_audc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_audc, Parameters.DataCad_audc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarObraFiscal_audc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarObraFiscal_audc, Parameters.UtilizarObraFiscal_audc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region

		Public ReadOnly Property Num_audc() As WhereParameter
			Get
				' The first read goes through TearOff, which also registers the parameter; later
				' reads return the cached one without registering again.
				If _Num_audc_W Is Nothing Then
					_Num_audc_W = TearOff.Num_audc
				End If
				Return _Num_audc_W
			End Get
		End Property

		Public ReadOnly Property DataVisao_audc() As WhereParameter
			Get
				If _DataVisao_audc_W Is Nothing Then
					_DataVisao_audc_W = TearOff.DataVisao_audc
				End If
				Return _DataVisao_audc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_audc() As WhereParameter
			Get
				If _Tipo_audc_W Is Nothing Then
					_Tipo_audc_W = TearOff.Tipo_audc
				End If
				Return _Tipo_audc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_audc() As WhereParameter
			Get
				If _UsrCad_audc_W Is Nothing Then
					_UsrCad_audc_W = TearOff.UsrCad_audc
				End If
				Return _UsrCad_audc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_audc() As WhereParameter
			Get
				If _DataCad_audc_W Is Nothing Then
					_DataCad_audc_W = TearOff.DataCad_audc
				End If
				Return _DataCad_audc_W
			End Get
		End Property

		Public ReadOnly Property UtilizarObraFiscal_audc() As WhereParameter
			Get
				If _UtilizarObraFiscal_audc_W Is Nothing Then
					_UtilizarObraFiscal_audc_W = TearOff.UtilizarObraFiscal_audc
				End If
				Return _UtilizarObraFiscal_audc_W
			End Get
		End Property

		Private _Num_audc_W As WhereParameter = Nothing
		Private _DataVisao_audc_W As WhereParameter = Nothing
		Private _Tipo_audc_W As WhereParameter = Nothing
		Private _UsrCad_audc_W As WhereParameter = Nothing
		Private _DataCad_audc_W As WhereParameter = Nothing
		Private _UtilizarObraFiscal_audc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and the Query's where list together. Flushing alone would
		''' leave later reads returning parameters no longer in the query. Clearing the caches alone
		''' would make the next read register a second condition beside the old one.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_audc_W = Nothing
			_DataVisao_audc_W = Nothing
			_Tipo_audc_W = Nothing
			_UsrCad_audc_W = Nothing
			_DataCad_audc_W = Nothing
			_UtilizarObraFiscal_audc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per clause and bound to it, so every tear-off parameter reaches the same
		''' entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but parameters go to the Query's aggregate list and
	''' carry no operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Public ReadOnly Property Num_audc() As AggregateParameter
			Get
				If _Num_audc_W Is Nothing Then
					_Num_audc_W = TearOff.Num_audc
				End If
				Return _Num_audc_W
			End Get
		End Property

		Public ReadOnly Property DataVisao_audc() As AggregateParameter
			Get
				If _DataVisao_audc_W Is Nothing Then
					_DataVisao_audc_W = TearOff.DataVisao_audc
				End If
				Return _DataVisao_audc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_audc() As AggregateParameter
			Get
				If _Tipo_audc_W Is Nothing Then
					_Tipo_audc_W = TearOff.Tipo_audc
				End If
				Return _Tipo_audc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_audc() As AggregateParameter
			Get
				If _UsrCad_audc_W Is Nothing Then
					_UsrCad_audc_W = TearOff.UsrCad_audc
				End If
				Return _UsrCad_audc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_audc() As AggregateParameter
			Get
				If _DataCad_audc_W Is Nothing Then
					_DataCad_audc_W = TearOff.DataCad_audc
				End If
				Return _DataCad_audc_W
			End Get
		End Property

		Public ReadOnly Property UtilizarObraFiscal_audc() As AggregateParameter
			Get
				If _UtilizarObraFiscal_audc_W Is Nothing Then
					_UtilizarObraFiscal_audc_W = TearOff.UtilizarObraFiscal_audc
				End If
				Return _UtilizarObraFiscal_audc_W
			End Get
		End Property

		Private _Num_audc_W As AggregateParameter = Nothing
		Private _DataVisao_audc_W As AggregateParameter = Nothing
		Private _Tipo_audc_W As AggregateParameter = Nothing
		Private _UsrCad_audc_W As AggregateParameter = Nothing
		Private _DataCad_audc_W As AggregateParameter = Nothing
		Private _UtilizarObraFiscal_audc_W As AggregateParameter = Nothing

		''' <summary>
		''' Caches and the Query's aggregate list are reset together, for the same reason as in
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_audc_W = Nothing
			_DataVisao_audc_W = Nothing
			_Tipo_audc_W = Nothing
			_UsrCad_audc_W = Nothing
			_DataCad_audc_W = Nothing
			_UtilizarObraFiscal_audc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so direct tear-off use can
		''' register the same column more than once.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_audc, Parameters.Num_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVisao_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVisao_audc, Parameters.DataVisao_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_audc, Parameters.Tipo_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_audc, Parameters.UsrCad_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_audc, Parameters.DataCad_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarObraFiscal_audc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarObraFiscal_audc, Parameters.UtilizarObraFiscal_audc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region

	End Class
	#End Region

	#Region "Query Object"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Unlike the where and aggregate clauses,
	''' its tear-off is bound to that JoinParameter and deduplicates through its JoinConditions
	''' dictionary.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				_clause = clause
			End Sub

			Public ReadOnly Property Num_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					' Conditions are keyed by plain column name, so reading the same column again
					' returns the existing condition instead of adding a duplicate, even from a
					' fresh JoinClause over the same JoinParameter.
					If _clause.JoinConditions.ContainsKey( ColumnNames.Num_audc ) Then
						where = _clause.JoinConditions( ColumnNames.Num_audc )
					Else
						' New conditions default to Equal and are tagged with the
						' AuditoriaContabil table name.
						where = New JoinCondition( ColumnNames.Num_audc, Parameters.Num_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVisao_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey( ColumnNames.DataVisao_audc ) Then
						where = _clause.JoinConditions( ColumnNames.DataVisao_audc )
					Else
						where = New JoinCondition( ColumnNames.DataVisao_audc, Parameters.DataVisao_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey( ColumnNames.Tipo_audc ) Then
						where = _clause.JoinConditions( ColumnNames.Tipo_audc )
					Else
						where = New JoinCondition( ColumnNames.Tipo_audc, Parameters.Tipo_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey( ColumnNames.UsrCad_audc ) Then
						where = _clause.JoinConditions( ColumnNames.UsrCad_audc )
					Else
						where = New JoinCondition( ColumnNames.UsrCad_audc, Parameters.UsrCad_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey( ColumnNames.DataCad_audc ) Then
						where = _clause.JoinConditions( ColumnNames.DataCad_audc )
					Else
						where = New JoinCondition( ColumnNames.DataCad_audc, Parameters.DataCad_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarObraFiscal_audc() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey( ColumnNames.UtilizarObraFiscal_audc ) Then
						where = _clause.JoinConditions( ColumnNames.UtilizarObraFiscal_audc )
					Else
						where = New JoinCondition( ColumnNames.UtilizarObraFiscal_audc, Parameters.UtilizarObraFiscal_audc, "", WhereParameter.Operand.Equal , False, Nothing, "AuditoriaContabil" )
						_clause.AddJoinCondition( where )
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Caches the condition per wrapper; the tear-off's dictionary lookup keeps it single
		''' across wrappers.
		''' </summary>
		Public ReadOnly Property Num_audc() As JoinCondition
			Get
				If _Num_audc_J Is Nothing Then
					_Num_audc_J = TearOff.Num_audc
				End If
				Return _Num_audc_J
			End Get
		End Property

		Public ReadOnly Property DataVisao_audc() As JoinCondition
			Get
				If _DataVisao_audc_J Is Nothing Then
					_DataVisao_audc_J = TearOff.DataVisao_audc
				End If
				Return _DataVisao_audc_J
			End Get
		End Property

		Public ReadOnly Property Tipo_audc() As JoinCondition
			Get
				If _Tipo_audc_J Is Nothing Then
					_Tipo_audc_J = TearOff.Tipo_audc
				End If
				Return _Tipo_audc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_audc() As JoinCondition
			Get
				If _UsrCad_audc_J Is Nothing Then
					_UsrCad_audc_J = TearOff.UsrCad_audc
				End If
				Return _UsrCad_audc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_audc() As JoinCondition
			Get
				If _DataCad_audc_J Is Nothing Then
					_DataCad_audc_J = TearOff.DataCad_audc
				End If
				Return _DataCad_audc_J
			End Get
		End Property

		Public ReadOnly Property UtilizarObraFiscal_audc() As JoinCondition
			Get
				If _UtilizarObraFiscal_audc_J Is Nothing Then
					_UtilizarObraFiscal_audc_J = TearOff.UtilizarObraFiscal_audc
				End If
				Return _UtilizarObraFiscal_audc_J
			End Get
		End Property

		Private _Num_audc_J As JoinCondition = Nothing
		Private _DataVisao_audc_J As JoinCondition = Nothing
		Private _Tipo_audc_J As JoinCondition = Nothing
		Private _UsrCad_audc_J As JoinCondition = Nothing
		Private _DataCad_audc_J As JoinCondition = Nothing
		Private _UtilizarObraFiscal_audc_J As JoinCondition = Nothing

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared dictionary and this wrapper's caches, so the next property read
		''' creates a fresh condition; other JoinClause wrappers over the same JoinParameter still
		''' hold their own cached conditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_audc_J = Nothing
			_DataVisao_audc_J = Nothing
			_Tipo_audc_J = Nothing
			_UsrCad_audc_J = Nothing
			_DataCad_audc_J = Nothing
			_UtilizarObraFiscal_audc_J = Nothing
		End Sub

		''' <summary>
		''' Links a column of another joined table, or of this join when FromJoinClause is Nothing,
		''' and returns the existing condition when its key is already present.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim JoinCondition As JoinCondition
			Dim key As String

			' The key drops the @ prefix: with FromJoinClause Nothing and parameter @Num_audc the
			' key is Num_audc, and with a clause aliased A it becomes [A].[Num_audc].
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey( key ) Then
				JoinCondition = _joinparameter.JoinConditions(key)
			Else
				' Unlike tear-off conditions, no table name is attached here; the key itself
				' carries the alias when one is given.
				JoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JoinCondition)
			End If

			Return JoinCondition

		End Function

		Private _joinparameter As JoinParameter

		Public Sub New( ByVal JParameter As JoinParameter )
			_joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter rather than this wrapper, so its
					' conditions land in the shared dictionary.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

	End Class
	#End Region

	#Region "DynamicQuery Related"
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Shadows ReadOnly Property Item( ByVal JoinedAlias As String ) As JoinClause
			Get
				If Me.Contains( JoinedAlias ) Then
					' A new JoinClause is created on each lookup, so its cached conditions last
					' only as long as the caller keeps that wrapper; an unknown alias yields
					' Nothing rather than an error.
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created once per entity and reused, so where parameters cached in it persist across queries
	''' until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Lazily created once per entity, like Where.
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

	Protected Overrides Function GetInsertCommand() As Command

		' Create the SPROC
		Dim cmd As Command = New Command()
		Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim sqlv As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' Every parameter except the identity key becomes a bracketed column name and a ?
			' placeholder. With the five data columns this gives
			' [DataVisao_audc],...,[UtilizarObraFiscal_audc] and ?,?,?,?,?.
			If p.Name <> _AuditoriaContabil.Parameters.Num_audc.Name Then
				sql.Append("[")
				sql.Append(p.Name.Replace("@", ""))
				sql.Append("],")
				sqlv.Append("?,")
			End If
		Next

		Dim IdParam As Parameter = New Parameter()
		IdParam = cmd.Parameters(_AuditoriaContabil.Parameters.Num_audc.Name)
		' The key is marked as output so the SCOPE_IDENTITY value assigned by the trailing SELECT
		' can be read back after the insert.
		IdParam.Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) trims the trailing comma from each list. The last ? is the
		' output key, which lines up because CreateParameters appends Num_audc after the data
		' columns.
		cmd.CommandText = System.String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			New Object() {Me.QuerySource, sql.ToString(0, sql.Length - 1), sqlv.ToString(0, sqlv.Length - 1), "?"})

		Return cmd

	End Function


	''' <summary>
	''' Uses the same parameter set and order as the insert; the statement text comes from the base
	''' class's GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlv As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the key parameter is needed: its declaration is generated first and the DELETE with
		' the primary-key predicate is appended after it.
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.Num_audc)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + GetWherePrimaryKey()

		Return cmd

	End Function


	''' <summary>
	''' Order matters: the five data parameters come first, in column order, and Num_audc last,
	''' which the insert text relies on when it adds the final ? for the identity.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_AuditoriaContabil.Parameters.DataVisao_audc)
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.Tipo_audc)
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.UsrCad_audc)
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.DataCad_audc)
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.UtilizarObraFiscal_audc)
		cmd.Parameters.Append(_AuditoriaContabil.Parameters.Num_audc)

	End Sub

	''' <summary>
	''' Num_audc is the single key column and is also returned as the identity field, which is why
	''' inserts skip it in the column list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String(){
			_AuditoriaContabil.ColumnNames.Num_audc
		}
	End Function

	Protected Overrides Function GetIdentityField() As System.String
		Return _AuditoriaContabil.ColumnNames.Num_audc
	End Function

	'Item que recebe Index e vai para tal posição 
	Public Sub Item(ByVal [Index] As Integer)
		' Moves by rewinding and stepping forward, so cost grows with the index. An index at or
		' past RowCount lands on the last row: RowCount 5, Index 7 rewinds and calls MoveNext 4
		' times. Index 0 or below stays on the first row, and Index 3 steps three times to the
		' fourth row. With RowCount 0, the first branch rewinds and the loop never runs.
		Dim cont As Integer
		If [Index] >= RowCount Then
			Rewind()
			For cont = 0 To RowCount - 2
				MoveNext()
			Next cont
		ElseIf [Index] <= 0 Then
			Rewind()
		Else
			Rewind()
			For cont = 0 To [Index] - 1
				MoveNext()
			Next cont
		End If
	End Sub

	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is registered with the Query only on first creation, so later reads return
			' the same list the Query already holds.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins( _joins )
			End If
			Return _joins
		End Get
	End Property

	Private Sub ValidaDados(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo)

		' Only the required-field check runs; the bare Throw rethrows with the original stack, so
		' callers see ExceptionValoresInvalidos unchanged.
		Try
			'Campos Obrigatórios
			ValidaDadosNotNull(objAuditoriaContabilInfo)

		Catch objException As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Num_audc As Integer)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo)
		'Se não informado
		Dim strErrorCode As String = ""
		Try

			' A date equal to the value parsed from this midnight literal counts as not informed;
			' Tipo_audc and UtilizarObraFiscal_audc are never checked.
			If objAuditoriaContabilInfo.DataVisao_audc = CDate("#12:00:00 AM#") Then
				strErrorCode &= "DataVisao_audc,"
			End If
			' Only Nothing counts as missing; an empty string passes.
			If objAuditoriaContabilInfo.UsrCad_audc Is Nothing Then
				strErrorCode &= "UsrCad_audc,"
			End If
			If objAuditoriaContabilInfo.DataCad_audc = CDate("#12:00:00 AM#") Then
				strErrorCode &= "DataCad_audc,"
			End If

			If strErrorCode <> "" Then
				Throw New ExceptionValoresInvalidos( "", strErrorCode )
			End If


		Catch objException As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Inclui uma nova informação na base de dados. 
	''' </summary>
	''' <param name="objAuditoriaContabilInfo"> Objeto com informações a inserir</param>
	Public Overloads Sub AddNew(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo)

		Try

			'Valida dados
			ValidaDados(objAuditoriaContabilInfo)

			' With rows loaded, the row matching the info's key is looked up first; if found, its
			' columns are overwritten instead of a new row being added. With no rows loaded, a new
			' row is always added.
			If RowCount <> 0 Then
				FindByPrimaryKey(objAuditoriaContabilInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_audc is not copied onto the row; only the five data columns are set.
			DataVisao_audc = objAuditoriaContabilInfo.DataVisao_audc
			Tipo_audc = objAuditoriaContabilInfo.Tipo_audc
			UsrCad_audc = objAuditoriaContabilInfo.UsrCad_audc
			DataCad_audc = objAuditoriaContabilInfo.DataCad_audc
			UtilizarObraFiscal_audc = objAuditoriaContabilInfo.UtilizarObraFiscal_audc

		Catch objException As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Insere nova informação na base de dados 
	''' </summary>
	''' <param name="objAuditoriaContabilInfo">Objeto com informações a inserir</param>
	''' <returns>
	''' 	<list>
	''' 		<item>
	''' 			Num_audc
	''' 		</item>
	''' 	</list>
	''' </returns>
	Public Function Insert(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo) As Integer

		Try
			'Valida dados
			ValidaDados(objAuditoriaContabilInfo)

			' Validation runs before the base insert, so an info with missing required fields
			' throws here before the base Insert is called.
			MyBase.Insert(objAuditoriaContabilInfo)

			' Returns the Num_audc held by the info after the base insert, i.e. whatever value the
			' base class leaves there.
			Return objAuditoriaContabilInfo.Num_audc


		Catch objException As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Altera informação na base de dados
	''' </summary>
	''' <param name="objAuditoriaContabilInfo">Objeto com informações a alterar</param>
	Public Sub Alter(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo)

		Try
			'Valida dados
			ValidaDados(objAuditoriaContabilInfo)

			' Same validation as Insert; the base Alter receives the info as passed in.
			MyBase.Alter(objAuditoriaContabilInfo)

		Catch objException As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal Num_audc As Integer)

		Try
			'Valida dados
			ValidaDELETE(Num_audc)

			Dim objAuditoriaContabilInfoARemover As AuditoriaContabilInfo = New AuditoriaContabilInfo

			' Only the key is filled in, since the other overload uses nothing else from the info.
			objAuditoriaContabilInfoARemover.Num_audc = Num_audc

			Delete(objAuditoriaContabilInfoARemover)

		Catch objException As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal objAuditoriaContabilInfo As AuditoriaContabilInfo)

		Dim objAuditoriaContabil As AuditoriaContabil = New AuditoriaContabil

		Try
			'Valida dados
			ValidaDELETE(objAuditoriaContabilInfo.Num_audc)

			' The database delete comes first; the loaded set is then brought in line without
			' reloading.
			MyBase.Delete(objAuditoriaContabilInfo)

			' When rows are loaded, the current position and filter are saved, the row with the
			' deleted key is located and removed from the view, changes are accepted, and the
			' position and filter are restored.
			If RowCount <> 0 Then
				'Restaura posição e filtro
				ArmazenarPosicaoEFiltro()

				Dim objAuditoriaContabilRegistroInfo As New AuditoriaContabilInfo
				objAuditoriaContabilRegistroInfo.Num_audc = objAuditoriaContabilInfo.Num_audc

				FindByPrimaryKey(objAuditoriaContabilRegistroInfo)

				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete()
					AcceptChanges()
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch objException As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Carrega os dados na estrutura info 
	''' </summary>
	''' <returns>Recorset info dados</returns>
	Public Function GetInfoData() As AuditoriaContabilInfo

		' All six columns are copied from the current row, including the key, so the result can be
		' passed straight to Alter or Delete.
		Dim objAuditoriaContabilInfo As New AuditoriaContabilInfo

		' When there is no current row, EOF or BOF is true and the returned info keeps its
		' default values.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objAuditoriaContabilInfo.Num_audc = Num_audc
			objAuditoriaContabilInfo.DataVisao_audc = DataVisao_audc
			objAuditoriaContabilInfo.Tipo_audc = Tipo_audc
			objAuditoriaContabilInfo.UsrCad_audc = UsrCad_audc
			objAuditoriaContabilInfo.DataCad_audc = DataCad_audc
			objAuditoriaContabilInfo.UtilizarObraFiscal_audc = UtilizarObraFiscal_audc
		End If

		Return objAuditoriaContabilInfo

	End Function

	''' <summary>
	''' Each read calls CriaADODBAParameter again with the column's name, SQL type and size. The
	''' names keep the @ prefix, which the insert and join code strip to get column names.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_audc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_audc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataVisao_audc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataVisao_audc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tipo_audc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_audc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_audc As Parameter
			Get
				' Size 8 is the VarChar length; the numeric, date and bit parameters pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_audc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_audc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_audc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UtilizarObraFiscal_audc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizarObraFiscal_audc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants shared by the where, aggregate and join clauses, the key methods and
	''' the typed properties.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_audc As String = "Num_audc"
		Public Const DataVisao_audc As String = "DataVisao_audc"
		Public Const Tipo_audc As String = "Tipo_audc"
		Public Const UsrCad_audc As String = "UsrCad_audc"
		Public Const DataCad_audc As String = "DataCad_audc"
		Public Const UtilizarObraFiscal_audc As String = "UtilizarObraFiscal_audc"

	End Class

	Private dt As AuditoriaContabilColumnNames

	''' <summary>
	''' Created on the first call and reused; exposes the same names as ColumnNames through a COM
	''' class instead of constants.
	''' </summary>
	Public Function ColumnNamesCOM() As AuditoriaContabilColumnNames
		If dt Is Nothing Then
			dt = New AuditoriaContabilColumnNames()
		End If
		Return dt
	End Function


	''' <summary>
	''' Auditoria Simplificada
	''' </summary>
	<ComClass()> _
	Public Class AuditoriaContabilColumnNames

		Public ReadOnly Property Num_audc() As String
			Get
				Return "Num_audc"
			End Get
		End Property

		Public ReadOnly Property DataVisao_audc() As String
			Get
				Return "DataVisao_audc"
			End Get
		End Property

		Public ReadOnly Property Tipo_audc() As String
			Get
				Return "Tipo_audc"
			End Get
		End Property

		Public ReadOnly Property UsrCad_audc() As String
			Get
				Return "UsrCad_audc"
			End Get
		End Property

		Public ReadOnly Property DataCad_audc() As String
			Get
				Return "DataCad_audc"
			End Get
		End Property

		Public ReadOnly Property UtilizarObraFiscal_audc() As String
			Get
				Return "UtilizarObraFiscal_audc"
			End Get
		End Property

	End Class


	Public Overridable Property Num_audc As System.Int32
		Get
			' Each typed property resolves its Field through GetField with the MyFields slot and
			' the column name, then converts with the matching Get or Set helper.
			Return Me.GetInteger(Me.GetField(fields.Num_audc, _AuditoriaContabil.ColumnNames.Num_audc))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.Num_audc, _AuditoriaContabil.ColumnNames.Num_audc), Value)
		End Set
	End Property

	Public Overridable Property DataVisao_audc As System.DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataVisao_audc, _AuditoriaContabil.ColumnNames.DataVisao_audc))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataVisao_audc, _AuditoriaContabil.ColumnNames.DataVisao_audc), Value)
		End Set
	End Property

	Public Overridable Property Tipo_audc As System.Byte
		Get
			' Byte-typed, matching the TinyInt parameter, so values run from 0 to 255.
			Return Me.GetByte(Me.GetField(fields.Tipo_audc, _AuditoriaContabil.ColumnNames.Tipo_audc))
		End Get
		Set
			Me.SetByte(Me.GetField(fields.Tipo_audc, _AuditoriaContabil.ColumnNames.Tipo_audc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_audc As System.String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_audc, _AuditoriaContabil.ColumnNames.UsrCad_audc))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrCad_audc, _AuditoriaContabil.ColumnNames.UsrCad_audc), Value)
		End Set
	End Property

	Public Overridable Property DataCad_audc As System.DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_audc, _AuditoriaContabil.ColumnNames.DataCad_audc))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataCad_audc, _AuditoriaContabil.ColumnNames.DataCad_audc), Value)
		End Set
	End Property

	Public Overridable Property UtilizarObraFiscal_audc As System.Boolean
		Get
			' Boolean-typed, matching the Bit parameter.
			Return Me.GetBoolean(Me.GetField(fields.UtilizarObraFiscal_audc, _AuditoriaContabil.ColumnNames.UtilizarObraFiscal_audc))
		End Get
		Set
			Me.SetBoolean(Me.GetField(fields.UtilizarObraFiscal_audc, _AuditoriaContabil.ColumnNames.UtilizarObraFiscal_audc), Value)
		End Set
	End Property


	Public Overridable Property s_Num_audc As System.String
		Get
			' A null column reads as an empty string, so callers cannot tell a null from an empty
			' value through the s_ properties.
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.Num_audc ) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_audc, _AuditoriaContabil.ColumnNames.Num_audc))
			End If
		End Get
		Set
			' An empty string nulls the column; other text, such as "42", goes through
			' SetIntegerAsString and then the typed Num_audc setter.
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.Num_audc)
			Else
				Me.Num_audc = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataVisao_audc As System.String
		Get
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.DataVisao_audc ) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataVisao_audc, _AuditoriaContabil.ColumnNames.DataVisao_audc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.DataVisao_audc)
			Else
				Me.DataVisao_audc = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tipo_audc As System.String
		Get
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.Tipo_audc ) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(fields.Tipo_audc, _AuditoriaContabil.ColumnNames.Tipo_audc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.Tipo_audc)
			Else
				' Non-empty text is converted by SetByteAsString and stored through the typed
				' Tipo_audc setter, so it must fit a Byte.
				Me.Tipo_audc = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_audc As System.String
		Get
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.UsrCad_audc ) Then
				Return String.Empty
			Else
				' The null check comes first, so GetStringAsString only runs on a non-null value.
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_audc, _AuditoriaContabil.ColumnNames.UsrCad_audc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.UsrCad_audc)
			Else
				Me.UsrCad_audc = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_audc As System.String
		Get
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.DataCad_audc ) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_audc, _AuditoriaContabil.ColumnNames.DataCad_audc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.DataCad_audc)
			Else
				Me.DataCad_audc = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UtilizarObraFiscal_audc As System.String
		Get
			If Me.IsColumnNull( _AuditoriaContabil.ColumnNames.UtilizarObraFiscal_audc ) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(Me.GetField(fields.UtilizarObraFiscal_audc, _AuditoriaContabil.ColumnNames.UtilizarObraFiscal_audc))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(_AuditoriaContabil.ColumnNames.UtilizarObraFiscal_audc)
			Else
				' Non-empty text is converted by SetBooleanAsString, the counterpart of the
				' GetBooleanAsString format used by the getter.
				Me.UtilizarObraFiscal_audc = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property


End Class
