' Builds the filter, aggregate and join conditions that queries on VendasConfigRecebiveis are made
' of. WhereClause and AggregateClause each wrap a BusinessEntity and write into its Query, while
' JoinClause wraps one JoinParameter and writes into that parameter's JoinConditions. In all
' three, a tear-off object makes the condition for a column, and the outer property keeps the
' first one it gets. The reset methods clear those kept values and empty the matching query list,
' so they are meant to be called between queries. JoinsProxy turns an alias registered with the
' query into a JoinClause that callers can add join conditions to.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Imports System.Data.SqlClient
Partial Public Class _VendasConfigRecebiveis

	''' <summary>
	''' Where builder for this table. Each column property returns one cached WhereParameter, so
	''' reading it twice targets the same condition instead of adding a second one.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' Only stores the entity. A Nothing entity is not caught here and fails only on the first
		''' column read, when _entity.Query is reached.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause and shared by all the column properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created lazily on first use, so a clause that is only reset never makes a
				' tear-off.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End if
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Not cached. Every property read creates a new equality condition and adds it to the
		''' entity's query under QuerySource. Reading NumVen_vcr here twice therefore adds two
		''' separate conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps the clause rather than the entity, and reaches the entity through
			''' the clause's private _entity field, which a nested class may read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

				Public ReadOnly Property Empresa_vcr() As WhereParameter

					Get
						' The condition is registered with the query as soon as the property
						' is read, before the caller sets any value on it.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vcr, Parameters.Empresa_vcr, WhereParameter.Operand.Equal)
						' The target list is the one chosen by the entity's QuerySource, so the
						' same property can feed different lists depending on that entity's state
						' at the moment of the read.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				''' <summary>
				''' Same shape as Empresa_vcr: the column name and the parameter come in pairs from
				''' ColumnNames and Parameters, and the operand is always Equal when the condition
				''' is created.
				''' </summary>
				Public ReadOnly Property Obra_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vcr, Parameters.Obra_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				''' <summary>
				''' For example, reading TearOff.NumVen_vcr and then WhereClause.NumVen_vcr for the
				''' first time leaves two NumVen_vcr conditions in the query. The outer property
				''' does not see the tear-off read and registers its own.
				''' </summary>
				Public ReadOnly Property NumVen_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_vcr, Parameters.NumVen_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				''' <summary>
				''' The optional columns below follow the same pattern as the key columns. None of
				''' them is cached at this level.
				''' </summary>
				Public ReadOnly Property TipoContrato_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoContrato_vcr, Parameters.TipoContrato_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				Public ReadOnly Property TipoAmortizacao_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAmortizacao_vcr, Parameters.TipoAmortizacao_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				Public ReadOnly Property IndicePreObra_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicePreObra_vcr, Parameters.IndicePreObra_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				Public ReadOnly Property IndicePosObra_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.IndicePosObra_vcr, Parameters.IndicePosObra_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				''' <summary>
				''' A new WhereParameter is built even when the query already holds an equal
				''' condition on JurosAnual_vcr.
				''' </summary>
				Public ReadOnly Property JurosAnual_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.JurosAnual_vcr, Parameters.JurosAnual_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property
				Public ReadOnly Property AplicacaoJuros_vcr() As WhereParameter

					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.AplicacaoJuros_vcr, Parameters.AplicacaoJuros_vcr, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get

				End Property


			''' <summary>
			''' Set only in the constructor and never changed, so a tear-off always writes to the
			''' clause that created it.
			''' </summary>
			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' The first read delegates to TearOff and keeps the result. Later reads return that
		''' same registered parameter.
		''' </summary>
		Public ReadOnly Property Empresa_vcr() As WhereParameter 
			Get
				' The check is on Nothing, so the tear-off is called only while the field is
				' empty. After WhereClauseReset, the next read registers a new condition in the
				' flushed query.
				If _Empresa_vcr_W Is Nothing Then
					_Empresa_vcr_W = TearOff.Empresa_vcr
				End If
				Return _Empresa_vcr_W
			End Get
		End Property
		''' <summary>
		''' Same caching as Empresa_vcr. Each of the nine outer properties owns its own field, so
		''' reading one column never registers another.
		''' </summary>
		Public ReadOnly Property Obra_vcr() As WhereParameter 
			Get
				If _Obra_vcr_W Is Nothing Then
					_Obra_vcr_W = TearOff.Obra_vcr
				End If
				Return _Obra_vcr_W
			End Get
		End Property
		Public ReadOnly Property NumVen_vcr() As WhereParameter 
			Get
				If _NumVen_vcr_W Is Nothing Then
					_NumVen_vcr_W = TearOff.NumVen_vcr
				End If
				Return _NumVen_vcr_W
			End Get
		End Property
		Public ReadOnly Property TipoContrato_vcr() As WhereParameter 
			Get
				If _TipoContrato_vcr_W Is Nothing Then
					_TipoContrato_vcr_W = TearOff.TipoContrato_vcr
				End If
				Return _TipoContrato_vcr_W
			End Get
		End Property
		Public ReadOnly Property TipoAmortizacao_vcr() As WhereParameter 
			Get
				If _TipoAmortizacao_vcr_W Is Nothing Then
					_TipoAmortizacao_vcr_W = TearOff.TipoAmortizacao_vcr
				End If
				Return _TipoAmortizacao_vcr_W
			End Get
		End Property
		Public ReadOnly Property IndicePreObra_vcr() As WhereParameter 
			Get
				If _IndicePreObra_vcr_W Is Nothing Then
					_IndicePreObra_vcr_W = TearOff.IndicePreObra_vcr
				End If
				Return _IndicePreObra_vcr_W
			End Get
		End Property
		Public ReadOnly Property IndicePosObra_vcr() As WhereParameter 
			Get
				If _IndicePosObra_vcr_W Is Nothing Then
					_IndicePosObra_vcr_W = TearOff.IndicePosObra_vcr
				End If
				Return _IndicePosObra_vcr_W
			End Get
		End Property
		Public ReadOnly Property JurosAnual_vcr() As WhereParameter 
			Get
				If _JurosAnual_vcr_W Is Nothing Then
					_JurosAnual_vcr_W = TearOff.JurosAnual_vcr
				End If
				Return _JurosAnual_vcr_W
			End Get
		End Property
		Public ReadOnly Property AplicacaoJuros_vcr() As WhereParameter 
			Get
				If _AplicacaoJuros_vcr_W Is Nothing Then
					_AplicacaoJuros_vcr_W = TearOff.AplicacaoJuros_vcr
				End If
				Return _AplicacaoJuros_vcr_W
			End Get
		End Property

		''' <summary>
		''' Nothing here means that column has not been read since construction or since the last
		''' WhereClauseReset. It does not mean the query has no condition on it, because tear-off
		''' reads bypass these fields.
		''' </summary>
		Private _Empresa_vcr_W As WhereParameter = Nothing
		Private _Obra_vcr_W As WhereParameter = Nothing
		Private _NumVen_vcr_W As WhereParameter = Nothing
		Private _TipoContrato_vcr_W As WhereParameter = Nothing
		Private _TipoAmortizacao_vcr_W As WhereParameter = Nothing
		Private _IndicePreObra_vcr_W As WhereParameter = Nothing
		Private _IndicePosObra_vcr_W As WhereParameter = Nothing
		Private _JurosAnual_vcr_W As WhereParameter = Nothing
		Private _AplicacaoJuros_vcr_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from the query; the two steps go
		''' together. A cached parameter kept after the flush would no longer belong to the
		''' query, so setting it would filter nothing.
		''' </summary>
		Public Sub WhereClauseReset()

		' All nine fields are cleared. If a column is added, its field must be cleared here as
		' well, or it would go on returning a parameter the query no longer holds.
		_Empresa_vcr_W = Nothing
		_Obra_vcr_W = Nothing
		_NumVen_vcr_W = Nothing
		_TipoContrato_vcr_W = Nothing
		_TipoAmortizacao_vcr_W = Nothing
		_IndicePreObra_vcr_W = Nothing
		_IndicePosObra_vcr_W = Nothing
		_JurosAnual_vcr_W = Nothing
		_AplicacaoJuros_vcr_W = Nothing
			' Flushes only the where list. The aggregate list is untouched, so
			' AggregateClauseReset is needed for that side.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		''' <summary>
		''' The tear-off is not reset. It holds no per-column state, so the same instance stays
		''' usable after a flush.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	End Class


	''' <summary>
	''' Aggregate builder with the same cache-and-tear-off layout as WhereClause. Its parameters
	''' go to the query's aggregate list without the table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' As in WhereClause, the entity is only stored. Every aggregate read goes through
		''' _entity.Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Lazy like WhereClause.TearOff, and also never cleared by AggregateClauseReset.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every read adds a new AggregateParameter to the query. The outer properties cache
		''' the first one.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause reference gives access to the private _entity field, which is the only
			''' state the tear-off uses.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Empresa_vcr() As AggregateParameter
			Get
				' Unlike the where builder, no operand is passed. The parameter holds only the
				' column name and its Parameters entry.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vcr, Parameters.Empresa_vcr)
				' No QuerySource is passed, so where the aggregate goes does not depend on the
				' entity's current QuerySource.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vcr, Parameters.Obra_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVen_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_vcr, Parameters.NumVen_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Each optional column gets an aggregate parameter built the same way as the key columns.
		''' </summary>
		Public ReadOnly Property TipoContrato_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoContrato_vcr, Parameters.TipoContrato_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoAmortizacao_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAmortizacao_vcr, Parameters.TipoAmortizacao_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndicePreObra_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicePreObra_vcr, Parameters.IndicePreObra_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IndicePosObra_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndicePosObra_vcr, Parameters.IndicePosObra_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property JurosAnual_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.JurosAnual_vcr, Parameters.JurosAnual_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		''' <summary>
		''' A second read adds a second AggregateParameter for AplicacaoJuros_vcr. Only the outer
		''' property prevents that.
		''' </summary>
		Public ReadOnly Property AplicacaoJuros_vcr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AplicacaoJuros_vcr, Parameters.AplicacaoJuros_vcr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			''' <summary>
			''' Assigned once in the constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property Empresa_vcr() As AggregateParameter 
			Get
				' For example, reading Empresa_vcr on the AggregateClause three times adds one
				' AggregateParameter and returns it three times.
				If _Empresa_vcr_W Is Nothing Then
					_Empresa_vcr_W = TearOff.Empresa_vcr
				End If
				Return _Empresa_vcr_W
			End Get
		End Property
		Public ReadOnly Property Obra_vcr() As AggregateParameter 
			Get
				If _Obra_vcr_W Is Nothing Then
					_Obra_vcr_W = TearOff.Obra_vcr
				End If
				Return _Obra_vcr_W
			End Get
		End Property
		Public ReadOnly Property NumVen_vcr() As AggregateParameter 
			Get
				If _NumVen_vcr_W Is Nothing Then
					_NumVen_vcr_W = TearOff.NumVen_vcr
				End If
				Return _NumVen_vcr_W
			End Get
		End Property
		Public ReadOnly Property TipoContrato_vcr() As AggregateParameter 
			Get
				If _TipoContrato_vcr_W Is Nothing Then
					_TipoContrato_vcr_W = TearOff.TipoContrato_vcr
				End If
				Return _TipoContrato_vcr_W
			End Get
		End Property
		Public ReadOnly Property TipoAmortizacao_vcr() As AggregateParameter 
			Get
				If _TipoAmortizacao_vcr_W Is Nothing Then
					_TipoAmortizacao_vcr_W = TearOff.TipoAmortizacao_vcr
				End If
				Return _TipoAmortizacao_vcr_W
			End Get
		End Property
		Public ReadOnly Property IndicePreObra_vcr() As AggregateParameter 
			Get
				If _IndicePreObra_vcr_W Is Nothing Then
					_IndicePreObra_vcr_W = TearOff.IndicePreObra_vcr
				End If
				Return _IndicePreObra_vcr_W
			End Get
		End Property
		Public ReadOnly Property IndicePosObra_vcr() As AggregateParameter 
			Get
				If _IndicePosObra_vcr_W Is Nothing Then
					_IndicePosObra_vcr_W = TearOff.IndicePosObra_vcr
				End If
				Return _IndicePosObra_vcr_W
			End Get
		End Property
		Public ReadOnly Property JurosAnual_vcr() As AggregateParameter 
			Get
				If _JurosAnual_vcr_W Is Nothing Then
					_JurosAnual_vcr_W = TearOff.JurosAnual_vcr
				End If
				Return _JurosAnual_vcr_W
			End Get
		End Property
		Public ReadOnly Property AplicacaoJuros_vcr() As AggregateParameter 
			Get
				If _AplicacaoJuros_vcr_W Is Nothing Then
					_AplicacaoJuros_vcr_W = TearOff.AplicacaoJuros_vcr
				End If
				Return _AplicacaoJuros_vcr_W
			End Get
		End Property

		''' <summary>
		''' Kept apart from the WhereClause fields of the same names: these hold AggregateParameter
		''' values and are cleared only by AggregateClauseReset.
		''' </summary>
		Private _Empresa_vcr_W As AggregateParameter = Nothing
		Private _Obra_vcr_W As AggregateParameter = Nothing
		Private _NumVen_vcr_W As AggregateParameter = Nothing
		Private _TipoContrato_vcr_W As AggregateParameter = Nothing
		Private _TipoAmortizacao_vcr_W As AggregateParameter = Nothing
		Private _IndicePreObra_vcr_W As AggregateParameter = Nothing
		Private _IndicePosObra_vcr_W As AggregateParameter = Nothing
		Private _JurosAnual_vcr_W As AggregateParameter = Nothing
		Private _AplicacaoJuros_vcr_W As AggregateParameter = Nothing

		''' <summary>
		''' As with WhereClauseReset, clearing the cache and flushing the query must go
		''' together.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The nine fields are cleared before the flush. Either order gives the same end state,
		' since neither step reads the other's data.
		_Empresa_vcr_W = Nothing
		_Obra_vcr_W = Nothing
		_NumVen_vcr_W = Nothing
		_TipoContrato_vcr_W = Nothing
		_TipoAmortizacao_vcr_W = Nothing
		_IndicePreObra_vcr_W = Nothing
		_IndicePosObra_vcr_W = Nothing
		_JurosAnual_vcr_W = Nothing
		_AplicacaoJuros_vcr_W = Nothing
			' Flushes only aggregates. Where conditions registered through WhereClause stay in the
			' query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the aggregates. It is reached by both the outer
		''' properties and the tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Builds join conditions for this table as the joined side of a query, wrapping one
	''' JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' Every join condition made through this wrapper is stored in this JoinParameter. Several
		''' JoinClause instances for the same alias therefore share their conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is given the JoinParameter itself, not this JoinClause, so it
					' does not see the _..._J cache fields below.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End if
				Return _tearOff
			End Get
		End Property
		''' <summary>
		''' Adds a column of the joined table to the query result.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			' Delegates straight to the JoinParameter. Nothing here checks the name against this
			' table's ColumnNames.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub			
		Public Sub ClearResultColumn()
			' Clears the joined-table result columns only. The join conditions are kept.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub			
		''' <summary>
		''' Protected, so it is reachable only from this class or subclasses. The dictionary and the
		''' nine cached conditions are cleared together, so that no property returns a condition
		''' that has been removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._Empresa_vcr_J = Nothing
			Me._Obra_vcr_J = Nothing
			Me._NumVen_vcr_J = Nothing
			Me._TipoContrato_vcr_J = Nothing
			Me._TipoAmortizacao_vcr_J = Nothing
			Me._IndicePreObra_vcr_J = Nothing
			Me._IndicePosObra_vcr_J = Nothing
			Me._JurosAnual_vcr_J = Nothing
			Me._AplicacaoJuros_vcr_J = Nothing
		End Sub			

		''' <summary>
		''' Lets callers join on a column of another joined table, which the column properties
		''' cannot do, because they always use this table's own columns.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause , ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim columnName As String 
			' Without a FromJoinClause the key is the parameter name with every "@" removed, e.g.
			' "@Obra_vcr" becomes "Obra_vcr", with no alias prefix.
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@","")
			Else
				' With a FromJoinClause whose JoinedAlias is "v", the same parameter gives the key
				' "[v].[Obra_vcr]". The alias is taken as it stands, with no escaping.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			Dim _JC As JoinCondition

			' Get-or-create on the key. If the key already exists, the existing condition is
			' returned and the Operand passed in this call is ignored.
			If Me._joinparameter.JoinConditions.ContainsKey (columnName) Then
				_JC = Me._joinparameter.JoinConditions(columnName)
			Else
				' Unlike the tear-off, the last argument is Nothing rather than
				' "VendasConfigRecebiveis". The condition is added to the JoinParameter before it
				' is returned.
				_JC = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(_JC)
			End If

			Return _JC

		End Function

		''' <summary>
		''' This cache lives only as long as the JoinClause instance. JoinsProxy builds a new
		''' JoinClause on every lookup, so duplicates are prevented by the get-or-create in
		''' TearOffJoinParameter.
		''' </summary>
		Public ReadOnly Property Empresa_vcr() As JoinCondition 
			Get
				' A first read on this wrapper goes to the tear-off. Because the tear-off also
				' looks up first, the dictionary ends up with one entry for the column either way.
				If _Empresa_vcr_J Is Nothing Then
					_Empresa_vcr_J = TearOff.Empresa_vcr
				End If
				Return _Empresa_vcr_J
			End Get
		End Property

		''' <summary>
		''' Same caching as Empresa_vcr, kept in _Obra_vcr_J.
		''' </summary>
		Public ReadOnly Property Obra_vcr() As JoinCondition 
			Get
				If _Obra_vcr_J Is Nothing Then
					_Obra_vcr_J = TearOff.Obra_vcr
				End If
				Return _Obra_vcr_J
			End Get
		End Property

		Public ReadOnly Property NumVen_vcr() As JoinCondition 
			Get
				If _NumVen_vcr_J Is Nothing Then
					_NumVen_vcr_J = TearOff.NumVen_vcr
				End If
				Return _NumVen_vcr_J
			End Get
		End Property

		Public ReadOnly Property TipoContrato_vcr() As JoinCondition 
			Get
				If _TipoContrato_vcr_J Is Nothing Then
					_TipoContrato_vcr_J = TearOff.TipoContrato_vcr
				End If
				Return _TipoContrato_vcr_J
			End Get
		End Property

		Public ReadOnly Property TipoAmortizacao_vcr() As JoinCondition 
			Get
				If _TipoAmortizacao_vcr_J Is Nothing Then
					_TipoAmortizacao_vcr_J = TearOff.TipoAmortizacao_vcr
				End If
				Return _TipoAmortizacao_vcr_J
			End Get
		End Property

		''' <summary>
		''' Cached per wrapper only. A fresh JoinClause for the same alias starts with an empty
		''' _IndicePreObra_vcr_J and still gets back the stored condition.
		''' </summary>
		Public ReadOnly Property IndicePreObra_vcr() As JoinCondition 
			Get
				If _IndicePreObra_vcr_J Is Nothing Then
					_IndicePreObra_vcr_J = TearOff.IndicePreObra_vcr
				End If
				Return _IndicePreObra_vcr_J
			End Get
		End Property

		Public ReadOnly Property IndicePosObra_vcr() As JoinCondition 
			Get
				If _IndicePosObra_vcr_J Is Nothing Then
					_IndicePosObra_vcr_J = TearOff.IndicePosObra_vcr
				End If
				Return _IndicePosObra_vcr_J
			End Get
		End Property

		Public ReadOnly Property JurosAnual_vcr() As JoinCondition 
			Get
				If _JurosAnual_vcr_J Is Nothing Then
					_JurosAnual_vcr_J = TearOff.JurosAnual_vcr
				End If
				Return _JurosAnual_vcr_J
			End Get
		End Property

		Public ReadOnly Property AplicacaoJuros_vcr() As JoinCondition 
			Get
				If _AplicacaoJuros_vcr_J Is Nothing Then
					_AplicacaoJuros_vcr_J = TearOff.AplicacaoJuros_vcr
				End If
				Return _AplicacaoJuros_vcr_J
			End Get
		End Property


		''' <summary>
		''' Conditions are keyed by the plain column name and tagged with the table name
		''' "VendasConfigRecebiveis", so each column gets at most one such condition per
		''' JoinParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter 

			''' <summary>
			''' The JoinParameter is named clause here. All lookups and additions go to its
			''' JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter )
				Me._clause = clause
			End Sub
	
	
		Public ReadOnly Property Empresa_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				' The dictionary key is the column name from ColumnNames. A condition that
				' AddJoinCondition stored under an alias-qualified key such as "[v].[Empresa_vcr]"
				' is not found by this lookup.
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.Empresa_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.Empresa_vcr)
				Else
					' New conditions start with Equal. An existing condition is returned with
					' whatever state it has, so this operand is not reapplied.
					where = New JoinCondition(ColumnNames.Empresa_vcr, Parameters.Empresa_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.Obra_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.Obra_vcr)
				Else
					where = New JoinCondition(ColumnNames.Obra_vcr, Parameters.Obra_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumVen_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				' For example, two separate JoinsProxy lookups of the same alias that both read
				' NumVen_vcr get back the same JoinCondition object.
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.NumVen_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.NumVen_vcr)
				Else
					where = New JoinCondition(ColumnNames.NumVen_vcr, Parameters.NumVen_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoContrato_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.TipoContrato_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoContrato_vcr)
				Else
					where = New JoinCondition(ColumnNames.TipoContrato_vcr, Parameters.TipoContrato_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property TipoAmortizacao_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.TipoAmortizacao_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoAmortizacao_vcr)
				Else
					where = New JoinCondition(ColumnNames.TipoAmortizacao_vcr, Parameters.TipoAmortizacao_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property IndicePreObra_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.IndicePreObra_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.IndicePreObra_vcr)
				Else
					' Same get-or-create as the other columns, keyed by
					' ColumnNames.IndicePreObra_vcr.
					where = New JoinCondition(ColumnNames.IndicePreObra_vcr, Parameters.IndicePreObra_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property IndicePosObra_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.IndicePosObra_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.IndicePosObra_vcr)
				Else
					where = New JoinCondition(ColumnNames.IndicePosObra_vcr, Parameters.IndicePosObra_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property JurosAnual_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.JurosAnual_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.JurosAnual_vcr)
				Else
					where = New JoinCondition(ColumnNames.JurosAnual_vcr, Parameters.JurosAnual_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property AplicacaoJuros_vcr() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey (ColumnNames.AplicacaoJuros_vcr) Then
					where = Me._clause.JoinConditions(ColumnNames.AplicacaoJuros_vcr)
				Else
					' The condition is added to the JoinParameter before it is returned, so the
					' caller changes the stored instance directly.
					where = New JoinCondition(ColumnNames.AplicacaoJuros_vcr, Parameters.AplicacaoJuros_vcr, "", WhereParameter.Operand.Equal, False, Nothing, "VendasConfigRecebiveis")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			''' <summary>
			''' The JoinParameter whose JoinConditions this tear-off reads and fills. It is set once
			''' in the constructor.
			''' </summary>
			Private _clause as JoinParameter
		End Class

		''' <summary>
		''' Dim at class level makes these fields Private. ClearJoinConditions is the only code that
		''' sets them back to Nothing.
		''' </summary>
		Dim _Empresa_vcr_J As JoinCondition = Nothing
		Dim _Obra_vcr_J As JoinCondition = Nothing
		Dim _NumVen_vcr_J As JoinCondition = Nothing
		Dim _TipoContrato_vcr_J As JoinCondition = Nothing
		Dim _TipoAmortizacao_vcr_J As JoinCondition = Nothing
		Dim _IndicePreObra_vcr_J As JoinCondition = Nothing
		Dim _IndicePosObra_vcr_J As JoinCondition = Nothing
		Dim _JurosAnual_vcr_J As JoinCondition = Nothing
		Dim _AplicacaoJuros_vcr_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join. It is shared with the proxy that made this wrapper, so changes made
		''' here are seen by the query.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Built lazily by TearOff and never reset, since it only forwards to _joinparameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

       ''' <summary>
       ''' Looks up the joins registered with the query by their alias.
       ''' </summary>
       <System.Runtime.InteropServices.ComVisible(False)>
       Public Class JoinsProxy
  	        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

           ''' <summary>
           ''' Overloads keeps the base class's members and adds an Item taking an alias that
           ''' returns the typed wrapper.
           ''' </summary>
           Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause     
               Get
                   ' An unknown alias returns Nothing, which callers must check for. A known
                   ' alias gets a new JoinClause wrapper on each lookup.
                   If MyBase.Contains(JoinedAlias) Then
                       ' Each call builds a new wrapper, so its cache fields and tear-off start
                       ' empty. The conditions held in the JoinParameter persist across calls.
                       Return New JoinClause(MyBase.Item(JoinedAlias))
                   End If
                   ' Reached only when Contains is false for the alias.
                   Return Nothing

               End Get
           End Property 

       End Class

   End Class
