' Maps the FluxoCxEstCap table onto a recordset-backed entity: typed properties read and write the
' current row, and string-typed twins translate empty text to and from database null. Nested
' builders register where, aggregate and join conditions on the entity's Query, keyed by the
' constants in ColumnNames and typed by the factories in Parameters. LoadAll and LoadByPrimaryKey
' fill the recordset from QuerySource, and the Get*Command overrides supply the insert, update and
' delete commands. The Info-based AddNew, Insert, Alter and Delete run validation first, and
' Delete also removes the matching row from the loaded recordset so that memory and table stay
' aligned.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Imports UAUADODB

''' <summary>
''' MustInherit, so it is used through a subclass; Delete builds a FluxoCxEstCap, which is such a
''' subclass.
''' </summary>
Public MustInherit Class _FluxoCxEstCap
	Inherits SqlClientEntity


#Region "Where Clause"
	''' <summary>
	''' Filter builder reached through the entity's Where property; each column has a cached
	''' property and an uncached TearOff twin.
	''' </summary>
	<ComVisible(false)> Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Every property read here builds a fresh WhereParameter and appends it to the query, so
	''' reading one twice adds two filters on that column.
	''' </summary>
	<ComVisible(false)> Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub


		Public ReadOnly Property Cap_fccap() As WhereParameter
			Get
				' The column name, a new typed parameter and the Equal operand form the default;
				' the caller can change the returned object afterwards, because the query holds
				' that same instance.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_fccap, Parameters.Cap_fccap, WhereParameter.Operand.Equal)
				' The filter is tied to the entity's QuerySource, so it applies to the table set
				' in the constructor.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_fccap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_fccap, Parameters.Item_fccap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLayout_fccap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLayout_fccap, Parameters.NumLayout_fccap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_FcCap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_FcCap, Parameters.UsrCad_FcCap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_FcCap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_FcCap, Parameters.DataCad_FcCap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ordem_FcCap() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Ordem_FcCap, Parameters.Ordem_FcCap, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Cached accessor: only the first read goes through TearOff and so registers a filter; later
	''' reads return that same object and add nothing.
	''' </summary>
	Public ReadOnly Property Cap_fccap() As WhereParameter 
		Get
			If _Cap_fccap_W Is Nothing Then
				_Cap_fccap_W = TearOff.Cap_fccap
			End If
			Return _Cap_fccap_W
		End Get
	End Property

	Public ReadOnly Property Item_fccap() As WhereParameter 
		Get
			If _Item_fccap_W Is Nothing Then
				_Item_fccap_W = TearOff.Item_fccap
			End If
			Return _Item_fccap_W
		End Get
	End Property

	Public ReadOnly Property NumLayout_fccap() As WhereParameter 
		Get
			If _NumLayout_fccap_W Is Nothing Then
				_NumLayout_fccap_W = TearOff.NumLayout_fccap
			End If
			Return _NumLayout_fccap_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_FcCap() As WhereParameter 
		Get
			If _UsrCad_FcCap_W Is Nothing Then
				_UsrCad_FcCap_W = TearOff.UsrCad_FcCap
			End If
			Return _UsrCad_FcCap_W
		End Get
	End Property

	Public ReadOnly Property DataCad_FcCap() As WhereParameter 
		Get
			If _DataCad_FcCap_W Is Nothing Then
				_DataCad_FcCap_W = TearOff.DataCad_FcCap
			End If
			Return _DataCad_FcCap_W
		End Get
	End Property

	Public ReadOnly Property Ordem_FcCap() As WhereParameter 
		Get
			If _Ordem_FcCap_W Is Nothing Then
				_Ordem_FcCap_W = TearOff.Ordem_FcCap
			End If
			Return _Ordem_FcCap_W
		End Get
	End Property

	''' <summary>
	''' Caches behind the accessors above; they must be cleared together with the query's where
	''' list, or an accessor would hand back a parameter the query no longer holds.
	''' </summary>
	Private _Cap_fccap_W As WhereParameter = Nothing
	Private _Item_fccap_W As WhereParameter = Nothing
	Private _NumLayout_fccap_W As WhereParameter = Nothing
	Private _UsrCad_FcCap_W As WhereParameter = Nothing
	Private _DataCad_FcCap_W As WhereParameter = Nothing
	Private _Ordem_FcCap_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the six caches and then flushes the query's where parameters, so the next accessor
	''' read registers a new filter instead of returning a stale one.
	''' </summary>
	Public Sub WhereClauseReset()

	_Cap_fccap_W = Nothing
	_Item_fccap_W = Nothing
	_NumLayout_fccap_W = Nothing
	_UsrCad_FcCap_W = Nothing
	_DataCad_FcCap_W = Nothing
	_Ordem_FcCap_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives every filter; TearOffWhereParameter reaches it through the
	''' clause.
	''' </summary>
	Private _entity as BusinessEntity
	Public Sub New(ByVal entity as BusinessEntity)
		Me._entity = entity
	End Sub
	
	''' <summary>
	''' Created on first use and kept, so all tear-off reads on this clause share one instance.
	''' </summary>
	Private _tearOff As TearOffWhereParameter = Nothing
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

End Class

#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Mirrors WhereClause for aggregates: TearOff reads add an AggregateParameter each time, and the
''' named properties cache the first one.
''' </summary>
<ComVisible(false)> Public Class AggregateClause

	Public Sub New(ByVal entity as BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffAggregateParameter = Nothing
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Each read creates an AggregateParameter for the column and adds it to the query's aggregate
	''' list; nothing is cached here.
	''' </summary>
	<ComVisible(false)> Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property Cap_fccap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_fccap, Parameters.Cap_fccap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_fccap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_fccap, Parameters.Item_fccap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLayout_fccap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLayout_fccap, Parameters.NumLayout_fccap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_FcCap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_FcCap, Parameters.UsrCad_FcCap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_FcCap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_FcCap, Parameters.DataCad_FcCap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Ordem_FcCap() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_FcCap, Parameters.Ordem_FcCap)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Only the first read reaches the tear-off, so repeated use of Aggregate.Cap_fccap registers a
	''' single aggregate.
	''' </summary>
	Public ReadOnly Property Cap_fccap() As AggregateParameter 
		Get
			If _Cap_fccap_W Is Nothing Then
				_Cap_fccap_W = TearOff.Cap_fccap
			End If
			Return _Cap_fccap_W
		End Get
	End Property

	Public ReadOnly Property Item_fccap() As AggregateParameter 
		Get
			If _Item_fccap_W Is Nothing Then
				_Item_fccap_W = TearOff.Item_fccap
			End If
			Return _Item_fccap_W
		End Get
	End Property

	Public ReadOnly Property NumLayout_fccap() As AggregateParameter 
		Get
			If _NumLayout_fccap_W Is Nothing Then
				_NumLayout_fccap_W = TearOff.NumLayout_fccap
			End If
			Return _NumLayout_fccap_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_FcCap() As AggregateParameter 
		Get
			If _UsrCad_FcCap_W Is Nothing Then
				_UsrCad_FcCap_W = TearOff.UsrCad_FcCap
			End If
			Return _UsrCad_FcCap_W
		End Get
	End Property

	Public ReadOnly Property DataCad_FcCap() As AggregateParameter 
		Get
			If _DataCad_FcCap_W Is Nothing Then
				_DataCad_FcCap_W = TearOff.DataCad_FcCap
			End If
			Return _DataCad_FcCap_W
		End Get
	End Property

	Public ReadOnly Property Ordem_FcCap() As AggregateParameter 
		Get
			If _Ordem_FcCap_W Is Nothing Then
				_Ordem_FcCap_W = TearOff.Ordem_FcCap
			End If
			Return _Ordem_FcCap_W
		End Get
	End Property

	Private _Cap_fccap_W As AggregateParameter = Nothing
	Private _Item_fccap_W As AggregateParameter = Nothing
	Private _NumLayout_fccap_W As AggregateParameter = Nothing
	Private _UsrCad_FcCap_W As AggregateParameter = Nothing
	Private _DataCad_FcCap_W As AggregateParameter = Nothing
	Private _Ordem_FcCap_W As AggregateParameter = Nothing

	''' <summary>
	''' Same reset pattern as WhereClauseReset: clear the caches, then flush the query's aggregate
	''' parameters, so both stay empty together.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Cap_fccap_W = Nothing
	_Item_fccap_W = Nothing
	_NumLayout_fccap_W = Nothing
	_UsrCad_FcCap_W = Nothing
	_DataCad_FcCap_W = Nothing
	_Ordem_FcCap_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity as BusinessEntity
End Class	
#End Region	

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter; conditions are kept in its JoinConditions dictionary, keyed by
	''' column text.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause

		#Region "JoinParameter TearOffs"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, these look the key up first, so each column
		''' gets at most one condition per JoinParameter no matter how often it is read.
		''' </summary>
		<ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Cap_fccap() As JoinCondition
				Get
					Dim where As JoinCondition
					' The key is the bare column name, which differs from the bracketed alias form
					' that AddJoinCondition builds, so the two ways of adding conditions never
					' share a key.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cap_fccap) Then
						where = Me._clause.JoinConditions(ColumnNames.Cap_fccap)
					Else
						' The condition is tagged with the table name as its last argument and
						' starts with an empty third argument and Equal as its operand.
						where = New JoinCondition(ColumnNames.Cap_fccap, Parameters.Cap_fccap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property

			Public ReadOnly Property Item_fccap() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_fccap) Then
						where = Me._clause.JoinConditions(ColumnNames.Item_fccap)
					Else
						where = New JoinCondition(ColumnNames.Item_fccap, Parameters.Item_fccap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property

			Public ReadOnly Property NumLayout_fccap() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLayout_fccap) Then
						where = Me._clause.JoinConditions(ColumnNames.NumLayout_fccap)
					Else
						where = New JoinCondition(ColumnNames.NumLayout_fccap, Parameters.NumLayout_fccap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_FcCap() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_FcCap) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_FcCap)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_FcCap, Parameters.UsrCad_FcCap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property

			Public ReadOnly Property DataCad_FcCap() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_FcCap) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_FcCap)
					Else
						where = New JoinCondition(ColumnNames.DataCad_FcCap, Parameters.DataCad_FcCap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property

			Public ReadOnly Property Ordem_FcCap() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ordem_FcCap) Then
						where = Me._clause.JoinConditions(ColumnNames.Ordem_FcCap)
					Else
						where = New JoinCondition(ColumnNames.Ordem_FcCap, Parameters.Ordem_FcCap, "", WhereParameter.Operand.Equal, false, Nothing, "FluxoCxEstCap")
						Me._clause.AddJoinCondition(where)
					End If

					return where
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Cached on this JoinClause instance only; JoinsProxy returns a new JoinClause on every
		''' lookup, so the dictionary check in the tear-off is what actually prevents duplicates.
		''' </summary>
		Public ReadOnly Property Cap_fccap() As JoinCondition 
			Get
				If _Cap_fccap_J Is Nothing Then
					_Cap_fccap_J = TearOff.Cap_fccap
				End If
				Return _Cap_fccap_J
			End Get
		End Property

		Public ReadOnly Property Item_fccap() As JoinCondition 
			Get
				If _Item_fccap_J Is Nothing Then
					_Item_fccap_J = TearOff.Item_fccap
				End If
				Return _Item_fccap_J
			End Get
		End Property

		Public ReadOnly Property NumLayout_fccap() As JoinCondition 
			Get
				If _NumLayout_fccap_J Is Nothing Then
					_NumLayout_fccap_J = TearOff.NumLayout_fccap
				End If
				Return _NumLayout_fccap_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_FcCap() As JoinCondition 
			Get
				If _UsrCad_FcCap_J Is Nothing Then
					_UsrCad_FcCap_J = TearOff.UsrCad_FcCap
				End If
				Return _UsrCad_FcCap_J
			End Get
		End Property

		Public ReadOnly Property DataCad_FcCap() As JoinCondition 
			Get
				If _DataCad_FcCap_J Is Nothing Then
					_DataCad_FcCap_J = TearOff.DataCad_FcCap
				End If
				Return _DataCad_FcCap_J
			End Get
		End Property

		Public ReadOnly Property Ordem_FcCap() As JoinCondition 
			Get
				If _Ordem_FcCap_J Is Nothing Then
					_Ordem_FcCap_J = TearOff.Ordem_FcCap
				End If
				Return _Ordem_FcCap_J
			End Get
		End Property

		Private _Cap_fccap_J As JoinCondition = Nothing
		Private _Item_fccap_J As JoinCondition = Nothing
		Private _NumLayout_fccap_J As JoinCondition = Nothing
		Private _UsrCad_FcCap_J As JoinCondition = Nothing
		Private _DataCad_FcCap_J As JoinCondition = Nothing
		Private _Ordem_FcCap_J As JoinCondition = Nothing

	
		Public Sub New (ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Built over the wrapped JoinParameter itself, so conditions land in that parameter's
		''' dictionary.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result set through the wrapped JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
	
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Empties the dictionary and the six cached conditions together; clearing only one side
		''' would leave accessors returning conditions the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Cap_fccap_J = Nothing
			Me._Item_fccap_J = Nothing
			Me._NumLayout_fccap_J = Nothing
			Me._UsrCad_FcCap_J = Nothing
			Me._DataCad_FcCap_J = Nothing
			Me._Ordem_FcCap_J = Nothing
		End Sub
	
		''' <summary>
		''' Adds a condition that links a column from another join, or from the base table when
		''' FromJoinClause is Nothing, reusing an existing condition with the same key.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim IFromTableColumn As String 
			' With no source join, the key is the parameter name without "@", for example
			' "@Cap_fccap" becomes "Cap_fccap".
			If FromJoinClause Is Nothing Then
				IFromTableColumn = ColumnParameter.Name.Replace("@","") 
			Else
				' With a source join whose alias is "F1", the parameter "@Item_fccap" gives the
				' key "[F1].[Item_fccap]".
				IFromTableColumn = "[" +  FromJoinClause._joinparameter.JoinedAlias  +  "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			Dim cond As JoinCondition
			' When the key already exists, the stored condition is returned unchanged, and the
			' Operand passed in this call is not applied to it.
			if Me._joinparameter.JoinConditions.ContainsKey(IFromTableColumn) then
				cond = Me._joinparameter.JoinConditions(IFromTableColumn)
			Else
				' The table tag is Nothing here, while the column tear-offs pass the table name.
				cond = New JoinCondition(IFromTableColumn, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(cond)
			End If

			Return cond			
		End Function

	End Class
	#End Region


	#Region "ListAccessor"
		''' <summary>
		''' Alias-indexed view over the query's joins; the entity's Joins property hands the
		''' instance to Query.SetJoins.
		''' </summary>
		<ComVisible(false)> Public Class JoinsProxy
			Inherits ListJoinsParameter

			Public Default ReadOnly Property Item(ByVal JoinedAlias As String) as JoinClause
				Get
					If Me.Contains(JoinedAlias) Then
						' Wraps the stored JoinParameter in a new JoinClause on each call; an
						' alias that is not present gives Nothing rather than an exception.
						Return New JoinClause(MyBase.Item(JoinedAlias))
					Else
						Return Nothing
					End If
				End Get
			End Property

		End Class

		''' <summary>
		''' Parameter factories: every property read calls CriaADODBAParameter again, so each
		''' command or dictionary gets its own parameter object.
		''' </summary>
		<ComVisible(false)> Public Class Parameters 
		
			''' <summary>
			''' The names carry "@"; the insert and join code strips it to get column names, so a
			''' parameter name must equal its column name plus that prefix.
			''' </summary>
			Public Shared ReadOnly Property Cap_fccap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@Cap_fccap", SqlDbType.VarChar, 30)
					End Get
				End Property

			Public Shared ReadOnly Property Item_fccap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@Item_fccap", SqlDbType.VarChar, 40)
					End Get
				End Property

			Public Shared ReadOnly Property NumLayout_fccap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@NumLayout_fccap", SqlDbType.Int, 0)
					End Get
				End Property

			Public Shared ReadOnly Property UsrCad_FcCap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_FcCap", SqlDbType.VarChar, 8)
					End Get
				End Property

			Public Shared ReadOnly Property DataCad_FcCap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@DataCad_FcCap", SqlDbType.DateTime, 0)
					End Get
				End Property

			Public Shared ReadOnly Property Ordem_FcCap() As Parameter
					Get
						Return UAUADODBUtil.CriaADODBAParameter("@Ordem_FcCap", SqlDbType.Int, 0)
					End Get
				End Property

		End Class
	
		''' <summary>
		''' COM-exposed copy of ColumnNames, because ColumnNames itself is marked not visible to
		''' COM; each property just returns the matching constant.
		''' </summary>
		<Microsoft.VisualBasic.ComClass()> Public Class FluxoCxEstCapColumnNames
			
				Public ReadOnly Property Cap_fccap() As String 
					Get
						Return ColumnNames.Cap_fccap
					End Get
				End Property

				Public ReadOnly Property Item_fccap() As String 
					Get
						Return ColumnNames.Item_fccap
					End Get
				End Property

				Public ReadOnly Property NumLayout_fccap() As String 
					Get
						Return ColumnNames.NumLayout_fccap
					End Get
				End Property

				Public ReadOnly Property UsrCad_FcCap() As String 
					Get
						Return ColumnNames.UsrCad_FcCap
					End Get
				End Property

				Public ReadOnly Property DataCad_FcCap() As String 
					Get
						Return ColumnNames.DataCad_FcCap
					End Get
				End Property

				Public ReadOnly Property Ordem_FcCap() As String 
					Get
						Return ColumnNames.Ordem_FcCap
					End Get
				End Property

		End Class
	#End Region	

	''' <summary>
	''' Column names used as keys for field access, null checks, filters and join conditions; they
	''' must match the database columns exactly.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames
	
		Public Const Cap_fccap As String = "Cap_fccap"
		Public Const Item_fccap As String = "Item_fccap"
		Public Const NumLayout_fccap As String = "NumLayout_fccap"
		Public Const UsrCad_FcCap As String = "UsrCad_FcCap"
		Public Const DataCad_FcCap As String = "DataCad_FcCap"
		Public Const Ordem_FcCap As String = "Ordem_FcCap"

	End Class

	''' <summary>
	''' QuerySource names the table for LoadAll, LoadByPrimaryKey and the generated insert, update
	''' and delete SQL.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "FluxoCxEstCap"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub

	''' <summary>
	''' No parameters are needed, so Nothing is passed as the parameter dictionary.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim al As System.Collections.Specialized.ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, al, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the rows matching the three key columns, which are the same three that
	''' GetPrimaryKeyFields lists.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(
	ByVal Cap_fccap As String, ByVal Item_fccap As String, ByVal NumLayout_fccap As Integer) As Boolean

		' Parameters in key order: the dictionary is keyed by parameter object and holds the
		' argument as its value.
		Dim al As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary() 
		Dim whereClauseString as String = ""

		al.Add (Parameters.Cap_fccap, Cap_fccap)
		al.Add (Parameters.Item_fccap, Item_fccap)
		al.Add (Parameters.NumLayout_fccap, NumLayout_fccap)
		' The declaration prefix is built from the dictionary, so it must be filled before this
		' call.
		Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(al)
		' whereClauseString is still empty here, so this line ends in "WHERE "; the key predicate
		' is appended only when LoadFromSql is called.
		query += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClauseString
			whereClauseString = MyBase.GetWherePrimaryKey()
		
		' The final text is the declarations, the SELECT ending in "WHERE ", and then the
		' predicate returned by GetWherePrimaryKey.
		Return MyBase.LoadFromSql(query +  whereClauseString, al, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Private __ColumnNamesCOM As FluxoCxEstCapColumnNames = Nothing

	''' <summary>
	''' Created once per entity and reused, so COM clients get the same names object on every call.
	''' </summary>
	Public Function ColumnNamesCOM() As FluxoCxEstCapColumnNames 

		If __ColumnNamesCOM Is Nothing Then
			__ColumnNamesCOM = New FluxoCxEstCapColumnNames 
		End If

		Return __ColumnNamesCOM
	End Function



	''' <summary>
	''' Each typed accessor passes its MyFields slot together with the column name to the base
	''' GetField, then converts with the matching Get or Set helper.
	''' </summary>
	Public Overridable Property Cap_fccap() As String
		Get 
			Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_fccap, ColumnNames.Cap_fccap))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Cap_fccap, ColumnNames.Cap_fccap), Value)
		End Set
	End Property

	Public Overridable Property Item_fccap() As String
		Get 
			Return MyBase.GetString(MyBase.GetField(Me.fields.Item_fccap, ColumnNames.Item_fccap))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Item_fccap, ColumnNames.Item_fccap), Value)
		End Set
	End Property

	Public Overridable Property NumLayout_fccap() As Integer
		Get 
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLayout_fccap, ColumnNames.NumLayout_fccap))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumLayout_fccap, ColumnNames.NumLayout_fccap), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_FcCap() As String
		Get 
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_FcCap, ColumnNames.UsrCad_FcCap))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_FcCap, ColumnNames.UsrCad_FcCap), Value)
		End Set
	End Property

	Public Overridable Property DataCad_FcCap() As Date
		Get 
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_FcCap, ColumnNames.DataCad_FcCap))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_FcCap, ColumnNames.DataCad_FcCap), Value)
		End Set
	End Property

	Public Overridable Property Ordem_FcCap() As Integer
		Get 
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Ordem_FcCap, ColumnNames.Ordem_FcCap))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Ordem_FcCap, ColumnNames.Ordem_FcCap), Value)
		End Set
	End Property


	''' <summary>
	''' String twins: a null column reads as String.Empty, and assigning String.Empty stores null.
	''' </summary>
	Public Overridable Property s_Cap_fccap() As String
		Get 
			' The null check comes first, so a null column yields "" and not the formatted default
			' value.
			If Me.IsColumnNull(ColumnNames.Cap_fccap) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_fccap, ColumnNames.Cap_fccap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Cap_fccap)
			Else
				' The parsed value is assigned through the typed property, so an override of
				' Cap_fccap in a subclass also applies to this path.
				Me.Cap_fccap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_fccap() As String
		Get 
			If Me.IsColumnNull(ColumnNames.Item_fccap) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_fccap, ColumnNames.Item_fccap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Item_fccap)
			Else
				Me.Item_fccap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For this integer column, "" clears it to null and text such as "12" is parsed by
	''' SetIntegerAsString and then stored through NumLayout_fccap.
	''' </summary>
	Public Overridable Property s_NumLayout_fccap() As String
		Get 
			If Me.IsColumnNull(ColumnNames.NumLayout_fccap) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLayout_fccap, ColumnNames.NumLayout_fccap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumLayout_fccap)
			Else
				Me.NumLayout_fccap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_FcCap() As String
		Get 
			If Me.IsColumnNull(ColumnNames.UsrCad_FcCap) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_FcCap, ColumnNames.UsrCad_FcCap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_FcCap)
			Else
				Me.UsrCad_FcCap = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The date is formatted on read by GetDateTimeAsString and parsed on write by
	''' SetDateTimeAsString; "" stores null.
	''' </summary>
	Public Overridable Property s_DataCad_FcCap() As String
		Get 
			If Me.IsColumnNull(ColumnNames.DataCad_FcCap) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_FcCap, ColumnNames.DataCad_FcCap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_FcCap)
			Else
				Me.DataCad_FcCap = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ordem_FcCap() As String
		Get 
			If Me.IsColumnNull(ColumnNames.Ordem_FcCap) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Ordem_FcCap, ColumnNames.Ordem_FcCap))
			End If
		End Get
		Set(ByVal Value As String)                
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Ordem_FcCap)
			Else
				Me.Ordem_FcCap = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Built on first access and kept, so filters added through Where accumulate until
	''' WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If

				Return _whereClause
			End Get
		End Property
	
		Private _aggregateClause as AggregateClause = Nothing
		''' <summary>
		''' Built on first access and kept, so aggregates accumulate until AggregateClauseReset is
		''' called.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If

				Return _aggregateClause
			End Get
		End Property

	''' <summary>
	''' Builds a positional INSERT in which each "?" binds to the parameter at the same position, so
	''' column order follows CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim csSql1 As StringBuilder = new StringBuilder()
		Dim csSql2 As StringBuilder = new StringBuilder()


		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText  

		CreateParameters(cmd)

		Dim p As Parameter
		' For the six parameters this produces "[Cap_fccap],...,[Ordem_FcCap]," and
		' "?,?,?,?,?,?,".
		For Each p In cmd.Parameters
			csSql1.Append("[")
			csSql1.Append(p.Name.Replace("@",""))
			csSql1.Append("],") 
			csSql2.Append("?,") 
		Next

		' ToString(0, Length - 1) drops the trailing comma; CreateParameters always appends six
		' parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, csSql1.ToString(0, csSql1.Length - 1), csSql2.ToString(0, csSql2.Length - 1))

	    Return cmd

	End Function
	
	''' <summary>
	''' The parameters are appended before GetSQLUpdate runs, because the SQL text is built from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText  
		CreateParameters(cmd)

		cmd.CommandText  = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd    	
	End Function
	
	''' <summary>
	''' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim csSql1 As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText  
		cmd.Parameters.Append (Parameters.Cap_fccap)
		cmd.Parameters.Append (Parameters.Item_fccap)
		cmd.Parameters.Append (Parameters.NumLayout_fccap)

		' The declaration prefix is built from the parameters already appended, and the DELETE
		' statement follows it.
		cmd.CommandText  = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText  += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' This order sets the column list and the placeholder order of the INSERT, so it must match
	''' the order in which values are bound.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
				
		cmd.Parameters.Append (Parameters.Cap_fccap)
		cmd.Parameters.Append (Parameters.Item_fccap)
		cmd.Parameters.Append (Parameters.NumLayout_fccap)
		cmd.Parameters.Append (Parameters.UsrCad_FcCap)
		cmd.Parameters.Append (Parameters.DataCad_FcCap)
		cmd.Parameters.Append (Parameters.Ordem_FcCap)
	End Sub

	''' <summary>
	''' The key is the three leading columns; LoadByPrimaryKey, GetDeleteCommand and both Delete
	''' overloads all take the same three.
	''' </summary>
	Protected  Overrides Function GetPrimaryKeyFields() As String()
		Return New String (){"Cap_fccap", "Item_fccap", "NumLayout_fccap"}		
	End Function

	''' <summary>
	''' Moves the current row to a zero-based position by rewinding and stepping forward, clamped to
	''' the first and last rows.
	''' </summary>
	Public Sub Item (ByVal Index as integer)
		Dim i as Integer 
		' This test runs first. An Index at or above RowCount steps once per row after the
		' first and so ends on the last row. With no rows, every Index takes this branch and
		' the loop runs zero times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			For i = 0 To RowCount - 2 Step 1
				MyBase.MoveNext()
			Next
			
			Exit Sub 
		End If

		' Zero or a negative Index rests on the first row; this is reached only when at least one
		' row exists.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If


		' Index 2 with five rows: rewind, then two MoveNext calls, leaving the third row current.
		MyBase.Rewind()
			For i= 0 To Index - 1 Step 1
				MyBase.MoveNext()
			Next
		Return 
	End Sub

	''' <summary>
	''' Created once and registered with Query through SetJoins on the first access only, so later
	''' reads reuse the same registered proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get            
	End Property
	
	''' <summary>
	''' Validation entry point for AddNew, Insert and Alter; the bare Throw rethrows with the
	''' original stack trace kept.
	''' </summary>
	Private Sub ValidaDados(ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
				
		Try
			
			ValidaDadosNotNull(objFluxoCxEstCapInfo)
		Catch ex as Exception
			Throw           
		End Try
		

	End Sub

	Private Sub ValidaDELETE(ByVal Cap_fccap As String, ByVal Item_fccap As String, ByVal NumLayout_fccap As Integer)
				
					
		
	End Sub
	
	''' <summary>
	''' Collects the names of every missing field into one comma-separated list, so the caller sees
	''' all failures in a single exception.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
		
		Dim strCampos As String = ""
		
		Try
	
			' Only the three string fields can be Nothing; if Cap_fccap and UsrCad_FcCap are both
			' missing, the list becomes "Cap_fccap,UsrCad_FcCap,".
			If objFluxoCxEstCapInfo.Cap_fccap Is Nothing Then 
				strCampos = strCampos + "Cap_fccap," 
			End If
		
			If objFluxoCxEstCapInfo.Item_fccap Is Nothing Then 
				strCampos = strCampos + "Item_fccap," 
			End If
		
		
			If objFluxoCxEstCapInfo.UsrCad_FcCap Is Nothing Then 
				strCampos = strCampos + "UsrCad_FcCap," 
			End If
		
		
			' A DataCad_FcCap equal to the value parsed from this time literal is reported just as
			' a missing field is.
			If objFluxoCxEstCapInfo.DataCad_FcCap = CDate("#12:00:00 AM#") Then
				strCampos = strCampos + "DataCad_FcCap,"  
			End If
		
		
			' The list, including its trailing comma, goes into the second argument of
			' ExceptionValoresInvalidos.
			If strCampos <> "" Then
				Throw new ExceptionValoresInvalidos("", strCampos)
			End If               
		Catch ex as Exception
			Throw
		End Try
		
	End Sub
	
	''' <summary>
	''' Validates, then either reuses the loaded row with the same key or adds a new row, and copies
	''' all six fields into the row that is current.
	''' </summary>
	Public Overloads Sub AddNew (ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
		
		Try
			
			ValidaDados(objFluxoCxEstCapInfo)
			' With no rows loaded there is nothing to match, so a new row is added directly.
			If RowCount <> 0 Then
				FindByPrimaryKey(objFluxoCxEstCapInfo)
				' EOF after the search means no loaded row has this key; otherwise the found row
				' stays current and its fields are overwritten.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The assignments go to whichever row is current, the new row or the matched one.
			Cap_fccap = objFluxoCxEstCapInfo.Cap_fccap
			Item_fccap = objFluxoCxEstCapInfo.Item_fccap
			NumLayout_fccap = objFluxoCxEstCapInfo.NumLayout_fccap
			UsrCad_FcCap = objFluxoCxEstCapInfo.UsrCad_FcCap
			DataCad_FcCap = objFluxoCxEstCapInfo.DataCad_FcCap
			Ordem_FcCap = objFluxoCxEstCapInfo.Ordem_FcCap
			
		Catch ex as Exception
			Throw               
		End Try
		
	End Sub
		''' <summary>
		''' Validation runs before the base Insert, so invalid data raises ExceptionValoresInvalidos
		''' before the base call is made.
		''' </summary>
		Public Sub Insert (ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
		
		Try
			
			ValidaDados(objFluxoCxEstCapInfo)
			MyBase.Insert(objFluxoCxEstCapInfo)
			
		Catch ex as Exception
			Throw              
		End Try
		
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then the base Alter.
	''' </summary>
	Public Sub Alter (ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
		
		Try
			
			ValidaDados(objFluxoCxEstCapInfo)
			MyBase.Alter(objFluxoCxEstCapInfo)
			
		Catch ex as Exception
			Throw              
		End Try
		
	End Sub
	
	''' <summary>
	''' Key-only overload: it builds an Info holding just the three keys and forwards it, so the
	''' non-key fields are neither needed nor validated.
	''' </summary>
	Public Sub Delete (ByVal Cap_fccap As String, ByVal Item_fccap As String, ByVal NumLayout_fccap As Integer)
		
		try
			
			ValidaDELETE(Cap_fccap, Item_fccap, NumLayout_fccap)
			
			Dim objFluxoCxEstCapInfo as FluxoCxEstCapInfo = New FluxoCxEstCapInfo()
			objFluxoCxEstCapInfo.Cap_fccap = Cap_fccap
			objFluxoCxEstCapInfo.Item_fccap = Item_fccap
			objFluxoCxEstCapInfo.NumLayout_fccap = NumLayout_fccap
			
			Delete(objFluxoCxEstCapInfo)
			
		Catch ex As Exception
			Throw 
	    End Try     
	    
	End Sub
	
	''' <summary>
	''' Deletes through the base and then removes the same key from the loaded recordset, so the
	''' in-memory rows match the table.
	''' </summary>
	Public Sub Delete (ByVal objFluxoCxEstCapInfo As FluxoCxEstCapInfo)
		
		Dim objFluxoCxEstCap As FluxoCxEstCap = New FluxoCxEstCap()
		
		Try
			
			ValidaDELETE(objFluxoCxEstCapInfo.Cap_fccap, objFluxoCxEstCapInfo.Item_fccap, objFluxoCxEstCapInfo.NumLayout_fccap)
			' The base delete runs first; if it throws, the local recordset is left as it was.
			MyBase.Delete(objFluxoCxEstCapInfo)
			
			' With nothing loaded there is no local row to remove.
			If RowCount <> 0 Then
				' Saves the position and filter before FindByPrimaryKey moves the cursor;
				' RestaurarPosicaoFiltro later puts them back.
				ArmazenarPosicaoEFiltro()
				Dim objFluxoCxEstCapKey as FluxoCxEstCapInfo = New FluxoCxEstCapInfo()
				
				objFluxoCxEstCapKey.Cap_fccap = objFluxoCxEstCapInfo.Cap_fccap
				objFluxoCxEstCapKey.Item_fccap = objFluxoCxEstCapInfo.Item_fccap
				objFluxoCxEstCapKey.NumLayout_fccap = objFluxoCxEstCapInfo.NumLayout_fccap
				' The search uses an Info carrying only the three key values.
				MyBase.FindByPrimaryKey(objFluxoCxEstCapKey)
				' When the key is not loaded, the recordset is not changed; when it is, the
				' current row is deleted and AcceptChanges is applied to that row.
				if Not DefaultView.EOF Then
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw 
	    End Try     

	End Sub

	''' <summary>
	''' Copies the current row into a new FluxoCxEstCapInfo, the same type that AddNew, Insert,
	''' Alter and Delete take.
	''' </summary>
	Public Function GetInfoData() As FluxoCxEstCapInfo

		Dim objFluxoCxEstCapInfo as FluxoCxEstCapInfo = New FluxoCxEstCapInfo()
		
		' EOF or BOF means the recordset has no current row. In that case an Info holding
		' only default values is returned, and no field is read.
		If DefaultView.EOF OrElse DefaultView.BOF Then
			Return objFluxoCxEstCapInfo
		End If
			' Each value is read through the Overridable typed properties, so subclass overrides
			' shape the copy.
			objFluxoCxEstCapInfo.Cap_fccap = Me.Cap_fccap
			objFluxoCxEstCapInfo.Item_fccap = Me.Item_fccap
			objFluxoCxEstCapInfo.NumLayout_fccap = Me.NumLayout_fccap
			objFluxoCxEstCapInfo.UsrCad_FcCap = Me.UsrCad_FcCap
			objFluxoCxEstCapInfo.DataCad_FcCap = Me.DataCad_FcCap
			objFluxoCxEstCapInfo.Ordem_FcCap = Me.Ordem_FcCap

		Return objFluxoCxEstCapInfo

	End Function

	''' <summary>
	''' One holder per entity, passed slot by slot to GetField by the typed accessors.
	''' </summary>
	Private  fields as MyFields = new MyFields()


	''' <summary>
	''' Plain holder with one Field slot per column; it has no logic of its own.
	''' </summary>
	Private Class MyFields
		Public Property Cap_fccap() As Field 
			Get 
				Return Me._Cap_fccap
			End Get
			Set(value As Field) 
				Me._Cap_fccap = value
			End Set
		End Property

		Public Property Item_fccap() As Field 
			Get 
				Return Me._Item_fccap
			End Get
			Set(value As Field) 
				Me._Item_fccap = value
			End Set
		End Property

		Public Property NumLayout_fccap() As Field 
			Get 
				Return Me._NumLayout_fccap
			End Get
			Set(value As Field) 
				Me._NumLayout_fccap = value
			End Set
		End Property

		Public Property UsrCad_FcCap() As Field 
			Get 
				Return Me._UsrCad_FcCap
			End Get
			Set(value As Field) 
				Me._UsrCad_FcCap = value
			End Set
		End Property

		Public Property DataCad_FcCap() As Field 
			Get 
				Return Me._DataCad_FcCap
			End Get
			Set(value As Field) 
				Me._DataCad_FcCap = value
			End Set
		End Property

		Public Property Ordem_FcCap() As Field 
			Get 
				Return Me._Ordem_FcCap
			End Get
			Set(value As Field) 
				Me._Ordem_FcCap = value
			End Set
		End Property

	
		Private _Cap_fccap As Field
		Private _Item_fccap As Field
		Private _NumLayout_fccap As Field
		Private _UsrCad_FcCap As Field
		Private _DataCad_FcCap As Field
		Private _Ordem_FcCap As Field

	End Class
	
End Class
