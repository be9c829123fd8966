' Maps the IntegracaoContabilHCMGrupo table onto an ADO-style entity built on SqlClientEntity. The
' table is keyed by the identity column Num_ichg, and the class gives typed and string-form access
' to the six columns of the row under the DefaultView cursor. Queries are composed through the
' lazily created Where, Aggregate and Joins builders, which all add their parameters to the
' entity's shared Query object, and rows are loaded with LoadAll or LoadByPrimaryKey. Writes go
' through AddNew, Insert, Alter and Delete: each validates the info object first and then hands
' off to the base class. The overridden Get*Command methods supply the SQL text for writes, with
' parameters bound in the order CreateParameters fixes, Num_ichg last.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, it is used only through a derived class. Every column read and write goes
''' through the base entity's field helpers against the current row of the loaded set.
''' </summary>
Public MustInherit Class _IntegracaoContabilHCMGrupo
	Inherits SqlClientEntity

		#Region "Where Clause"
    ''' <summary>
    ''' Each column can be reached two ways. The cached property on this class adds its condition to
    ''' the query once until WhereClauseReset runs, while every read of the matching TearOff
    ''' property builds and registers another condition, so the same column can appear in the query
    ''' more than once.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        #Region "TearOff's"
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_ichg() As WhereParameter
				Get
					' The condition is built with the Equal operand and the column's definition
					' from Parameters, and it is registered against QuerySource before being
					' returned. The caller therefore holds the very object that is already in the
					' query, and later changes to it need no further registration.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ichg, Parameters.Num_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumIch_ichg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIch_ichg, Parameters.NumIch_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Campo_ichg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Campo_ichg, Parameters.Campo_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DescrCampo_ichg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrCampo_ichg, Parameters.DescrCampo_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property UsrAlteracao_ichg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_ichg, Parameters.UsrAlteracao_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DtAlteracao_ichg() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_ichg, Parameters.DtAlteracao_ichg, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Private _clause as WhereClause
		End Class
		#End Region	

        ''' <summary>
        ''' The first read goes through TearOff, which adds the condition to the query. Later reads
        ''' return that same object, so reading this property twice does not add a second Num_ichg
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_ichg() As WhereParameter
            Get
                If _Num_ichg_W Is Nothing Then
                    _Num_ichg_W = TearOff.Num_ichg
                End If
                Return _Num_ichg_W
            End Get
        End Property
		Public ReadOnly Property NumIch_ichg() As WhereParameter
            Get
                If _NumIch_ichg_W Is Nothing Then
                    _NumIch_ichg_W = TearOff.NumIch_ichg
                End If
                Return _NumIch_ichg_W
            End Get
        End Property
		Public ReadOnly Property Campo_ichg() As WhereParameter
            Get
                If _Campo_ichg_W Is Nothing Then
                    _Campo_ichg_W = TearOff.Campo_ichg
                End If
                Return _Campo_ichg_W
            End Get
        End Property
		Public ReadOnly Property DescrCampo_ichg() As WhereParameter
            Get
                If _DescrCampo_ichg_W Is Nothing Then
                    _DescrCampo_ichg_W = TearOff.DescrCampo_ichg
                End If
                Return _DescrCampo_ichg_W
            End Get
        End Property
		Public ReadOnly Property UsrAlteracao_ichg() As WhereParameter
            Get
                If _UsrAlteracao_ichg_W Is Nothing Then
                    _UsrAlteracao_ichg_W = TearOff.UsrAlteracao_ichg
                End If
                Return _UsrAlteracao_ichg_W
            End Get
        End Property
		Public ReadOnly Property DtAlteracao_ichg() As WhereParameter
            Get
                If _DtAlteracao_ichg_W Is Nothing Then
                    _DtAlteracao_ichg_W = TearOff.DtAlteracao_ichg
                End If
                Return _DtAlteracao_ichg_W
            End Get
        End Property

        Private _Num_ichg_W As WhereParameter = Nothing
		Private _NumIch_ichg_W As WhereParameter = Nothing
		Private _Campo_ichg_W As WhereParameter = Nothing
		Private _DescrCampo_ichg_W As WhereParameter = Nothing
		Private _UsrAlteracao_ichg_W As WhereParameter = Nothing
		Private _DtAlteracao_ichg_W As WhereParameter = Nothing

    ''' <summary>
    ''' The cache and the query's where list are cleared together. Flushing only the query would
    ''' leave the cached properties handing out parameters that are no longer part of it, and
    ''' clearing only the cache would let the next property read add a duplicate condition.
    ''' </summary>
    Public Sub WhereClauseReset()

		_Num_ichg_W = Nothing
		_NumIch_ichg_W = Nothing
		_Campo_ichg_W = Nothing
		_DescrCampo_ichg_W = Nothing
		_UsrAlteracao_ichg_W = Nothing
		_DtAlteracao_ichg_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
    End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' Created on first use and kept for the life of this clause. It holds a reference back to
		''' this WhereClause so it can reach the owning entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOffWhereParameter class"
		
		Private _tearOff As TearOffWhereParameter
		#End Region	

    	''' <summary>
    	''' The entity whose Query receives every parameter created through this clause. It is set
    	''' once by the constructor.
    	''' </summary>
    	Private _entity As BusinessEntity
    End Class
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same two-path pattern as WhereClause. The cached properties register an
    ''' aggregate column once until AggregateClauseReset, while each TearOff read registers a new
    ''' one.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        #Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_ichg() As AggregateParameter
			Get
				' Unlike the where path, no operand is given and registration does not pass
				' QuerySource. The aggregate parameter only carries the column name and its
				' parameter definition.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ichg, Parameters.Num_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumIch_ichg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIch_ichg, Parameters.NumIch_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Campo_ichg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Campo_ichg, Parameters.Campo_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescrCampo_ichg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrCampo_ichg, Parameters.DescrCampo_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ichg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_ichg, Parameters.UsrAlteracao_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ichg() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_ichg, Parameters.DtAlteracao_ichg)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the aggregate through TearOff, and later reads return the
		''' cached object without touching the query again.
		''' </summary>
		Public ReadOnly Property Num_ichg() As AggregateParameter 
			Get
				If _Num_ichg_W Is Nothing Then
					_Num_ichg_W = TearOff.Num_ichg
				End If
				Return _Num_ichg_W
			End Get
		End Property

		Public ReadOnly Property NumIch_ichg() As AggregateParameter 
			Get
				If _NumIch_ichg_W Is Nothing Then
					_NumIch_ichg_W = TearOff.NumIch_ichg
				End If
				Return _NumIch_ichg_W
			End Get
		End Property

		Public ReadOnly Property Campo_ichg() As AggregateParameter 
			Get
				If _Campo_ichg_W Is Nothing Then
					_Campo_ichg_W = TearOff.Campo_ichg
				End If
				Return _Campo_ichg_W
			End Get
		End Property

		Public ReadOnly Property DescrCampo_ichg() As AggregateParameter 
			Get
				If _DescrCampo_ichg_W Is Nothing Then
					_DescrCampo_ichg_W = TearOff.DescrCampo_ichg
				End If
				Return _DescrCampo_ichg_W
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ichg() As AggregateParameter 
			Get
				If _UsrAlteracao_ichg_W Is Nothing Then
					_UsrAlteracao_ichg_W = TearOff.UsrAlteracao_ichg
				End If
				Return _UsrAlteracao_ichg_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ichg() As AggregateParameter 
			Get
				If _DtAlteracao_ichg_W Is Nothing Then
					_DtAlteracao_ichg_W = TearOff.DtAlteracao_ichg
				End If
				Return _DtAlteracao_ichg_W
			End Get
		End Property

		Private _Num_ichg_W As AggregateParameter = Nothing
		Private _NumIch_ichg_W As AggregateParameter = Nothing
		Private _Campo_ichg_W As AggregateParameter = Nothing
		Private _DescrCampo_ichg_W As AggregateParameter = Nothing
		Private _UsrAlteracao_ichg_W As AggregateParameter = Nothing
		Private _DtAlteracao_ichg_W As AggregateParameter = Nothing

		''' <summary>
		''' Both the cached aggregate parameters and the query's aggregate list are cleared, so the
		''' next property read registers a fresh aggregate rather than returning one the query no
		''' longer holds.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ichg_W = Nothing
		_NumIch_ichg_W = Nothing
		_Campo_ichg_W = Nothing
		_DescrCampo_ichg_W = Nothing
		_UsrAlteracao_ichg_W = Nothing
		_DtAlteracao_ichg_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Public Sub New(ByVal entity As BusinessEntity)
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

		#Region "AggregateParameter TearOff's"
		Private _tearOff As TearOffAggregateParameter

		Private _entity As BusinessEntity
		#End Region	

    End Class
	#End Region	

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' A single WhereClause is created lazily per entity, so conditions added through it accumulate
	''' on this entity's Query until WhereClauseReset is called.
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
	''' Lazily created once per entity, in the same way as Where. Its aggregates feed the same Query
	''' object.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Public Sub New()
		MyBase.New()
		' Every SQL statement built here uses QuerySource as the table name: LoadAll,
		' LoadByPrimaryKey, insert, delete and the where registration. The join conditions below
		' are the exception, since they pass the table name as a separate literal.
		Me.QuerySource = "IntegracaoContabilHCMGrupo"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The overload taking an info object further down
	''' adds validation and a primary-key lookup.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "JoinClause Related Properties"
#Region "JoinClause"
''' <summary>
''' Wraps one JoinParameter taken from the Joins list. The join conditions themselves live in that
''' JoinParameter's JoinConditions dictionary, and this wrapper only caches references to them per
''' column.
''' </summary>
<ComVisible(False)> Public Class JoinClause
	
	#Region "JoinClause TearOff"
	<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

 		Public ReadOnly Property Num_ichg() As JoinCondition
			Get
				' Looks the column name up in the JoinConditions dictionary. When a condition is
				' already stored under that name, it is returned instead of a second one being
				' created.
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.Num_ichg)
				Else
					' Uses the Equal operand, an empty string and False/Nothing for the optional
					' arguments. The table name is passed as a literal here rather than read from
					' QuerySource.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ichg, _
									Parameters.Num_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property NumIch_ichg() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIch_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.NumIch_ichg)
				Else
					Dim where As JoinCondition = New JoinCondition(ColumnNames.NumIch_ichg, _
									Parameters.NumIch_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Campo_ichg() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Campo_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.Campo_ichg)
				Else
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Campo_ichg, _
									Parameters.Campo_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DescrCampo_ichg() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrCampo_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.DescrCampo_ichg)
				Else
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DescrCampo_ichg, _
									Parameters.DescrCampo_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ichg() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.UsrAlteracao_ichg)
				Else
					Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlteracao_ichg, _
									Parameters.UsrAlteracao_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ichg() As JoinCondition
			Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_ichg) Then
					Return Me._clause.JoinConditions(ColumnNames.DtAlteracao_ichg)
				Else
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DtAlteracao_ichg, _
									Parameters.DtAlteracao_ichg, "", WhereParameter.Operand.Equal, False, Nothing, "IntegracaoContabilHCMGrupo")
					
					Me._clause.AddJoinCondition( where )
					Return where
				End If
			End Get
		End Property


		''' <summary>
		''' The JoinParameter shared with the enclosing JoinClause, so conditions added here are
		''' visible through it as well.
		''' </summary>
		Private _clause as JoinParameter
	End Class
	#End Region	
	
		Public Sub New( ByVal JParameter As JoinParameter  )
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The TearOff is built over the wrapped JoinParameter, not over this JoinClause, so its
		''' conditions go straight into the JoinParameter's dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn( ByVal ColumnName As String )
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the per-column cache together. Otherwise the cached
		''' properties would keep returning conditions that the join no longer contains.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ichg_J = Nothing
			_NumIch_ichg_J = Nothing
			_Campo_ichg_J = Nothing
			_DescrCampo_ichg_J = Nothing
			_UsrAlteracao_ichg_J = Nothing
			_DtAlteracao_ichg_J = Nothing
		End Sub
		
		''' <summary>
		''' Joins a column of this table to a column given by a parameter, optionally qualified by
		''' another joined table's alias. The dictionary key doubles as the column expression, and
		''' an existing entry with the same key is returned unchanged.
		''' </summary>
		Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause, _
										  ByVal ColumnParameter As UAUADODB.Parameter, _
										  Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
										  
			Dim ParameterName As String
			If (FromJoinClause Is Nothing) Then
				' With no source clause the key is the bare column name. For example, "@Num_ichg"
				' becomes "Num_ichg".
				ParameterName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that join's alias. For example,
				' alias "G" and parameter "@Campo_ichg" give "[G].[Campo_ichg]".
				ParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' On a duplicate key the existing condition comes back as it is, and the Operand
			' passed in this call is not applied to it.
			If _joinparameter.JoinConditions.ContainsKey( ParameterName ) Then
				Return _joinparameter.JoinConditions(ParameterName)
			Else
				Dim jc As JoinCondition = New JoinCondition(ParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition( jc )
				Return jc
			End If

		End Function
 
		''' <summary>
		''' Cached on this wrapper only. Because JoinsProxy.Item builds a new JoinClause on every
		''' access, reuse across accesses depends on the dictionary lookup in TearOff rather than on
		''' this field.
		''' </summary>
		Public ReadOnly Property Num_ichg() As JoinCondition
			Get
				if (IsNothing(_Num_ichg_J)) Then
					_Num_ichg_J = TearOff.Num_ichg
				End If
				Return _Num_ichg_J
			End Get
		End Property

		Public ReadOnly Property NumIch_ichg() As JoinCondition
			Get
				if (IsNothing(_NumIch_ichg_J)) Then
					_NumIch_ichg_J = TearOff.NumIch_ichg
				End If
				Return _NumIch_ichg_J
			End Get
		End Property

		Public ReadOnly Property Campo_ichg() As JoinCondition
			Get
				if (IsNothing(_Campo_ichg_J)) Then
					_Campo_ichg_J = TearOff.Campo_ichg
				End If
				Return _Campo_ichg_J
			End Get
		End Property

		Public ReadOnly Property DescrCampo_ichg() As JoinCondition
			Get
				if (IsNothing(_DescrCampo_ichg_J)) Then
					_DescrCampo_ichg_J = TearOff.DescrCampo_ichg
				End If
				Return _DescrCampo_ichg_J
			End Get
		End Property

		Public ReadOnly Property UsrAlteracao_ichg() As JoinCondition
			Get
				if (IsNothing(_UsrAlteracao_ichg_J)) Then
					_UsrAlteracao_ichg_J = TearOff.UsrAlteracao_ichg
				End If
				Return _UsrAlteracao_ichg_J
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_ichg() As JoinCondition
			Get
				if (IsNothing(_DtAlteracao_ichg_J)) Then
					_DtAlteracao_ichg_J = TearOff.DtAlteracao_ichg
				End If
				Return _DtAlteracao_ichg_J
			End Get
		End Property

		Private _Num_ichg_J As JoinCondition = Nothing
		Private _NumIch_ichg_J As JoinCondition = Nothing
		Private _Campo_ichg_J As JoinCondition = Nothing
		Private _DescrCampo_ichg_J As JoinCondition = Nothing
		Private _UsrAlteracao_ichg_J As JoinCondition = Nothing
		Private _DtAlteracao_ichg_J As JoinCondition = Nothing
	
		Private _joinparameter as JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	
	''' <summary>
	''' Exposes the entity's join list with a typed indexer, so joined tables can be reached by
	''' their alias as JoinClause objects.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause around the stored JoinParameter on each call. An alias that is
		''' not in the list yields Nothing, so callers must check the result before using it.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(Byval JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

#End Region

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' The proxy is created and attached to the Query only on first access. Every later access
	''' returns that same list, so joins added through it stay attached to the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(CType(_joins, ListJoinsParameter))
			End If

			Return _joins
		End Get
	End Property

#End Region


#Region "Funções Públicas Geradas a partir das Stored Procedures"

''' <summary>
''' Loads every row of QuerySource as plain text SQL with no parameter collection. Any Where
''' conditions built earlier are not part of this statement.
''' </summary>
Public Function LoadAll() As Boolean
		Dim parametersCol As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametersCol, CommandTypeEnum.adCmdText)
End Function

'Load
Public Overridable Function LoadByPrimaryKey(ByVal Num_ichg As Integer) as boolean
	' The collection pairs the Num_ichg parameter definition with the requested key. It is used
	' both to emit the parameter declaration text and to pass the value to LoadFromSql.
	Dim parametersCol As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
	Dim parameters As String = ""
	parametersCol.Add(_IntegracaoContabilHCMGrupo.Parameters.Num_ichg, Num_ichg)
	Dim declarationParamtersSQL = UAUADODBUtil.CriaDeclaracaoParametros(parametersCol)
   	
	' At this point parameters is still empty, so strSql ends at "WHERE ". The primary-key
	' condition is appended to parameters on the next line and joined to strSql only in the
	' LoadFromSql call.
	Dim strSql As String = _
				declarationParamtersSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & parameters
	parameters += MyBase.GetWherePrimaryKey()
	Return MyBase.LoadFromSql(strSql + parameters, parametersCol, CommandTypeEnum.adCmdText)

End Function

#End Region	
#Region "ColumnNames"
	
''' <summary>
''' The COM-facing names object is created on first call and then cached in wy, so repeated calls
''' return the same instance.
''' </summary>
Public Shadows Function ColumnNamesCOM() As IntegracaoContabilHCMGrupoColumnNames
	If wy Is Nothing Then
		wy = new IntegracaoContabilHCMGrupoColumnNames()
	End If
	Return wy
End Function
Private wy As IntegracaoContabilHCMGrupoColumnNames

''' <summary>
''' Column-name constants used as keys by the where, aggregate and join builders, by the null checks
''' and by the field lookups. Each value matches the column name exactly.
''' </summary>
<ComVisible(False)> Public class ColumnNames

		Public Shadows Const Num_ichg As String = "Num_ichg"		
		Public Shadows Const NumIch_ichg As String = "NumIch_ichg"		
		Public Shadows Const Campo_ichg As String = "Campo_ichg"		
		Public Shadows Const DescrCampo_ichg As String = "DescrCampo_ichg"		
		Public Shadows Const UsrAlteracao_ichg As String = "UsrAlteracao_ichg"		
		Public Shadows Const DtAlteracao_ichg As String = "DtAlteracao_ichg"		

End Class

''' <summary>
''' A COM-visible mirror of ColumnNames. Its read-only properties return the same strings, because
''' constants are not exposed to COM callers.
''' </summary>
<ComClass()> Public Class IntegracaoContabilHCMGrupoColumnNames

		Public ReadOnly Property Num_ichg As string		
			Get
				Return "Num_ichg"
			End Get		
		End Property		
		Public ReadOnly Property NumIch_ichg As string		
			Get
				Return "NumIch_ichg"
			End Get		
		End Property		
		Public ReadOnly Property Campo_ichg As string		
			Get
				Return "Campo_ichg"
			End Get		
		End Property		
		Public ReadOnly Property DescrCampo_ichg As string		
			Get
				Return "DescrCampo_ichg"
			End Get		
		End Property		
		Public ReadOnly Property UsrAlteracao_ichg As string		
			Get
				Return "UsrAlteracao_ichg"
			End Get		
		End Property		
		Public ReadOnly Property DtAlteracao_ichg As string		
			Get
				Return "DtAlteracao_ichg"
			End Get		
		End Property		

End Class

#End Region	

''' <summary>
''' Builds a parameterised INSERT that lists every column except the identity key and reads the new
''' key back into the Num_ichg output parameter.
''' </summary>
Protected Overrides  Function GetInsertCommand() As Command
	Dim cmd As Command = New CommandClass()
	Dim strCampos As StringBuilder = New StringBuilder
	Dim strParam As StringBuilder = New StringBuilder
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)
	dim c as UAUADODB.Parameter
	for each c in cmd.Parameters
		' The identity column is left out of both the column list and the placeholder list,
		' because the database assigns its value.
		If c.Name <> _IntegracaoContabilHCMGrupo.Parameters.Num_ichg.Name Then
			strCampos.Append("[")
			strCampos.Append(c.Name.Replace("@", ""))
			strCampos.Append("],")
			strParam.Append("?,")
		End If
	Next
	Dim pm As UAUADODB.Parameter = New ParameterClass
	' Num_ichg is the last parameter appended by CreateParameters, and it lines up with the final
	' positional "?" in the SELECT that follows the INSERT.
	cmd.Parameters(_IntegracaoContabilHCMGrupo.Parameters.Num_ichg.Name).Direction = ParameterDirectionEnum.adParamOutput
	
	' The command text comes out as: INSERT INTO [IntegracaoContabilHCMGrupo]
	' ([NumIch_ichg],[Campo_ichg],[DescrCampo_ichg],[UsrAlteracao_ichg],[DtAlteracao_ichg]) VALUES
	' (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). The ToString(0, Length - 1) calls drop the trailing
	' commas, and CreateParameters always supplies five non-key parameters, so neither builder is
	' empty.
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strParam.ToString(0, strParam.Length - 1), "?"})
	Return cmd
End Function

''' <summary>
''' Uses the same parameter set and order as the insert. The statement text is produced by the base
''' class from that parameter collection.
''' </summary>
Protected Overrides  Function GetUpdateCommand() As Command
	
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	CreateParameters(cmd)

	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	Return cmd
End Function

''' <summary>
''' Only the key parameter is appended, so the statement is the parameter declaration text followed
''' by a DELETE filtered on the primary-key condition from the base class.
''' </summary>
Protected Overrides  Function GetDeleteCommand() As Command
	Dim strParamDelete As StringBuilder = New StringBuilder
	Dim cmd As Command = New CommandClass()
	cmd.CommandType = CommandTypeEnum.adCmdText
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.Num_ichg)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText += "DELETE FROM ["  & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
	Return cmd
End Function

''' <summary>
''' The order matters because the insert uses positional "?" placeholders. The five data columns
''' come first in placeholder order, and Num_ichg must stay last to match the trailing SELECT ? =
''' SCOPE_IDENTITY().
''' </summary>
Private sub CreateParameters(ByVal cmd As Command)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.NumIch_ichg)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.Campo_ichg)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.DescrCampo_ichg)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.UsrAlteracao_ichg)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.DtAlteracao_ichg)
	cmd.Parameters.Append(_IntegracaoContabilHCMGrupo.Parameters.Num_ichg)
	
End Sub

''' <summary>
''' The key is the single column Num_ichg, written here as a literal rather than taken from
''' ColumnNames.
''' </summary>
Protected Overrides  Function GetPrimaryKeyFields() As string()
		Dim pks(0) As string
		pks(0) = "Num_ichg"
		Return pks
End Function
''' <summary>
''' Names the identity column, the same Num_ichg that GetInsertCommand leaves out of the column list
''' and reads back as output.
''' </summary>
Protected Overrides Function GetIdentityField() As String
	Return "Num_ichg"
End Function
''' <summary>
''' Moves the cursor by rewinding and stepping Index times, so the cost grows with Index. An Index
''' of zero or less lands on the first row. An Index at or beyond RowCount steps RowCount - 1
''' times, to the last row.
''' </summary>
Public Sub Item(ByVal Index As Integer)
	' An empty set also takes this branch, because 0 >= 0. It rewinds and the loop from 0 to -2
	' does not run.
	If Index >= Me.RowCount Then
		Me.Rewind()
		Dim i As Integer
		' The loop runs RowCount - 1 times. For example, with 5 rows and Index 9 it makes 4 moves
		' and stops on the fifth row.
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	ElseIf Index <= 0 Then
		Me.Rewind()
	Else
		Me.Rewind()
		Dim i As Integer
		' The loop makes Index moves from the first row. For example, Index 3 leaves the cursor on
		' the fourth row, that is zero-based position 3.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next
	End If
End Sub
'***** AddNew *****
	Private Sub ValidaDados( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo )
		' The only validation performed is the required-field check, and any exception it raises
		' reaches the caller unchanged.
		Try
			ValidaDadosNotNull ( objIntegracaoContabilHCMGrupoInfo )
		Catch ex As Exception
		Throw
		End Try
	End Sub
	Private Sub ValidaDELETE ( ByVal Num_ichg As Integer)
	End Sub
	
	''' <summary>
	''' Collects the name of every missing required field before throwing, so one exception reports
	''' all of them. For example, with Campo_ichg and UsrAlteracao_ichg both Nothing the message
	''' list is "Campo_ichg,UsrAlteracao_ichg,". The string checks test only for Nothing, so an
	''' empty string passes, and NumIch_ichg is not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo)
		Dim strMsgErr As String = ""

		Try
			If objIntegracaoContabilHCMGrupoInfo.Campo_ichg Is Nothing Then      
				strMsgErr += "Campo_ichg," 
			End If
			If objIntegracaoContabilHCMGrupoInfo.DescrCampo_ichg Is Nothing Then      
				strMsgErr += "DescrCampo_ichg," 
			End If
			If objIntegracaoContabilHCMGrupoInfo.UsrAlteracao_ichg Is Nothing Then      
				strMsgErr += "UsrAlteracao_ichg," 
			End If
			If objIntegracaoContabilHCMGrupoInfo.DtAlteracao_ichg = "#12:00:00 AM#" Then      
				strMsgErr += "DtAlteracao_ichg," 
			End If
		' Throws only when at least one field name was collected. The list keeps its trailing
		' comma.
		If (strMsgErr <> "") Then     
			Throw New ExceptionValoresInvalidos("", strMsgErr)
		End If
		Catch ex As Exception
		Throw
		End Try
	End Sub
	''' <summary>
	''' Places the info's values in the loaded set without touching the database. When the set
	''' already holds rows, the code searches for the info's key and adds a new row only if the
	''' search leaves the view at EOF. Otherwise it overwrites the row it found.
	''' </summary>
	Public Overloads Sub AddNew( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo)
		Try
			ValidaDados( objIntegracaoContabilHCMGrupoInfo )
			' With no rows loaded there is nothing to search, so a blank row is added straight
			' away.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey( objIntegracaoContabilHCMGrupoInfo )
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Num_ichg is not copied. A newly added row gets its key from the identity column, and
			' a found row already carries the matching key.
			Me.NumIch_ichg = objIntegracaoContabilHCMGrupoInfo.NumIch_ichg
			Me.Campo_ichg = objIntegracaoContabilHCMGrupoInfo.Campo_ichg
			Me.DescrCampo_ichg = objIntegracaoContabilHCMGrupoInfo.DescrCampo_ichg
			Me.UsrAlteracao_ichg = objIntegracaoContabilHCMGrupoInfo.UsrAlteracao_ichg
			Me.DtAlteracao_ichg = objIntegracaoContabilHCMGrupoInfo.DtAlteracao_ichg
		Catch ex As Exception
		Throw
		End Try
		
	End Sub

	'***** Insert *****

	Public Function Insert( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo) As Integer
		' Validates the info, then lets the base class insert it. The value returned is whatever
		' Num_ichg holds on the info object once MyBase.Insert returns; the insert command binds
		' that key to SCOPE_IDENTITY() as an output parameter.
		Try

			ValidaDados(objIntegracaoContabilHCMGrupoInfo)
			MyBase.Insert(objIntegracaoContabilHCMGrupoInfo)
			Return objIntegracaoContabilHCMGrupoInfo.Num_ichg
		
		Catch ex As Exception
			Throw
		End Try
	End Function
	
	'***** Alter *****

	Public Sub Alter( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo)
		' Validates the info first, so an update with a missing required field fails before any
		' call to the base Alter.
		Try
			ValidaDados(objIntegracaoContabilHCMGrupoInfo)
			MyBase.Alter(objIntegracaoContabilHCMGrupoInfo)
		Catch ex As Exception
		Throw
		End Try
	End Sub
	
	'*****  Delete    *****
	Public Sub Delete( ByVal Num_ichg As Integer)
		' Wraps the key in an otherwise empty info object and delegates to the other overload. No
		' required-field validation runs on this path, so the empty fields do not matter.
		Try
			ValidaDELETE(Num_ichg)
			Dim objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo = New IntegracaoContabilHCMGrupoInfo()
			objIntegracaoContabilHCMGrupoInfo.Num_ichg = Num_ichg
			Delete(objIntegracaoContabilHCMGrupoInfo)
		Catch ex As Exception
			Throw
		End Try        
	End Sub
	''' <summary>
	''' Deletes the row through the base class first, then removes the same row from the loaded set,
	''' if present, without disturbing the caller's cursor position or filter.
	''' </summary>
	Public Sub Delete( ByVal objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo )
		Dim objIntegracaoContabilHCMGrupo As IntegracaoContabilHCMGrupo = new IntegracaoContabilHCMGrupo()
		Try
			ValidaDELETE(objIntegracaoContabilHCMGrupoInfo.Num_ichg)
				' The base delete is called before any lookup, so the in-memory removal below runs
				' only if this call does not throw.
				MyBase.Delete(objIntegracaoContabilHCMGrupoInfo)

			If MyBase.RowCount <> 0 Then
				' Armazena posição do DefaultView
				MyBase.ArmazenarPosicaoEFiltro()

				' The lookup uses a fresh info object that carries only the key, so only Num_ichg
				' takes part in the search.
				Dim obj As IntegracaoContabilHCMGrupoInfo = New IntegracaoContabilHCMGrupoInfo()
				obj.Num_ichg = objIntegracaoContabilHCMGrupoInfo.Num_ichg
				MyBase.FindByPrimaryKey( obj )

				' EOF after the search means the row is not in the loaded set, and then nothing is
				' removed from the view.
				If Not Me.DefaultView.EOF Then
	          Me.DefaultView.Delete( AffectEnum.adAffectCurrent )
					' Accepting the change on the current row right after deleting it means the
					' removal is not left pending in the loaded set.
					Me.AcceptChanges( AffectEnum.adAffectCurrent )
				End If
				' Restaura o DefaultView
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	''' <summary>
	''' Copies the current row into a new info object. When the cursor is at BOF or EOF, including
	''' on an empty set, the object comes back with its default values and Num_ichg unset.
	''' </summary>
	Public Function GetInfoData() As IntegracaoContabilHCMGrupoInfo
		Dim objIntegracaoContabilHCMGrupoInfo As IntegracaoContabilHCMGrupoInfo = New IntegracaoContabilHCMGrupoInfo()
		' Both ends are checked because reading fields with the cursor outside the rows would have
		' no current row to read from.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then       
			objIntegracaoContabilHCMGrupoInfo.Num_ichg = Me.Num_ichg
			objIntegracaoContabilHCMGrupoInfo.NumIch_ichg = Me.NumIch_ichg
			objIntegracaoContabilHCMGrupoInfo.Campo_ichg = Me.Campo_ichg
			objIntegracaoContabilHCMGrupoInfo.DescrCampo_ichg = Me.DescrCampo_ichg
			objIntegracaoContabilHCMGrupoInfo.UsrAlteracao_ichg = Me.UsrAlteracao_ichg
			objIntegracaoContabilHCMGrupoInfo.DtAlteracao_ichg = Me.DtAlteracao_ichg
		End If
		Return objIntegracaoContabilHCMGrupoInfo
	End Function
#Region " Parameters "

''' <summary>
''' Supplies the name, SQL type and size of each column's parameter. These definitions are used by
''' the commands, by LoadByPrimaryKey and by the where, aggregate and join builders.
''' </summary>
<ComVisible(false)> Public Class Parameters
 
		''' <summary>
		''' Each access calls the factory again instead of returning a stored object. This is why
		''' every TearOff read and every command gets its own parameter.
		''' </summary>
		Public Shared ReadOnly Property Num_ichg() As Parameter
			Get
				' Integer columns pass a size of 0. Only the varchar parameters carry a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ichg", SqlDbType.Int, 0)
			End Get
		End Property
 
		Public Shared ReadOnly Property NumIch_ichg() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIch_ichg", SqlDbType.Int, 0)
			End Get
		End Property
 
		Public Shared ReadOnly Property Campo_ichg() As Parameter
			Get
				' A varchar of 50, the same length used for DescrCampo_ichg.
				Return UAUADODBUtil.CriaADODBAParameter("@Campo_ichg", SqlDbType.VarChar, 50)
			End Get
		End Property
 
		Public Shared ReadOnly Property DescrCampo_ichg() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DescrCampo_ichg", SqlDbType.VarChar, 50)
			End Get
		End Property
 
		Public Shared ReadOnly Property UsrAlteracao_ichg() As Parameter
			Get
				' A varchar of 8, shorter than the two other text columns.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_ichg", SqlDbType.VarChar, 8)
			End Get
		End Property
 
		Public Shared ReadOnly Property DtAlteracao_ichg() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_ichg", SqlDbType.DateTime, 0)
			End Get
		End Property

End Class
#End Region	

#Region "MyFields"
''' <summary>
''' Holds one UAUADODB.Field reference per column. Each typed property hands the matching reference
''' to GetField together with the column name.
''' </summary>
Private class MyFields


         Private _Num_ichg As UAUADODB.Field
         Public Property Num_ichg() As UAUADODB.Field

             Get
                 Return _Num_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _Num_ichg = value
             End Set
         End Property
		 
         Private _NumIch_ichg As UAUADODB.Field
         Public Property NumIch_ichg() As UAUADODB.Field

             Get
                 Return _NumIch_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _NumIch_ichg = value
             End Set
         End Property
		 
         Private _Campo_ichg As UAUADODB.Field
         Public Property Campo_ichg() As UAUADODB.Field

             Get
                 Return _Campo_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _Campo_ichg = value
             End Set
         End Property
		 
         Private _DescrCampo_ichg As UAUADODB.Field
         Public Property DescrCampo_ichg() As UAUADODB.Field

             Get
                 Return _DescrCampo_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _DescrCampo_ichg = value
             End Set
         End Property
		 
         Private _UsrAlteracao_ichg As UAUADODB.Field
         Public Property UsrAlteracao_ichg() As UAUADODB.Field

             Get
                 Return _UsrAlteracao_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _UsrAlteracao_ichg = value
             End Set
         End Property
		 
         Private _DtAlteracao_ichg As UAUADODB.Field
         Public Property DtAlteracao_ichg() As UAUADODB.Field

             Get
                 Return _DtAlteracao_ichg
             End Get
             Set(ByVal value As UAUADODB.Field)
                 _DtAlteracao_ichg = value
             End Set
         End Property
		 
 End Class
#End Region	

#Region " Get / Set Properties "    
'**********************
	'get_ Num_ichg - NumIch_ichg - Campo_ichg - DescrCampo_ichg - UsrAlteracao_ichg - DtAlteracao_ichg
	'set_ Num_ichg - NumIch_ichg - Campo_ichg - DescrCampo_ichg - UsrAlteracao_ichg - DtAlteracao_ichg
	'***************************
	Public Overridable Property Num_ichg() As Integer
		Get
			' Reads through the base integer helper from the field that GetField resolves for this
			' column. The string form s_Num_ichg below adds null handling on top of this.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ichg, "Num_ichg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ichg, "Num_ichg"), Value)
		End Set
	End Property


	Public Overridable Property NumIch_ichg() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIch_ichg, "NumIch_ichg"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumIch_ichg, "NumIch_ichg"), Value)
		End Set
	End Property


	Public Overridable Property Campo_ichg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Campo_ichg, "Campo_ichg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Campo_ichg, "Campo_ichg"), Value)
		End Set
	End Property


	Public Overridable Property DescrCampo_ichg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescrCampo_ichg, "DescrCampo_ichg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.DescrCampo_ichg, "DescrCampo_ichg"), Value)
		End Set
	End Property


	Public Overridable Property UsrAlteracao_ichg() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlteracao_ichg, "UsrAlteracao_ichg"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlteracao_ichg, "UsrAlteracao_ichg"), Value)
		End Set
	End Property


	''' <summary>
	''' The DateTime accessor that the DtAlteracao_ichg assignments in AddNew and GetInfoData go
	''' through.
	''' </summary>
	Public Overridable Property DtAlteracao_ichg() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtAlteracao_ichg, "DtAlteracao_ichg"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DtAlteracao_ichg, "DtAlteracao_ichg"), Value)
		End Set
	End Property


	''' <summary>
	''' Each s_ property maps a database null to String.Empty on read and String.Empty to a null on
	''' write. For example, assigning "" stores a null, while assigning "42" is converted by
	''' SetIntegerAsString and stored through the typed Num_ichg setter.
	''' </summary>
	Public Overridable Property s_Num_ichg() As String
		Get
			' The null test uses the column name directly, so a null column returns an empty
			' string before any typed conversion is attempted.
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.Num_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.Num_ichg))
			End If
		End Get
		Set(ByVal value As String)
			' Only the exact empty string means null. A string of spaces goes through the
			' conversion helper instead.
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.Num_ichg)
			Else
				' Assigning through the typed property means the conversion result follows the
				' same field path as a direct Num_ichg write.
				Num_ichg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_NumIch_ichg() As String
		Get
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.NumIch_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumIch_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.NumIch_ichg))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.NumIch_ichg)
			Else
				NumIch_ichg = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_Campo_ichg() As String
		Get
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.Campo_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Campo_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.Campo_ichg))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.Campo_ichg)
			Else
				Campo_ichg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_DescrCampo_ichg() As String
		Get
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.DescrCampo_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DescrCampo_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.DescrCampo_ichg))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.DescrCampo_ichg)
			Else
				DescrCampo_ichg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_UsrAlteracao_ichg() As String
		Get
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.UsrAlteracao_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlteracao_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.UsrAlteracao_ichg))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.UsrAlteracao_ichg)
			Else
				UsrAlteracao_ichg = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	Public Overridable Property s_DtAlteracao_ichg() As String
		Get
			' A null date returns String.Empty. Otherwise the base helper formats the DateTime as
			' text.
			If MyBase.IsColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.DtAlteracao_ichg) Then
			Return String.Empty
			Else
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtAlteracao_ichg,_IntegracaoContabilHCMGrupo.ColumnNames.DtAlteracao_ichg))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
			    MyBase.SetColumnNull(_IntegracaoContabilHCMGrupo.ColumnNames.DtAlteracao_ichg)
			Else
				' A non-empty string is parsed by the base helper and stored through the typed
				' DtAlteracao_ichg setter.
				DtAlteracao_ichg = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property


#End Region
    ''' <summary>
    ''' One MyFields holder per entity instance, shared by all the typed and s_ properties of this
    ''' object.
    ''' </summary>
    Private fields As _IntegracaoContabilHCMGrupo.MyFields = New _IntegracaoContabilHCMGrupo.MyFields

End Class
