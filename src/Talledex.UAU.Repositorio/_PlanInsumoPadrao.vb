' Maps the PlanInsumoPadrao table onto a SqlClientEntity, holding its seven columns as typed and
' string-formatted properties over the current row of a loaded result. Loads go through
' LoadFromSql, and writes go through the Get*Command overrides, which build ADODB commands from
' the shared Parameters factory and the table name in QuerySource. Where, Aggregate and Joins each
' expose a lazily created builder whose per-column properties register WhereParameter,
' AggregateParameter or JoinCondition objects on the entity's Query, so they must be used before
' the query runs. The Info-based AddNew, Insert, Alter and Delete run ValidaDados first, then pass
' the call to the base entity and keep the loaded rows in step with it.
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL.FTS
Imports UAUADODB

Public MustInherit Class _PlanInsumoPadrao
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name spliced into every SELECT, INSERT, UPDATE and DELETE built
		' in this class, so it must be set before any load or command method runs.
		Me.QuerySource = "PlanInsumoPadrao"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Reads every row and column of the table. Passing Nothing as the parameter list matches a
	''' statement with no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listParams As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParams, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Fills the entity with the row or rows matching the three-column key CodIns_pi, NumPlt_pi and
	''' NumPpl_pi. Its result is whatever LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodIns_pi As String, ByVal NumPlt_pi As Integer, ByVal NumPpl_pi As Integer) As Boolean
		Dim listParams As New ListDictionary()
		Dim wherePk As String = ""

		' The three key values are added in the same order as GetPrimaryKeyFields, so the
		' parameter declarations and the key condition line up.
		listParams.Add(Parameters.CodIns_pi, CodIns_pi)
		listParams.Add(Parameters.NumPlt_pi, NumPlt_pi)
		listParams.Add(Parameters.NumPpl_pi, NumPpl_pi)

		' CriaDeclaracaoParametros builds a declaration prefix from the parameter list, and the
		' SELECT is appended after it so both go out as one command text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listParams)
		' wherePk is still empty at this point, so this line ends with "WHERE ". The key condition
		' from GetWherePrimaryKey enters the SQL only through the concatenation in the return
		' statement.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		wherePk = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & wherePk, listParams, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on this table's columns. Each column property hands out one
	''' WhereParameter, cached until WhereClauseReset runs.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused, so every cached column property below draws from
		''' the same tear-off.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity through the clause's private _entity field, which
			''' the nested class can read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' A new WhereParameter with the Equal operand is built and added to the entity's Query
			''' on every read. Reading this directly twice adds the condition twice, unlike the
			''' cached WhereClause.CodIns_pi.
			''' </summary>
			Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodIns_pi, Parameters.CodIns_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPlt_pi, Parameters.NumPlt_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPpl_pi, Parameters.NumPpl_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_pi, Parameters.AtInat_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Unid_pi, Parameters.Unid_pi, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region

		''' <summary>
		''' Only the first read calls the tear-off. Later reads return the same WhereParameter, so
		''' the condition is registered on the Query once until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _CodIns_pi_W Is Nothing Then
					_CodIns_pi_W = TearOff.CodIns_pi
				End If
				Return _CodIns_pi_W
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumPlt_pi_W Is Nothing Then
					_NumPlt_pi_W = TearOff.NumPlt_pi
				End If
				Return _NumPlt_pi_W
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumPpl_pi_W Is Nothing Then
					_NumPpl_pi_W = TearOff.NumPpl_pi
				End If
				Return _NumPpl_pi_W
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _AtInat_pi_W Is Nothing Then
					_AtInat_pi_W = TearOff.AtInat_pi
				End If
				Return _AtInat_pi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrAlt_pi_W Is Nothing Then
					_UsrAlt_pi_W = TearOff.UsrAlt_pi
				End If
				Return _UsrAlt_pi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataAlt_pi_W Is Nothing Then
					_DataAlt_pi_W = TearOff.DataAlt_pi
				End If
				Return _DataAlt_pi_W
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Unid_pi_W Is Nothing Then
					_Unid_pi_W = TearOff.Unid_pi
				End If
				Return _Unid_pi_W
			End Get
		End Property

		Private _CodIns_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumPlt_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumPpl_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _AtInat_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAlt_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Unid_pi_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the seven cached parameters and also flushes the Query's where list. Skipping the
		''' flush would leave old conditions in the query while new reads registered fresh ones next
		''' to them.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodIns_pi_W = Nothing
		_NumPlt_pi_W = Nothing
		_NumPpl_pi_W = Nothing
		_AtInat_pi_W = Nothing
		_UsrAlt_pi_W = Nothing
		_DataAlt_pi_W = Nothing
		_Unid_pi_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause is made per entity and bound to it, so its cached parameters belong to this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, but each column property registers an AggregateParameter
	''' through AddAggregateParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


		''' <summary>
		''' Builds an aggregate over CodIns_pi and adds it to the Query on every read. The cached
		''' AggregateClause.CodIns_pi limits this to one registration.
		''' </summary>
		Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_pi, Parameters.CodIns_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPlt_pi, Parameters.NumPlt_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPpl_pi, Parameters.NumPpl_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_pi, Parameters.AtInat_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unid_pi, Parameters.Unid_pi)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region

		''' <summary>
		''' Caches the first aggregate for the column, so repeated reads change the same parameter
		''' instead of stacking new ones.
		''' </summary>
		Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _CodIns_pi_W Is Nothing Then
					_CodIns_pi_W = TearOff.CodIns_pi
				End If
				Return _CodIns_pi_W
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumPlt_pi_W Is Nothing Then
					_NumPlt_pi_W = TearOff.NumPlt_pi
				End If
				Return _NumPlt_pi_W
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumPpl_pi_W Is Nothing Then
					_NumPpl_pi_W = TearOff.NumPpl_pi
				End If
				Return _NumPpl_pi_W
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AtInat_pi_W Is Nothing Then
					_AtInat_pi_W = TearOff.AtInat_pi
				End If
				Return _AtInat_pi_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrAlt_pi_W Is Nothing Then
					_UsrAlt_pi_W = TearOff.UsrAlt_pi
				End If
				Return _UsrAlt_pi_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataAlt_pi_W Is Nothing Then
					_DataAlt_pi_W = TearOff.DataAlt_pi
				End If
				Return _DataAlt_pi_W
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Unid_pi_W Is Nothing Then
					_Unid_pi_W = TearOff.Unid_pi
				End If
				Return _Unid_pi_W
			End Get
		End Property

		Private _CodIns_pi_W As AggregateParameter = Nothing
		Private _NumPlt_pi_W As AggregateParameter = Nothing
		Private _NumPpl_pi_W As AggregateParameter = Nothing
		Private _AtInat_pi_W As AggregateParameter = Nothing
		Private _UsrAlt_pi_W As AggregateParameter = Nothing
		Private _DataAlt_pi_W As AggregateParameter = Nothing
		Private _Unid_pi_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregates and flushes them from the Query, so the next property read
		''' registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodIns_pi_W = Nothing
		_NumPlt_pi_W = Nothing
		_NumPpl_pi_W = Nothing
		_AtInat_pi_W = Nothing
		_UsrAlt_pi_W = Nothing
		_DataAlt_pi_W = Nothing
		_Unid_pi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list and exposes this table's columns as join
	''' conditions on it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

#Region "JoinParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub


		''' <summary>
		''' Looks the condition up by its bare column name in the JoinParameter's JoinConditions and
		''' creates it only if missing. Repeated reads, even through a new tear-off, return the same
		''' condition instead of adding a duplicate.
		''' </summary>
		Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodIns_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.CodIns_pi)
				Else
					' The new condition uses the Equal operand, an empty third argument, False,
					' Nothing and the table name PlanInsumoPadrao as its last argument.
					where = New JoinCondition(ColumnNames.CodIns_pi, Parameters.CodIns_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPlt_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.NumPlt_pi)
				Else
					where = New JoinCondition(ColumnNames.NumPlt_pi, Parameters.NumPlt_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPpl_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.NumPpl_pi)
				Else
					where = New JoinCondition(ColumnNames.NumPpl_pi, Parameters.NumPpl_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.AtInat_pi)
				Else
					where = New JoinCondition(ColumnNames.AtInat_pi, Parameters.AtInat_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlt_pi)
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_pi, Parameters.UsrAlt_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.DataAlt_pi)
				Else
					where = New JoinCondition(ColumnNames.DataAlt_pi, Parameters.DataAlt_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As JoinCondition = Nothing

				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Unid_pi) Then
					where = Me._clause.JoinConditions(ColumnNames.Unid_pi)
				Else
					where = New JoinCondition(ColumnNames.Unid_pi, Parameters.Unid_pi, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "PlanInsumoPadrao")
					Me._clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
#End Region

		''' <summary>
		''' Caches the condition in this JoinClause instance. The condition itself lives in the
		''' JoinParameter, so it persists even when JoinsProxy hands out a new JoinClause.
		''' </summary>
		Public ReadOnly Property CodIns_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodIns_pi_J Is Nothing Then
					_CodIns_pi_J = TearOff.CodIns_pi
				End If
				Return _CodIns_pi_J
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumPlt_pi_J Is Nothing Then
					_NumPlt_pi_J = TearOff.NumPlt_pi
				End If
				Return _NumPlt_pi_J
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumPpl_pi_J Is Nothing Then
					_NumPpl_pi_J = TearOff.NumPpl_pi
				End If
				Return _NumPpl_pi_J
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AtInat_pi_J Is Nothing Then
					_AtInat_pi_J = TearOff.AtInat_pi
				End If
				Return _AtInat_pi_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrAlt_pi_J Is Nothing Then
					_UsrAlt_pi_J = TearOff.UsrAlt_pi
				End If
				Return _UsrAlt_pi_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataAlt_pi_J Is Nothing Then
					_DataAlt_pi_J = TearOff.DataAlt_pi
				End If
				Return _DataAlt_pi_J
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Unid_pi_J Is Nothing Then
					_Unid_pi_J = TearOff.Unid_pi
				End If
				Return _Unid_pi_J
			End Get
		End Property

		Private _CodIns_pi_J As JoinCondition = Nothing
		Private _NumPlt_pi_J As JoinCondition = Nothing
		Private _NumPpl_pi_J As JoinCondition = Nothing
		Private _AtInat_pi_J As JoinCondition = Nothing
		Private _UsrAlt_pi_J As JoinCondition = Nothing
		Private _DataAlt_pi_J As JoinCondition = Nothing
		Private _Unid_pi_J As JoinCondition = Nothing

		''' <summary>
		''' Adds a column from the joined table to the query's result set through the underlying
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as string)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and the seven cached references together.
		''' Clearing only one side would let a cached property return a condition the join no longer
		''' holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_CodIns_pi_J = Nothing
			_NumPlt_pi_J = Nothing
			_NumPpl_pi_J = Nothing
			_AtInat_pi_J = Nothing
			_UsrAlt_pi_J = Nothing
			_DataAlt_pi_J = Nothing
			_Unid_pi_J = Nothing
		End Sub

		''' <summary>
		''' Adds or reuses a join condition whose key is the parameter's column name. The name is
		''' qualified with another join's alias when FromJoinClause is given, and Operand defaults
		''' to Equal.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) as Talledex.UAU.DAL.JoinCondition

			Dim joinCondition As Talledex.UAU.DAL.JoinCondition = Nothing
			Dim FullName as string = Nothing

			If FromJoinClause Is Nothing Then
				' Without a source join the key is the bare column name. For "@NumPlt_pi" that is
				' "NumPlt_pi", the same key the tear-off properties use, so both paths find each
				' other's conditions.
				FullName = ColumnParameter.Name.Replace("@","")
			Else
				' With a source join whose alias is X, "@NumPlt_pi" becomes "[X].[NumPlt_pi]".
				' This keeps conditions on same-named columns of different joins apart.
				FullName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' Reusing an existing key keeps the first condition and ignores the Operand passed on
			' later calls.
			If _joinparameter.JoinConditions.ContainsKey(FullName) Then
				joinCondition = _joinparameter.JoinConditions(FullName)
			Else
				joinCondition = New Talledex.UAU.DAL.JoinCondition(FullName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition
		End Function

		Private _joinparameter as Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' A typed view over the Query's join list whose indexer wraps each stored JoinParameter in
	''' this table's JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
	Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on each call, or Nothing when no join has that alias. Callers
		''' must check for Nothing before reading columns.
		''' </summary>
		Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias as string) As _PlanInsumoPadrao.JoinClause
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

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access rather than caching. Names carry the
	''' "@" prefix that the insert builder and AddJoinCondition strip to get column names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters


		Public Shared ReadOnly Property CodIns_pi() As Parameter
			Get
				' VarChar of size 10. UsrAlt_pi and Unid_pi below use sizes 8 and 5, and the
				' numeric and date types pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_pi", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property NumPlt_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPlt_pi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPpl_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPpl_pi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_pi", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_pi", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_pi", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Unid_pi() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Unid_pi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

	End Class

#Region "String Property Definitions"

	''' <summary>
	''' Exposes the column names as instance properties through a ComClass, since COM clients cannot
	''' read the constants in ColumnNames.
	''' </summary>
	<ComClass()>
	Public Class PlanInsumoPadraoColumnNames

		Public ReadOnly Property CodIns_pi() As String
			Get
				Return ColumnNames.CodIns_pi
			End Get
		End Property

		Public ReadOnly Property NumPlt_pi() As String
			Get
				Return ColumnNames.NumPlt_pi
			End Get
		End Property

		Public ReadOnly Property NumPpl_pi() As String
			Get
				Return ColumnNames.NumPpl_pi
			End Get
		End Property

		Public ReadOnly Property AtInat_pi() As String
			Get
				Return ColumnNames.AtInat_pi
			End Get
		End Property

		Public ReadOnly Property UsrAlt_pi() As String
			Get
				Return ColumnNames.UsrAlt_pi
			End Get
		End Property

		Public ReadOnly Property DataAlt_pi() As String
			Get
				Return ColumnNames.DataAlt_pi
			End Get
		End Property

		Public ReadOnly Property Unid_pi() As String
			Get
				Return ColumnNames.Unid_pi
			End Get
		End Property

	End Class
	''' <summary>
	''' Column-name constants shared by the Where, Aggregate and Join builders, the key list and the
	''' field accessors, so renaming one changes every use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		Public Const CodIns_pi As String = "CodIns_pi"
		Public Const NumPlt_pi As String = "NumPlt_pi"
		Public Const NumPpl_pi As String = "NumPpl_pi"
		Public Const AtInat_pi As String = "AtInat_pi"
		Public Const UsrAlt_pi As String = "UsrAlt_pi"
		Public Const DataAlt_pi As String = "DataAlt_pi"
		Public Const Unid_pi As String = "Unid_pi"


	End Class
#End Region

	''' <summary>
	''' Builds a positional INSERT over all seven columns in the order CreateParameters appends
	''' them.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()

		Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		Dim param As Parameter
		' Each parameter adds "[name]," to the column list and "?," to the values, with the "@"
		' dropped from the name.
		For Each param In cmd.Parameters
			columns.Append("[")
			columns.Append(param.Name.Replace("@",""))
			columns.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) trims the trailing comma from both lists. With seven parameters
		' this gives "[CodIns_pi],...,[Unid_pi]" and seven "?" placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The update text comes from GetSQLUpdate given the seven parameters, so their order and names
	''' must match what that builder expects.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Deletes one row by its key. Only the three key parameters are appended, in the order of
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim pk_str As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodIns_pi)
		cmd.Parameters.Append(Parameters.NumPlt_pi)
		cmd.Parameters.Append(Parameters.NumPpl_pi)

		' The declaration prefix is built from the command's own parameters and then the DELETE
		' with the key condition is appended to it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' The one place that fixes the column order for INSERT and UPDATE. Adding a column means
	''' adding it here, in Parameters, in ColumnNames and as a property.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.CodIns_pi)
		cmd.Parameters.Append(Parameters.NumPlt_pi)
		cmd.Parameters.Append(Parameters.NumPpl_pi)
		cmd.Parameters.Append(Parameters.AtInat_pi)
		cmd.Parameters.Append(Parameters.UsrAlt_pi)
		cmd.Parameters.Append(Parameters.DataAlt_pi)
		cmd.Parameters.Append(Parameters.Unid_pi)

	End Sub

	''' <summary>
	''' Key columns that the base entity uses for its key condition and lookups. They must agree
	''' with LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {ColumnNames.CodIns_pi, ColumnNames.NumPlt_pi, ColumnNames.NumPpl_pi}

	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row of the loaded result, clamping out-of-range values to
	''' the first or last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount steps RowCount - 1 times from the first row, leaving the
		' cursor on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' With RowCount 0 the range 0 To -2 is empty, so the cursor stays at its rewound
			' position.
			For i as integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next

			Exit Sub
		End If

		' Any negative index lands on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If


		' Index 2 with 5 rows: rewind, then MoveNext twice, which stops on the third row.
		MyBase.Rewind()
		For i as integer = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

	''' <summary>
	''' The proxy is created once and given to Query.SetJoins, so joins added through it are the
	''' ones the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If (_joins Is Nothing) Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(DirectCast(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

#Region "Obsolete"
	''' <summary>
	''' Runs the null checks and rethrows any failure unchanged to the Info-based write methods.
	''' </summary>
	Private Sub ValidaDados(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)

		Try

			ValidaDadosNotNull(objPlanInsumoPadraoInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub


	''' <summary>
	''' Called before both Delete overloads, but it performs no checks, so any key values pass
	''' through.
	''' </summary>
	Private Sub ValidaDELETE(ByVal CodIns_pi As String, ByVal NumPlt_pi As Integer, ByVal NumPpl_pi As Integer)


	End Sub

	''' <summary>
	''' Collects every missing required field before throwing, so one exception names all of them.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)
		Dim ErrorMessage As String = ""

		Try

			If (objPlanInsumoPadraoInfo.CodIns_pi Is Nothing) Then ErrorMessage += "CodIns_pi,"
			If (objPlanInsumoPadraoInfo.UsrAlt_pi Is Nothing) Then ErrorMessage += "UsrAlt_pi,"
			' DataAlt_pi counts as missing when it equals the time-only value parsed from the
			' literal, which this check treats as the unset date.
			If (objPlanInsumoPadraoInfo.DataAlt_pi = CDate("#12:00:00 AM#")) Then ErrorMessage += "DataAlt_pi,"
			If (objPlanInsumoPadraoInfo.Unid_pi Is Nothing) Then ErrorMessage += "Unid_pi,"


			' With CodIns_pi and Unid_pi both Nothing, the message is "CodIns_pi,Unid_pi," with
			' its trailing comma, passed as the second argument of ExceptionValoresInvalidos.
			If ErrorMessage <> "" Then

				Throw New ExceptionValoresInvalidos("", ErrorMessage)

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Adds the Info as a new row, or overwrites the loaded row with the same key when one exists.
	''' Either way it then copies all seven fields into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)

		Try

			ValidaDados(objPlanInsumoPadraoInfo)

			' With nothing loaded there is no row to match, so a new row is added without
			' searching.
			If MyBase.RowCount = 0 Then

				MyBase.AddNew()

			Else

				' FindByPrimaryKey positions DefaultView on the matching row. EOF after the search
				' means no match, so a new row is added; otherwise the found row is overwritten
				' below.
				MyBase.FindByPrimaryKey(objPlanInsumoPadraoInfo)

				If Me.DefaultView.EOF = True Then

					MyBase.AddNew()

				End If

			End If

			Me.CodIns_pi = objPlanInsumoPadraoInfo.CodIns_pi
			Me.NumPlt_pi = objPlanInsumoPadraoInfo.NumPlt_pi
			Me.NumPpl_pi = objPlanInsumoPadraoInfo.NumPpl_pi
			Me.AtInat_pi = objPlanInsumoPadraoInfo.AtInat_pi
			Me.UsrAlt_pi = objPlanInsumoPadraoInfo.UsrAlt_pi
			Me.DataAlt_pi = objPlanInsumoPadraoInfo.DataAlt_pi
			Me.Unid_pi = objPlanInsumoPadraoInfo.Unid_pi

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Validates and then delegates to the base Insert, so invalid data throws before any write.
	''' </summary>
	Public Sub Insert(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)

		Try

			ValidaDados(objPlanInsumoPadraoInfo)

			MyBase.Insert(objPlanInsumoPadraoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)

		Try

			ValidaDados(objPlanInsumoPadraoInfo)

			MyBase.Alter(objPlanInsumoPadraoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Builds an Info holding only the three key fields and sends it to the Info overload, which
	''' does the actual delete.
	''' </summary>
	Public Sub Delete(ByVal CodIns_pi As String, ByVal NumPlt_pi As Integer, ByVal NumPpl_pi As Integer)

		Try

			ValidaDELETE(CodIns_pi, NumPlt_pi, NumPpl_pi)

			Dim objPlanInsumoPadraoInfo As New PlanInsumoPadraoInfo

			objPlanInsumoPadraoInfo.CodIns_pi = CodIns_pi
			objPlanInsumoPadraoInfo.NumPlt_pi = NumPlt_pi
			objPlanInsumoPadraoInfo.NumPpl_pi = NumPpl_pi

			Me.Delete(objPlanInsumoPadraoInfo)

		Catch ex As Exception

			Throw

		End Try

	End Sub


	''' <summary>
	''' Deletes through the base entity, then removes the same row from the loaded result so the
	''' in-memory rows stay in step.
	''' </summary>
	Public Sub Delete(ByVal objPlanInsumoPadraoInfo As PlanInsumoPadraoInfo)
		Dim objPlanInsumoPadrao As New PlanInsumoPadrao

		Try

			ValidaDELETE(objPlanInsumoPadraoInfo.CodIns_pi, objPlanInsumoPadraoInfo.NumPlt_pi, objPlanInsumoPadraoInfo.NumPpl_pi)

			MyBase.Delete(objPlanInsumoPadraoInfo)

			' With no loaded rows there is nothing to sync, so the position and filter handling is
			' skipped.
			If MyBase.RowCount <> 0 Then
				' The current position and filter are saved before FindByPrimaryKey moves the
				' cursor, then restored after the local delete.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objPlanInsumoPadraoInfoTMP as New PlanInsumoPadraoInfo

				objPlanInsumoPadraoInfoTMP.CodIns_pi = objPlanInsumoPadraoInfo.CodIns_pi
				objPlanInsumoPadraoInfoTMP.NumPlt_pi = objPlanInsumoPadraoInfo.NumPlt_pi
				objPlanInsumoPadraoInfoTMP.NumPpl_pi = objPlanInsumoPadraoInfo.NumPpl_pi

				MyBase.FindByPrimaryKey(objPlanInsumoPadraoInfoTMP)

				' The local copy is removed and accepted only when the search finds it. A row that
				' was never loaded is left alone.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception

			Throw

		End Try

	End Sub

	''' <summary>
	''' Copies the current row's seven fields into a new Info object.
	''' </summary>
	Public Function GetInfoData() As PlanInsumoPadraoInfo

		Dim objPlanInsumoPadraoInfo As New PlanInsumoPadraoInfo

		' Fields are copied only when neither BOF nor EOF is true, that is, when there is a
		' current row. Otherwise an empty Info is returned.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objPlanInsumoPadraoInfo.CodIns_pi = Me.CodIns_pi
			objPlanInsumoPadraoInfo.NumPlt_pi = Me.NumPlt_pi
			objPlanInsumoPadraoInfo.NumPpl_pi = Me.NumPpl_pi
			objPlanInsumoPadraoInfo.AtInat_pi = Me.AtInat_pi
			objPlanInsumoPadraoInfo.UsrAlt_pi = Me.UsrAlt_pi
			objPlanInsumoPadraoInfo.DataAlt_pi = Me.DataAlt_pi
			objPlanInsumoPadraoInfo.Unid_pi = Me.Unid_pi
		End If

		Return objPlanInsumoPadraoInfo

	End Function

#End Region

#Region "Private Members"
		''' <summary>
		''' Holds one Field per column, each passed with its column name to GetField by the typed
		''' properties.
		''' </summary>
		Private Class MyFields
			Public Property CodIns_pi As Field
			Public Property NumPlt_pi As Field
			Public Property NumPpl_pi As Field
			Public Property AtInat_pi As Field
			Public Property UsrAlt_pi As Field
			Public Property DataAlt_pi As Field
			Public Property Unid_pi As Field

		End Class
		Private fields As New MyFields()
#End Region

#Region "Where Clause"
		Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
		Private _aggregateClause As AggregateClause = Nothing
#End Region

	Private ajxPlanInsumoPadraoColumnNames as PlanInsumoPadraoColumnNames
	''' <summary>
	''' Creates the COM column-name object on first call and returns that same instance afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() as PlanInsumoPadraoColumnNames
		If ajxPlanInsumoPadraoColumnNames Is Nothing Then ajxPlanInsumoPadraoColumnNames = New PlanInsumoPadraoColumnNames
		Return ajxPlanInsumoPadraoColumnNames
	End Function

#Region "Intellisense"
		''' <summary>
		''' Reads and writes the current row's value through GetField, so it needs a positioned
		''' cursor after a load or AddNew.
		''' </summary>
		Public Overridable Property CodIns_pi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.CodIns_pi, ColumnNames.CodIns_pi))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.CodIns_pi, ColumnNames.CodIns_pi), Value)
			End Set
		End Property

		Public Overridable Property NumPlt_pi As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPlt_pi, ColumnNames.NumPlt_pi))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumPlt_pi, ColumnNames.NumPlt_pi), Value)
			End Set
		End Property

		Public Overridable Property NumPpl_pi As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPpl_pi, ColumnNames.NumPpl_pi))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(Me.fields.NumPpl_pi, ColumnNames.NumPpl_pi), Value)
			End Set
		End Property

		''' <summary>
		''' AtInat_pi is read and written as a Byte, matching the TinyInt parameter.
		''' </summary>
		Public Overridable Property AtInat_pi As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_pi, ColumnNames.AtInat_pi))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_pi, ColumnNames.AtInat_pi), Value)
			End Set
		End Property

		Public Overridable Property UsrAlt_pi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_pi, ColumnNames.UsrAlt_pi))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_pi, ColumnNames.UsrAlt_pi), Value)
			End Set
		End Property

		Public Overridable Property DataAlt_pi As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_pi, ColumnNames.DataAlt_pi))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_pi, ColumnNames.DataAlt_pi), Value)
			End Set
		End Property

		Public Overridable Property Unid_pi As String
			Get
				Return MyBase.GetString(MyBase.GetField(Me.fields.Unid_pi, ColumnNames.Unid_pi))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(Me.fields.Unid_pi, ColumnNames.Unid_pi), Value)
			End Set
		End Property


#End Region

#Region "String Properties"

		''' <summary>
		''' String view of CodIns_pi: a null column reads as String.Empty, and assigning
		''' String.Empty stores a null instead of an empty value.
		''' </summary>
		Public Overridable Property s_CodIns_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodIns_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodIns_pi, ColumnNames.CodIns_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodIns_pi)
				Else
					' Non-empty text is converted by SetStringAsString and stored through the
					' typed property, so both views write the same field.
					CodIns_pi = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumPlt_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumPlt_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPlt_pi, ColumnNames.NumPlt_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumPlt_pi)
				Else
					' The text is parsed by SetIntegerAsString before it reaches the Integer
					' property, so text that is not a number fails at that call.
					NumPlt_pi = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_NumPpl_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumPpl_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumPpl_pi, ColumnNames.NumPpl_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumPpl_pi)
				Else
					NumPpl_pi = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_AtInat_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.AtInat_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_pi, ColumnNames.AtInat_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.AtInat_pi)
				Else
					' The text is converted by SetByteAsString into the Byte stored in AtInat_pi.
					AtInat_pi = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrAlt_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrAlt_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_pi, ColumnNames.UsrAlt_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrAlt_pi)
				Else
					UsrAlt_pi = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataAlt_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataAlt_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_pi, ColumnNames.DataAlt_pi))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataAlt_pi)
				Else
					' Date text is converted by SetDateTimeAsString, and GetDateTimeAsString
					' formats the stored value on the way out.
					DataAlt_pi = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_Unid_pi As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Unid_pi) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unid_pi, ColumnNames.Unid_pi))
				End If
			End Get
			Set(ByVal Value As String)
				' Clearing Unid_pi by assigning String.Empty writes a null, which
				' ValidaDadosNotNull does not check, since it inspects an Info object rather than
				' this row.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Unid_pi)
				Else
					Unid_pi = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


#End Region


End Class
