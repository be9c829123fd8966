' Maps the ConfigObrasGrupoDeEmpresa table onto a recordset-backed entity built on
' SqlClientEntity. The table has one string key and five tinyint columns. Callers shape a query
' through the lazily created Where, Aggregate and Joins builders, which register parameters with
' the shared Query object; LoadAll and LoadByPrimaryKey then fill the recordset. Typed and
' string-form properties read and write the current row, and GetInfoData copies that row into an
' info object. AddNew, Insert, Alter and Delete validate an info object before passing it to the
' base class, and the Get*Command overrides supply INSERT, UPDATE and DELETE commands whose column
' order comes from CreateParameters.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _ConfigObrasGrupoDeEmpresa
	Inherits SqlClientEntity
	
	#Region "Where Clause"
	''' <summary>
	''' Each column property returns one cached WhereParameter, registered with the entity's Query
	''' on first access. Later accesses return that same object, so changing it alters one condition
	''' instead of adding another.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

        #Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties on WhereClause, every getter here builds a new
		''' WhereParameter and registers it. Each access therefore adds another condition, which is
		''' how two conditions on one column, such as a lower and an upper bound, are expressed.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property CodGrpEmp_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpEmp_coge, Parameters.CodGrpEmp_coge, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property adds
					' a condition to the entity's query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarAditivoContrato_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlarAditivoContrato_coge, Parameters.ControlarAditivoContrato_coge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProjecaoContrato_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ProjecaoContrato_coge, Parameters.ProjecaoContrato_coge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratosVincPlanejamento_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratosVincPlanejamento_coge, Parameters.ContratosVincPlanejamento_coge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OrdenarPlanejamentoPorItemServ_coge, Parameters.OrdenarPlanejamentoPorItemServ_coge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComposicaoEquipesAprovadas_coge() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ComposicaoEquipesAprovadas_coge, Parameters.ComposicaoEquipesAprovadas_coge, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause and reused; it holds only the back-reference to this
		''' clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Example: reading Where.CodGrpEmp_coge twice registers one condition, while reading
		''' Where.TearOff.CodGrpEmp_coge twice registers two.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_coge() As WhereParameter 
			Get
				If _CodGrpEmp_coge_W Is Nothing Then
					_CodGrpEmp_coge_W = TearOff.CodGrpEmp_coge
				End If
				Return _CodGrpEmp_coge_W
			End Get
		End Property

		Public ReadOnly Property ControlarAditivoContrato_coge() As WhereParameter 
			Get
				If _ControlarAditivoContrato_coge_W Is Nothing Then
					_ControlarAditivoContrato_coge_W = TearOff.ControlarAditivoContrato_coge
				End If
				Return _ControlarAditivoContrato_coge_W
			End Get
		End Property

		Public ReadOnly Property ProjecaoContrato_coge() As WhereParameter 
			Get
				If _ProjecaoContrato_coge_W Is Nothing Then
					_ProjecaoContrato_coge_W = TearOff.ProjecaoContrato_coge
				End If
				Return _ProjecaoContrato_coge_W
			End Get
		End Property

		Public ReadOnly Property ContratosVincPlanejamento_coge() As WhereParameter 
			Get
				If _ContratosVincPlanejamento_coge_W Is Nothing Then
					_ContratosVincPlanejamento_coge_W = TearOff.ContratosVincPlanejamento_coge
				End If
				Return _ContratosVincPlanejamento_coge_W
			End Get
		End Property

		Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As WhereParameter 
			Get
				If _OrdenarPlanejamentoPorItemServ_coge_W Is Nothing Then
					_OrdenarPlanejamentoPorItemServ_coge_W = TearOff.OrdenarPlanejamentoPorItemServ_coge
				End If
				Return _OrdenarPlanejamentoPorItemServ_coge_W
			End Get
		End Property

		Public ReadOnly Property ComposicaoEquipesAprovadas_coge() As WhereParameter 
			Get
				If _ComposicaoEquipesAprovadas_coge_W Is Nothing Then
					_ComposicaoEquipesAprovadas_coge_W = TearOff.ComposicaoEquipesAprovadas_coge
				End If
				Return _ComposicaoEquipesAprovadas_coge_W
			End Get
		End Property

		Private _CodGrpEmp_coge_W As WhereParameter = Nothing
		Private _ControlarAditivoContrato_coge_W As WhereParameter = Nothing
		Private _ProjecaoContrato_coge_W As WhereParameter = Nothing
		Private _ContratosVincPlanejamento_coge_W As WhereParameter = Nothing
		Private _OrdenarPlanejamentoPorItemServ_coge_W As WhereParameter = Nothing
		Private _ComposicaoEquipesAprovadas_coge_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves of the reset are needed. Clearing only the cached fields would leave the old
		''' conditions in the query. Flushing only the query would leave the cached properties
		''' returning parameters that are no longer registered, so values set on them would not
		''' reach the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodGrpEmp_coge_W = Nothing
			_ControlarAditivoContrato_coge_W = Nothing
			_ProjecaoContrato_coge_W = Nothing
			_ContratosVincPlanejamento_coge_W = Nothing
			_OrdenarPlanejamentoPorItemServ_coge_W = Nothing
			_ComposicaoEquipesAprovadas_coge_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Built on first access with this entity as owner, so every where condition goes to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
	Private _whereClause as WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Uses the same caching pattern as WhereClause, but builds AggregateParameter objects, which
	''' take no operand.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter builds and registers a new AggregateParameter, so every access adds one more
		''' aggregate to the query.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property CodGrpEmp_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpEmp_coge, Parameters.CodGrpEmp_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarAditivoContrato_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlarAditivoContrato_coge, Parameters.ControlarAditivoContrato_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ProjecaoContrato_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProjecaoContrato_coge, Parameters.ProjecaoContrato_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratosVincPlanejamento_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratosVincPlanejamento_coge, Parameters.ContratosVincPlanejamento_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OrdenarPlanejamentoPorItemServ_coge, Parameters.OrdenarPlanejamentoPorItemServ_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ComposicaoEquipesAprovadas_coge() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComposicaoEquipesAprovadas_coge, Parameters.ComposicaoEquipesAprovadas_coge)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read registers one AggregateParameter through the tear-off, and later reads
		''' return that same object until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_coge() As AggregateParameter 
			Get
				If _CodGrpEmp_coge_W Is Nothing Then
					_CodGrpEmp_coge_W = TearOff.CodGrpEmp_coge
				End If
				Return _CodGrpEmp_coge_W
			End Get
		End Property

		Public ReadOnly Property ControlarAditivoContrato_coge() As AggregateParameter 
			Get
				If _ControlarAditivoContrato_coge_W Is Nothing Then
					_ControlarAditivoContrato_coge_W = TearOff.ControlarAditivoContrato_coge
				End If
				Return _ControlarAditivoContrato_coge_W
			End Get
		End Property

		Public ReadOnly Property ProjecaoContrato_coge() As AggregateParameter 
			Get
				If _ProjecaoContrato_coge_W Is Nothing Then
					_ProjecaoContrato_coge_W = TearOff.ProjecaoContrato_coge
				End If
				Return _ProjecaoContrato_coge_W
			End Get
		End Property

		Public ReadOnly Property ContratosVincPlanejamento_coge() As AggregateParameter 
			Get
				If _ContratosVincPlanejamento_coge_W Is Nothing Then
					_ContratosVincPlanejamento_coge_W = TearOff.ContratosVincPlanejamento_coge
				End If
				Return _ContratosVincPlanejamento_coge_W
			End Get
		End Property

		Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As AggregateParameter 
			Get
				If _OrdenarPlanejamentoPorItemServ_coge_W Is Nothing Then
					_OrdenarPlanejamentoPorItemServ_coge_W = TearOff.OrdenarPlanejamentoPorItemServ_coge
				End If
				Return _OrdenarPlanejamentoPorItemServ_coge_W
			End Get
		End Property

		Public ReadOnly Property ComposicaoEquipesAprovadas_coge() As AggregateParameter 
			Get
				If _ComposicaoEquipesAprovadas_coge_W Is Nothing Then
					_ComposicaoEquipesAprovadas_coge_W = TearOff.ComposicaoEquipesAprovadas_coge
				End If
				Return _ComposicaoEquipesAprovadas_coge_W
			End Get
		End Property

		Private _CodGrpEmp_coge_W As AggregateParameter = Nothing
		Private _ControlarAditivoContrato_coge_W As AggregateParameter = Nothing
		Private _ProjecaoContrato_coge_W As AggregateParameter = Nothing
		Private _ContratosVincPlanejamento_coge_W As AggregateParameter = Nothing
		Private _OrdenarPlanejamentoPorItemServ_coge_W As AggregateParameter = Nothing
		Private _ComposicaoEquipesAprovadas_coge_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached fields and flushes the query's aggregates together, for the same
		''' reason as WhereClauseReset: neither half alone leaves the cache and the query in
		''' agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodGrpEmp_coge_W = Nothing
		_ControlarAditivoContrato_coge_W = Nothing
		_ProjecaoContrato_coge_W = Nothing
		_ContratosVincPlanejamento_coge_W = Nothing
		_OrdenarPlanejamentoPorItemServ_coge_W = Nothing
		_ComposicaoEquipesAprovadas_coge_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity as BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

	''' <summary>
	''' Lazy, and bound to this entity's Query in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause as AggregateClause = Nothing
	#End Region	

	#Region "Or Where Clause"

	''' <summary>
	''' Wraps a JoinParameter held by the Joins list, so conditions added here live on that
	''' JoinParameter and outlive this wrapper. The cached _J fields are only shortcuts into its
	''' JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		#Region "JoinParameter TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these getters look up the column name in
		''' JoinConditions first and reuse an existing entry. Repeated access therefore never adds a
		''' second condition for the same column.
		''' </summary>
		<ComVisible(false)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property CodGrpEmp_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodGrpEmp_coge") Then
						where = _clause.JoinConditions("CodGrpEmp_coge") 
					Else
						' The key is the bare column name, and the last argument is the same
						' literal that the constructor assigns to QuerySource.
						where = New JoinCondition("CodGrpEmp_coge", Parameters.CodGrpEmp_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarAditivoContrato_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ControlarAditivoContrato_coge") Then
						where = _clause.JoinConditions("ControlarAditivoContrato_coge") 
					Else
						where = New JoinCondition("ControlarAditivoContrato_coge", Parameters.ControlarAditivoContrato_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProjecaoContrato_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ProjecaoContrato_coge") Then
						where = _clause.JoinConditions("ProjecaoContrato_coge") 
					Else
						where = New JoinCondition("ProjecaoContrato_coge", Parameters.ProjecaoContrato_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ContratosVincPlanejamento_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ContratosVincPlanejamento_coge") Then
						where = _clause.JoinConditions("ContratosVincPlanejamento_coge") 
					Else
						where = New JoinCondition("ContratosVincPlanejamento_coge", Parameters.ContratosVincPlanejamento_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("OrdenarPlanejamentoPorItemServ_coge") Then
						where = _clause.JoinConditions("OrdenarPlanejamentoPorItemServ_coge") 
					Else
						where = New JoinCondition("OrdenarPlanejamentoPorItemServ_coge", Parameters.OrdenarPlanejamentoPorItemServ_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ComposicaoEquipesAprovadas_coge() As JoinCondition
				Get
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey("ComposicaoEquipesAprovadas_coge") Then
						where = _clause.JoinConditions("ComposicaoEquipesAprovadas_coge") 
					Else
						where = New JoinCondition("ComposicaoEquipesAprovadas_coge", Parameters.ComposicaoEquipesAprovadas_coge, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigObrasGrupoDeEmpresa")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
			
		End Sub

		''' <summary>
		''' The tear-off is bound to the JoinParameter rather than to this wrapper, so any
		''' JoinClause around the same JoinParameter reaches the same conditions.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter	
			Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If
					Return _tearOff
				End Get
		End Property
		
		Public Sub AddResultColumn (ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		
		''' <summary>
		''' Clears the dictionary and the cached fields together. If only the dictionary were
		''' cleared, the column properties would keep returning conditions that are no longer in it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodGrpEmp_coge_J = Nothing
			_ControlarAditivoContrato_coge_J = Nothing
			_ProjecaoContrato_coge_J = Nothing
			_ContratosVincPlanejamento_coge_J = Nothing
			_OrdenarPlanejamentoPorItemServ_coge_J = Nothing
			_ComposicaoEquipesAprovadas_coge_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim CurrentColumnName as String
			
			If FromJoinClause Is Nothing then
				CurrentColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				CurrentColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			Dim objCondicao As JoinCondition
			' When the key already exists, the stored condition is returned unchanged and the
			' Operand argument is ignored, so the first call for a column decides its operator.
			If _joinparameter.JoinConditions.ContainsKey(CurrentColumnName) Then
				objCondicao = _joinparameter.JoinConditions(CurrentColumnName)
			Else
				objCondicao = New JoinCondition(CurrentColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(objCondicao)
			End If
			Return objCondicao
		End Function
	
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	
		''' <summary>
		''' Caches the tear-off's result. The tear-off already reuses dictionary entries, so this
		''' only saves the lookup, and ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property CodGrpEmp_coge () As JoinCondition 
				Get
					If _CodGrpEmp_coge_J Is Nothing Then
						_CodGrpEmp_coge_J = TearOff.CodGrpEmp_coge
					End If
					Return _CodGrpEmp_coge_J
				
				End Get
		End Property

		Public ReadOnly Property ControlarAditivoContrato_coge () As JoinCondition 
				Get
					If _ControlarAditivoContrato_coge_J Is Nothing Then
						_ControlarAditivoContrato_coge_J = TearOff.ControlarAditivoContrato_coge
					End If
					Return _ControlarAditivoContrato_coge_J
				
				End Get
		End Property

		Public ReadOnly Property ProjecaoContrato_coge () As JoinCondition 
				Get
					If _ProjecaoContrato_coge_J Is Nothing Then
						_ProjecaoContrato_coge_J = TearOff.ProjecaoContrato_coge
					End If
					Return _ProjecaoContrato_coge_J
				
				End Get
		End Property

		Public ReadOnly Property ContratosVincPlanejamento_coge () As JoinCondition 
				Get
					If _ContratosVincPlanejamento_coge_J Is Nothing Then
						_ContratosVincPlanejamento_coge_J = TearOff.ContratosVincPlanejamento_coge
					End If
					Return _ContratosVincPlanejamento_coge_J
				
				End Get
		End Property

		Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge () As JoinCondition 
				Get
					If _OrdenarPlanejamentoPorItemServ_coge_J Is Nothing Then
						_OrdenarPlanejamentoPorItemServ_coge_J = TearOff.OrdenarPlanejamentoPorItemServ_coge
					End If
					Return _OrdenarPlanejamentoPorItemServ_coge_J
				
				End Get
		End Property

		Public ReadOnly Property ComposicaoEquipesAprovadas_coge () As JoinCondition 
				Get
					If _ComposicaoEquipesAprovadas_coge_J Is Nothing Then
						_ComposicaoEquipesAprovadas_coge_J = TearOff.ComposicaoEquipesAprovadas_coge
					End If
					Return _ComposicaoEquipesAprovadas_coge_J
				
				End Get
		End Property

		Private _CodGrpEmp_coge_J As JoinCondition = Nothing
		Private _ControlarAditivoContrato_coge_J As JoinCondition = Nothing
		Private _ProjecaoContrato_coge_J As JoinCondition = Nothing
		Private _ContratosVincPlanejamento_coge_J As JoinCondition = Nothing
		Private _OrdenarPlanejamentoPorItemServ_coge_J As JoinCondition = Nothing
		Private _ComposicaoEquipesAprovadas_coge_J As JoinCondition = Nothing

		End Class

	''' <summary>
	''' Shadows the base indexer so callers get a JoinClause wrapper instead of the raw
	''' JoinParameter.
	''' </summary>
	<ComVisible(false)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
	 
		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause. The conditions are
		''' shared between lookups, but cached column properties from an earlier wrapper are not. An
		''' unknown alias yields Nothing rather than an exception, so callers must check before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property
	End Class
#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing for the parameter list because the statement has no placeholders; the result
	''' is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The parameter declaration text from CriaDeclaracaoParametros comes first, then the SELECT.
	''' wherePrimaryKey is still empty when it is first concatenated, so it adds nothing there; the
	''' key condition from GetWherePrimaryKey is appended only in the final call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodGrpEmp_coge As String) As Boolean
		Dim params As New ListDictionary
		Dim wherePrimaryKey As String = ""

		params.Add(Parameters.CodGrpEmp_coge, CodGrpEmp_coge)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & wherePrimaryKey, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The append order fixes the INSERT column list, its positional ? placeholders and the
	''' parameter order GetSQLUpdate receives. All six columns are appended, key first.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.CodGrpEmp_coge)
		cmd.Parameters.Append(Parameters.ControlarAditivoContrato_coge)
		cmd.Parameters.Append(Parameters.ProjecaoContrato_coge)
		cmd.Parameters.Append(Parameters.ContratosVincPlanejamento_coge)
		cmd.Parameters.Append(Parameters.OrdenarPlanejamentoPorItemServ_coge)
		cmd.Parameters.Append(Parameters.ComposicaoEquipesAprovadas_coge)

	End Sub
	
	''' <summary>
	''' Builds the column list and the placeholder list from the same parameter loop, so column
	''' names and ? positions always line up.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command 
	           
		Dim cmd as Command = New Command
		Dim sp1 as New StringBuilder
		Dim sp2 as New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		For each param as Parameter in cmd.Parameters
			sp1.Append("[")
			sp1.Append(param.Name.Replace("@", ""))
			sp1.Append("],")
			sp2.Append("?,")
		Next 
		
		' ToString(0, Length - 1) drops the trailing comma. With the six parameters, VALUES gets
		' ?,?,?,?,?,? and the column list runs from [CodGrpEmp_coge] to
		' [ComposicaoEquipesAprovadas_coge]. With no parameters, Length - 1 would be -1 and
		' ToString would throw, so CreateParameters must append at least one.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
		QuerySource, sp1.ToString(0,sp1.Length - 1), sp2.ToString(0,sp2.Length - 1))
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Appends every column, key included, and lets the base GetSQLUpdate build the statement text
	''' from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd as Command = New Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		CreateParameters(cmd)
	
			cmd.CommandText = GetSQLUpdate( cmd.Parameters)
	

		Return cmd
	
	End Function
	
	''' <summary>
	''' Only the key parameter is appended, so the statement consists of its declaration text plus
	''' the WHERE from GetWherePrimaryKey; the other columns play no part in a delete.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim sp1 as New StringBuilder

		Dim cmd as Command = New Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		cmd.Parameters.Append(Parameters.CodGrpEmp_coge)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey
		
		
		Return cmd
	
	End Function

	''' <summary>
	''' Dim pk(0) gives a one-element array because VB array bounds are upper bounds; a key of n
	''' columns would need pk(n - 1) and one assignment per column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
	    Dim pk(0) as String
		pk(0) = ColumnNames.CodGrpEmp_coge
		Return pk		
	
	End Function
	
	''' <summary>
	''' Positions the cursor by walking from the first row. Index 0 or below stays on the first row.
	''' Index 2 moves twice, to the third row. With RowCount 3 and Index 5, the cursor makes two
	''' moves and ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' RowCount 0 with Index 0 also lands here: Rewind runs and the loop 0 To -2 does not
		' execute.
		If Index >= RowCount Then
			Rewind()
		
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next
		
		
		ElseIf Index <= 0 Then
			Rewind()
		
		Else
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next
		End If
        
	End Sub	
	
	#Region "Joins Proxy"
	
	Private _joins As JoinsProxy = Nothing 
	
	''' <summary>
	''' SetJoins is called only when the proxy is first created, so the Query keeps this one list
	''' object for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is Nothing Then
			_joins = New JoinsProxy()
			Query.SetJoins (_joins)
		End If
		Return _joins
	End Get
	End Property

	#End Region

	''' <summary>
	''' Shared validation step for AddNew, Insert and Alter; it consists of the not-null check.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)
		Try

			ValidaDadosNotNull(objConfigObrasGrupoDeEmpresaInfo)

		Catch ex As Exception
			' Throw without an argument rethrows the caught exception with its original stack
			' trace.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodGrpEmp_coge As String)
		Try

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the names of missing required fields into a comma-terminated list and throws once
	''' with all of them. Only CodGrpEmp_coge is checked, so a missing key produces the list
	''' CodGrpEmp_coge, with its trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)

		Dim ListaCampoNull As String = ""

		Try
			 

			If objConfigObrasGrupoDeEmpresaInfo.CodGrpEmp_coge Is Nothing Then
				ListaCampoNull += "CodGrpEmp_coge,"
			End If

			If ListaCampoNull <> "" Then
				Throw New ExceptionValoresInvalidos("", ListaCampoNull)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#Region "Insert"
	''' <summary>
	''' With rows loaded, this searches for the key first. If the key is found, the cursor stays on
	''' that row and its values are overwritten instead of a duplicate being added. With no rows
	''' loaded, the search is skipped and a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)

		Try

			ValidaDados(objConfigObrasGrupoDeEmpresaInfo)

			IF Me.RowCount <> 0  THEN
				MyBase.FindByPrimaryKey(objConfigObrasGrupoDeEmpresaInfo)
					If Me.DefaultView.EOF THEN
						MyBase.AddNew
					END IF
			ELSE
				MyBase.AddNew
			END IF
  
			CodGrpEmp_coge = objConfigObrasGrupoDeEmpresaInfo.CodGrpEmp_coge
			ControlarAditivoContrato_coge = objConfigObrasGrupoDeEmpresaInfo.ControlarAditivoContrato_coge
			ProjecaoContrato_coge = objConfigObrasGrupoDeEmpresaInfo.ProjecaoContrato_coge

			' ContratosVincPlanejamento_coge is the only column copied with null handling,
			' matching GetInfoData, which also skips it when null.
			If objConfigObrasGrupoDeEmpresaInfo.IsColumnNull( objConfigObrasGrupoDeEmpresaInfo.ColumnNames().ContratosVincPlanejamento_coge ) then
					Me.SetColumnNull( objConfigObrasGrupoDeEmpresaInfo.ColumnNames().ContratosVincPlanejamento_coge )
			Else		
				ContratosVincPlanejamento_coge = objConfigObrasGrupoDeEmpresaInfo.ContratosVincPlanejamento_coge
			End IF

			OrdenarPlanejamentoPorItemServ_coge = objConfigObrasGrupoDeEmpresaInfo.OrdenarPlanejamentoPorItemServ_coge
			ComposicaoEquipesAprovadas_coge = objConfigObrasGrupoDeEmpresaInfo.ComposicaoEquipesAprovadas_coge

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Validation runs before MyBase.Insert, so an info without a key is rejected with
	''' ExceptionValoresInvalidos before any base work starts.
	''' </summary>
	Public Sub Insert(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)

		Try

			ValidaDados(objConfigObrasGrupoDeEmpresaInfo)

			MyBase.Insert(objConfigObrasGrupoDeEmpresaInfo)
 
		Catch ex As Exception
			Throw
		End Try

	End Sub
	#End Region

	#Region "Update"

	''' <summary>
	''' Follows the same order as Insert: validate, then hand the info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)

		Try

			ValidaDados(objConfigObrasGrupoDeEmpresaInfo)

			MyBase.Alter(objConfigObrasGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region
	
	#Region "Delete"

	''' <summary>
	''' Builds an info carrying only the key and defers to the info overload, which repeats the
	''' ValidaDELETE check.
	''' </summary>
	Public Sub Delete(ByVal CodGrpEmp_coge As String)

		Try

			ValidaDELETE(CodGrpEmp_coge)

			Dim objConfigObrasGrupoDeEmpresaInfo As New ConfigObrasGrupoDeEmpresaInfo

			objConfigObrasGrupoDeEmpresaInfo.CodGrpEmp_coge = CodGrpEmp_coge

			Delete(objConfigObrasGrupoDeEmpresaInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' After the base delete, the matching row is also removed from the loaded recordset so the
	''' in-memory data matches. The position and filter are saved first because the key search moves
	''' the cursor, and they are restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objConfigObrasGrupoDeEmpresaInfo As ConfigObrasGrupoDeEmpresaInfo)

		Dim objConfigObrasGrupoDeEmpresa As New ConfigObrasGrupoDeEmpresa

		Try

			ValidaDELETE(objConfigObrasGrupoDeEmpresaInfo.CodGrpEmp_coge)

			MyBase.Delete(objConfigObrasGrupoDeEmpresaInfo)

			IF Me.RowCount <> 0  THEN
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh info carrying only the key is used for the search, so only the key
				' decides which loaded row is dropped.
				Dim objConfigObrasGrupoDeEmpresaInfo2 As New ConfigObrasGrupoDeEmpresaInfo
				
				objConfigObrasGrupoDeEmpresaInfo2.CodGrpEmp_coge = objConfigObrasGrupoDeEmpresaInfo.CodGrpEmp_coge
				MyBase.FindByPrimaryKey(objConfigObrasGrupoDeEmpresaInfo2)
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and AcceptChanges to the row the
					' search found.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			END IF

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region
	
	''' <summary>
	''' Returns an info filled from the current row. When the cursor is before the first row or
	''' after the last, including on an empty recordset, it returns a new info with default values,
	''' so callers that must tell these cases apart should check the cursor themselves.
	''' </summary>
	Public Function GetInfoData() As ConfigObrasGrupoDeEmpresaInfo

		Dim info as New ConfigObrasGrupoDeEmpresaInfo
		
		if Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
	
			info.CodGrpEmp_coge = CodGrpEmp_coge
	        
			info.ControlarAditivoContrato_coge = ControlarAditivoContrato_coge
	        
			info.ProjecaoContrato_coge = ProjecaoContrato_coge
	        
			' A NULL ContratosVincPlanejamento_coge leaves the info's own default instead of being
			' read through the Byte getter.
			If Not Me.IsColumnNull("ContratosVincPlanejamento_coge") Then
				info.ContratosVincPlanejamento_coge = ContratosVincPlanejamento_coge
			End If

			info.OrdenarPlanejamentoPorItemServ_coge = OrdenarPlanejamentoPorItemServ_coge
	        
			info.ComposicaoEquipesAprovadas_coge = ComposicaoEquipesAprovadas_coge
	    End If
		Return info
	
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access instead of returning a stored
	''' object, so each command that appends one gets the result of its own call. The names carry an
	''' @ prefix, which the insert builder and AddJoinCondition strip to get column names.
	''' </summary>
	<ComVisible(False)> Public class Parameters 
		
		Public Shared ReadOnly Property CodGrpEmp_coge() As UAUADODB.Parameter
			Get
				' The key is VarChar with size 30; the other columns are TinyInt with size 0,
				' matching the Byte properties further down.
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrpEmp_coge", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property ControlarAditivoContrato_coge() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ControlarAditivoContrato_coge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ProjecaoContrato_coge() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ProjecaoContrato_coge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ContratosVincPlanejamento_coge() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContratosVincPlanejamento_coge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property OrdenarPlanejamentoPorItemServ_coge() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@OrdenarPlanejamentoPorItemServ_coge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ComposicaoEquipesAprovadas_coge() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComposicaoEquipesAprovadas_coge", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Constants equal to the database column names, used to build where and aggregate parameters
	''' and the primary-key list; a column rename must change both this class and Parameters.
	''' </summary>
	<ComVisible(false)> Public class ColumnNames
		
		Public Const CodGrpEmp_coge As String = "CodGrpEmp_coge"
		Public Const ControlarAditivoContrato_coge As String = "ControlarAditivoContrato_coge"
		Public Const ProjecaoContrato_coge As String = "ProjecaoContrato_coge"
		Public Const ContratosVincPlanejamento_coge As String = "ContratosVincPlanejamento_coge"
		Public Const OrdenarPlanejamentoPorItemServ_coge As String = "OrdenarPlanejamentoPorItemServ_coge"
		Public Const ComposicaoEquipesAprovadas_coge As String = "ComposicaoEquipesAprovadas_coge"
	End Class	
	#End Region	

	#Region "String Properties"

    ''' <summary>
    ''' The s_ properties map NULL to an empty string and back: reading a NULL column gives an empty
    ''' string, and assigning an empty string sets the column to NULL. An actual empty string
    ''' therefore cannot be stored through s_CodGrpEmp_coge; it becomes NULL.
    ''' </summary>
    Public Overridable Property s_CodGrpEmp_coge() As String
        Get
            If Me.IsColumnNull("CodGrpEmp_coge") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(fields.CodGrpEmp_coge, "CodGrpEmp_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodGrpEmp_coge")
            Else
                Me.CodGrpEmp_coge = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' GetByteAsString and SetByteAsString convert between the tinyint value and its text. Example:
    ''' assigning "" makes the column NULL, and reading it back yields "".
    ''' </summary>
    Public Overridable Property s_ControlarAditivoContrato_coge() As String
        Get
            If Me.IsColumnNull("ControlarAditivoContrato_coge") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.ControlarAditivoContrato_coge, "ControlarAditivoContrato_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ControlarAditivoContrato_coge")
            Else
                Me.ControlarAditivoContrato_coge = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ProjecaoContrato_coge() As String
        Get
            If Me.IsColumnNull("ProjecaoContrato_coge") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.ProjecaoContrato_coge, "ProjecaoContrato_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ProjecaoContrato_coge")
            Else
                Me.ProjecaoContrato_coge = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContratosVincPlanejamento_coge() As String
        Get
            If Me.IsColumnNull("ContratosVincPlanejamento_coge") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.ContratosVincPlanejamento_coge, "ContratosVincPlanejamento_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ContratosVincPlanejamento_coge")
            Else
                Me.ContratosVincPlanejamento_coge = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_OrdenarPlanejamentoPorItemServ_coge() As String
        Get
            If Me.IsColumnNull("OrdenarPlanejamentoPorItemServ_coge") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.OrdenarPlanejamentoPorItemServ_coge, "OrdenarPlanejamentoPorItemServ_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("OrdenarPlanejamentoPorItemServ_coge")
            Else
                Me.OrdenarPlanejamentoPorItemServ_coge = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ComposicaoEquipesAprovadas_coge() As String
        Get
            If Me.IsColumnNull("ComposicaoEquipesAprovadas_coge") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(MyBase.GetField(fields.ComposicaoEquipesAprovadas_coge, "ComposicaoEquipesAprovadas_coge"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ComposicaoEquipesAprovadas_coge")
            Else
                Me.ComposicaoEquipesAprovadas_coge = Me.SetByteAsString(value)
            End If
        End Set
    End Property


	#End Region  

	''' <summary>
	''' The typed properties read and write the current row through GetField, passing both the
	''' MyFields slot and the column name string; the two arguments must name the same column.
	''' </summary>
	Public Overridable Property CodGrpEmp_coge As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodGrpEmp_coge, "CodGrpEmp_coge"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodGrpEmp_coge, "CodGrpEmp_coge"), Value)
        End Set
    End Property

	''' <summary>
	''' Byte matches the TinyInt parameter type, so the range is 0 to 255.
	''' </summary>
	Public Overridable Property ControlarAditivoContrato_coge As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ControlarAditivoContrato_coge, "ControlarAditivoContrato_coge"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ControlarAditivoContrato_coge, "ControlarAditivoContrato_coge"), Value)
        End Set
    End Property

	Public Overridable Property ProjecaoContrato_coge As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ProjecaoContrato_coge, "ProjecaoContrato_coge"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ProjecaoContrato_coge, "ProjecaoContrato_coge"), Value)
        End Set
    End Property

	Public Overridable Property ContratosVincPlanejamento_coge As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ContratosVincPlanejamento_coge, "ContratosVincPlanejamento_coge"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ContratosVincPlanejamento_coge, "ContratosVincPlanejamento_coge"), Value)
        End Set
    End Property

	Public Overridable Property OrdenarPlanejamentoPorItemServ_coge As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.OrdenarPlanejamentoPorItemServ_coge, "OrdenarPlanejamentoPorItemServ_coge"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.OrdenarPlanejamentoPorItemServ_coge, "OrdenarPlanejamentoPorItemServ_coge"), Value)
        End Set
    End Property

	Public Overridable Property ComposicaoEquipesAprovadas_coge As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ComposicaoEquipesAprovadas_coge, "ComposicaoEquipesAprovadas_coge"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ComposicaoEquipesAprovadas_coge, "ComposicaoEquipesAprovadas_coge"), Value)
        End Set
    End Property

	Private _COMColumnNames As ConfigObrasGrupoDeEmpresaColumnNames = Nothing
	''' <summary>
	''' Created on first call and reused. The nested ColumnNames class is ComVisible(False) and
	''' holds only constants, so COM clients read the column names through this ComClass wrapper
	''' instead.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigObrasGrupoDeEmpresaColumnNames
		If _COMColumnNames Is Nothing Then
			_COMColumnNames = New ConfigObrasGrupoDeEmpresaColumnNames()
		End If
		Return _COMColumnNames
	End Function		

	#Region "ConfigObrasGrupoDeEmpresaColumnNames Class"
	<ComClass()> _
	Public Class ConfigObrasGrupoDeEmpresaColumnNames 
		
		Public ReadOnly Property CodGrpEmp_coge As String 
		Get
			Return ColumnNames.CodGrpEmp_coge
		End Get
		End Property
	
		Public ReadOnly Property ControlarAditivoContrato_coge As String 
		Get
			Return ColumnNames.ControlarAditivoContrato_coge
		End Get
		End Property
	
		Public ReadOnly Property ProjecaoContrato_coge As String 
		Get
			Return ColumnNames.ProjecaoContrato_coge
		End Get
		End Property
	
		Public ReadOnly Property ContratosVincPlanejamento_coge As String 
		Get
			Return ColumnNames.ContratosVincPlanejamento_coge
		End Get
		End Property
	
		Public ReadOnly Property OrdenarPlanejamentoPorItemServ_coge As String 
		Get
			Return ColumnNames.OrdenarPlanejamentoPorItemServ_coge
		End Get
		End Property
	
		Public ReadOnly Property ComposicaoEquipesAprovadas_coge As String 
		Get
			Return ColumnNames.ComposicaoEquipesAprovadas_coge
		End Get
		End Property
	    
	End Class

	#End Region

	''' <summary>
	''' Holds one Field slot per column, passed to GetField by the typed and string properties; none
	''' of the slots are assigned in this class.
	''' </summary>
	Private Class MyFields
	
	Public Property CodGrpEmp_coge As Field 
	
	Public Property ControlarAditivoContrato_coge As Field 
	
	Public Property ProjecaoContrato_coge As Field 
	
	Public Property ContratosVincPlanejamento_coge As Field 
	
	Public Property OrdenarPlanejamentoPorItemServ_coge As Field 
	
	Public Property ComposicaoEquipesAprovadas_coge As Field 
	
	End Class


	Private fields As New MyFields()

	''' <summary>
	''' QuerySource names the table for every statement built here and is the same literal the join
	''' tear-offs pass to JoinCondition.
	''' </summary>
	Public Sub New()	
       Me.QuerySource = "ConfigObrasGrupoDeEmpresa" 
	End Sub	

End Class
