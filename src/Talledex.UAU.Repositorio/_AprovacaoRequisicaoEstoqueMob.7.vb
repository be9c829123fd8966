' Builds join clauses for queries on this entity. Reading Joins creates one JoinsProxy and hands
' it to the query. Indexing the proxy by alias returns a JoinClause around the JoinParameter
' stored under that alias. Result columns and conditions added through the clause, or through its
' TearOffJoinParameter, all go into that JoinParameter's JoinConditions dictionary and
' result-column list. The wrappers themselves only cache what they have already fetched, and each
' fetch first checks the dictionary so that a column gets at most one condition.
Option Strict On

Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	#Region "JoinParameter Clause"


	''' <summary>
	''' Wraps one joined table's JoinParameter. Conditions and result columns added here are stored
	''' on that parameter, not on this wrapper.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Everything this wrapper changes goes through the given parameter, so two JoinClause
		''' objects built on the same JoinParameter share one set of conditions and result columns.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off works on the same JoinParameter instance, so conditions it adds are seen by
		''' this clause too.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Built on first read, then reused for the life of this JoinClause.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Delegates to the JoinParameter, which adds the column to the result as one taken from
		''' the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every joined-table result column from the JoinParameter, not only those added
		''' through this wrapper.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The condition dictionary is cleared, and the cached condition fields of this class are
		''' set back to Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The cached fields must be reset along with the dictionary. Otherwise the typed
			' properties would keep returning conditions that are no longer part of the join.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumAprovReqEst_apRest_J = Nothing
			Me._NumReqEst_apRest_J = Nothing
			Me._EmpresaReqEst_apRest_J = Nothing
			Me._ObraReqEst_apRest_J = Nothing
			Me._ObservacaoReqEst_apRest_J = Nothing
			Me._AprovadaReqEst_apRest_J = Nothing
			Me._QuemAprovouReqEst_apRest_J = Nothing
			Me._DataAprovReqEst_apRest_J = Nothing
		End Sub

		''' <summary>
		''' Unlike the typed properties, this can qualify the column with another join's alias, and
		''' its Operand can be chosen. It defaults to Equal.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim columnName As String

			' With no source clause the key is the bare column name, so "@ObraReqEst_apRest"
			' becomes "ObraReqEst_apRest". Replace removes every "@" in the name, not only a
			' leading one.
			If Nothing Is FromJoinClause Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause whose alias is "Req", the key becomes
				' "[Req].[ObraReqEst_apRest]". A qualified key and a bare key are different
				' dictionary entries, so the same column can hold one condition of each form.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' A repeat call returns the stored condition unchanged. The Operand passed on that
			' later call is ignored, so the first call decides the operand.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				Return Me._joinparameter.JoinConditions(columnName)	
			End If
	
			' These conditions carry an empty string where the tear-off conditions carry
			' "AprovacaoRequisicaoEstoqueMob".
			Dim join As New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(join)

			Return join

		End Function

		''' <summary>
		''' The cached properties go through the tear-off once per JoinClause instance. The
		''' tear-off's dictionary check keeps repeat calls across instances from adding duplicates.
		''' </summary>
		Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				' The cache is filled only on the first read. After that the getter returns the
				' field and no longer looks at the dictionary, until ClearJoinConditions resets
				' it.
				If _NumAprovReqEst_apRest_J Is Nothing Then
					_NumAprovReqEst_apRest_J = TearOff.NumAprovReqEst_apRest
				End If
				Return _NumAprovReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumReqEst_apRest_J Is Nothing Then
					_NumReqEst_apRest_J = TearOff.NumReqEst_apRest
				End If
				Return _NumReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _EmpresaReqEst_apRest_J Is Nothing Then
					_EmpresaReqEst_apRest_J = TearOff.EmpresaReqEst_apRest
				End If
				Return _EmpresaReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ObraReqEst_apRest_J Is Nothing Then
					_ObraReqEst_apRest_J = TearOff.ObraReqEst_apRest
				End If
				Return _ObraReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ObservacaoReqEst_apRest_J Is Nothing Then
					_ObservacaoReqEst_apRest_J = TearOff.ObservacaoReqEst_apRest
				End If
				Return _ObservacaoReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _AprovadaReqEst_apRest_J Is Nothing Then
					_AprovadaReqEst_apRest_J = TearOff.AprovadaReqEst_apRest
				End If
				Return _AprovadaReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _QuemAprovouReqEst_apRest_J Is Nothing Then
					_QuemAprovouReqEst_apRest_J = TearOff.QuemAprovouReqEst_apRest
				End If
				Return _QuemAprovouReqEst_apRest_J
			End Get
		End Property

		Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataAprovReqEst_apRest_J Is Nothing Then
					_DataAprovReqEst_apRest_J = TearOff.DataAprovReqEst_apRest
				End If
				Return _DataAprovReqEst_apRest_J
			End Get
		End Property

		''' <summary>
		''' One cached condition per column. Each field starts as Nothing, is filled by its
		''' property, and is reset by ClearJoinConditions.
		''' </summary>
		Private _NumAprovReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EmpresaReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObraReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObservacaoReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AprovadaReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _QuemAprovouReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAprovReqEst_apRest_J As Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' Holds the shared join state: the joined alias, the condition dictionary and the result
		''' columns.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

		''' <summary>
		''' Created lazily by the TearOff property.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Deduplicates through the JoinConditions dictionary keyed by bare column name. New
		''' conditions are tagged with this table's name, and a second read of the same column
		''' returns the stored condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			''' <summary>
			''' Keeps the same JoinParameter as the JoinClause that created it, so both wrappers
			''' read and write one condition dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					' The same ColumnNames value is used for the lookup and for building the new
					' condition, so the lookup finds the condition this getter added earlier.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.NumAprovReqEst_apRest)

					End If

					' New conditions always use the Equal operand and the ColumnNames and
					' Parameters entry for this column.
					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAprovReqEst_apRest, Parameters.NumAprovReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					' The condition is added to the dictionary before it is returned, so the next
					' read of this property takes the ContainsKey branch.
					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			''' <summary>
			''' The getters for the other seven columns follow the same pattern. Each uses its own
			''' ColumnNames key and Parameters entry.
			''' </summary>
			Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.NumReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumReqEst_apRest, Parameters.NumReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.EmpresaReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaReqEst_apRest, Parameters.EmpresaReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ObraReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.ObraReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ObraReqEst_apRest, Parameters.ObraReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.ObservacaoReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.ObservacaoReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ObservacaoReqEst_apRest, Parameters.ObservacaoReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.AprovadaReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.AprovadaReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AprovadaReqEst_apRest, Parameters.AprovadaReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.QuemAprovouReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.QuemAprovouReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.QuemAprovouReqEst_apRest, Parameters.QuemAprovouReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property

			Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAprovReqEst_apRest) Then

						return _clause.JoinConditions(ColumnNames.DataAprovReqEst_apRest)

					End If

					where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAprovReqEst_apRest, Parameters.DataAprovReqEst_apRest, "", WhereParameter.Operand.Equal, false, Nothing, "AprovacaoRequisicaoEstoqueMob")

					Me._clause.AddJoinCondition(where)

					Return where

				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. It is the only state the tear-off holds.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	End Class


	''' <summary>
	''' A list of joins keyed by alias. The indexer returns Nothing for an unknown alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter


		''' <summary>
		''' As the default property, it lets callers write Joins("alias") to reach a join.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new JoinClause wrapper is built on each lookup, so its cached fields do
					' not last between lookups. Conditions persist only in the shared
					' JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class

	''' <summary>
	''' The proxy is created and handed to the query once. Later joins are added to that same list,
	''' which the query already holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' Created once per entity instance. Later reads return the same proxy.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' The query keeps this list from the first read on. Joins added to the proxy later
				' go into the list the query already holds, so SetJoins does not have to be called
				' again.
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read. Until then the query has not been given this proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	#End Region

End Class
