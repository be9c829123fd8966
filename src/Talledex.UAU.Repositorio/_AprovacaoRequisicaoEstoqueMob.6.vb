' Lets a business entity add aggregate columns to its query through named properties. The entity's
' Aggregate property creates one AggregateClause bound to the entity. Each clause property passes
' its first read to the shared TearOff, which builds an AggregateParameter from the ColumnNames
' constant and the Parameters entry of the same name and registers it with the entity's Query. The
' clause caches each result per column, while the TearOff registers anew on every read.
' AggregateClauseReset clears every cache and flushes the query, so a later read registers afresh.
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _AprovacaoRequisicaoEstoqueMob

	#Region "Aggregate Parameter TearOff's"
	''' <summary>
	''' Builds aggregate columns on one entity's query. As with the where clause, a column is added
	''' when its property is first read.
	''' </summary>
	<ComVisible(False)> _
	Public class AggregateClause

		''' <summary>
		''' The entity is not checked here; a Nothing entity only fails once a column property or
		''' the reset first reaches its Query.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' The tear-off is created once per clause and then reused.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The tear-off holds only a back-reference to this clause, so creating it lazily
				' costs nothing until an aggregate is first requested.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every property read creates and registers a new aggregate parameter. Reading the same
		''' column twice adds it twice, for example to take two different aggregates of it.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			''' <summary>
			''' Reaches the entity through the clause's private field, which a nested class may
			''' read, so the tear-off needs no entity of its own.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

		
			''' <summary>
			''' Reading this property changes the query, so even an incidental second read, such as
			''' a debugger watch, registers a second aggregate for the column.
			''' </summary>
			Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The local is named where but holds an aggregate; it pairs the column-name
					' constant with the Parameters entry of the same name.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumAprovReqEst_apRest, Parameters.NumAprovReqEst_apRest)
					' Unlike where conditions, aggregates are registered without the table name.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Adding a column means adding a ColumnNames constant, a Parameters entry, a
					' property here, and a cached property with its field in the clause.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumReqEst_apRest, Parameters.NumReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.EmpresaReqEst_apRest, Parameters.EmpresaReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObraReqEst_apRest, Parameters.ObraReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.ObservacaoReqEst_apRest, Parameters.ObservacaoReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AprovadaReqEst_apRest, Parameters.AprovadaReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.QuemAprovouReqEst_apRest, Parameters.QuemAprovouReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAprovReqEst_apRest, Parameters.DataAprovReqEst_apRest)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor and never replaced, so every tear-off read registers on
			''' the same entity's query.
			''' </summary>
			Private _clause as AggregateClause

		End Class
		#End Region	

		''' <summary>
		''' The first read registers and caches the aggregate, and later reads return the cached
		''' object without adding another.
		''' </summary>
		Public ReadOnly Property NumAprovReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				' A Nothing field is the only marker of an unregistered column, so after
				' AggregateClauseReset the next read registers the column again.
				If _NumAprovReqEst_apRest_W Is Nothing Then
					' Going through the tear-off keeps construction and registration in one place;
					' this property adds only the caching.
					_NumAprovReqEst_apRest_W = TearOff.NumAprovReqEst_apRest
				End If
				Return _NumAprovReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property NumReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumReqEst_apRest_W Is Nothing Then
					_NumReqEst_apRest_W = TearOff.NumReqEst_apRest
				End If
				Return _NumReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property EmpresaReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _EmpresaReqEst_apRest_W Is Nothing Then
					_EmpresaReqEst_apRest_W = TearOff.EmpresaReqEst_apRest
				End If
				Return _EmpresaReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property ObraReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ObraReqEst_apRest_W Is Nothing Then
					_ObraReqEst_apRest_W = TearOff.ObraReqEst_apRest
				End If
				Return _ObraReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property ObservacaoReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _ObservacaoReqEst_apRest_W Is Nothing Then
					_ObservacaoReqEst_apRest_W = TearOff.ObservacaoReqEst_apRest
				End If
				Return _ObservacaoReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property AprovadaReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _AprovadaReqEst_apRest_W Is Nothing Then
					_AprovadaReqEst_apRest_W = TearOff.AprovadaReqEst_apRest
				End If
				Return _AprovadaReqEst_apRest_W
			End Get
		End Property

		Public ReadOnly Property QuemAprovouReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _QuemAprovouReqEst_apRest_W Is Nothing Then
					_QuemAprovouReqEst_apRest_W = TearOff.QuemAprovouReqEst_apRest
				End If
				Return _QuemAprovouReqEst_apRest_W
			End Get
		End Property

		''' <summary>
		''' Same pattern: reading NumAprovReqEst_apRest and then DataAprovReqEst_apRest registers
		''' two aggregates, and reading either again adds nothing.
		''' </summary>
		Public ReadOnly Property DataAprovReqEst_apRest() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataAprovReqEst_apRest_W Is Nothing Then
					_DataAprovReqEst_apRest_W = TearOff.DataAprovReqEst_apRest
				End If
				Return _DataAprovReqEst_apRest_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column; each starts as Nothing, meaning the column has not been
		''' registered through the clause.
		''' </summary>
		Private _NumAprovReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _EmpresaReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ObraReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _ObservacaoReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _AprovadaReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _QuemAprovouReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAprovReqEst_apRest_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregates together, so the cached objects and
		''' the query never disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every field must be cleared; one left set would hand back an object whose parameter the
		' flush below removed from the query.
		_NumAprovReqEst_apRest_W = Nothing
		_NumReqEst_apRest_W = Nothing
		_EmpresaReqEst_apRest_W = Nothing
		_ObraReqEst_apRest_W = Nothing
		_ObservacaoReqEst_apRest_W = Nothing
		_AprovadaReqEst_apRest_W = Nothing
		_QuemAprovouReqEst_apRest_W = Nothing
		_DataAprovReqEst_apRest_W = Nothing
			' The flush uses the same entity reference the registrations used, so it reaches the
			' query the parameters were added to.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read, and the reset leaves it in place because it
		''' caches nothing per column.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' Created once per entity and shared by all aggregate access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' The clause lives as long as the entity, so its cached aggregates carry over between
			' queries until AggregateClauseReset is called.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If	
			Return _aggregateClause
		End Get
	End Property
	
	''' <summary>
	''' Holds the single clause for this entity; Nothing means aggregates have never been requested.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

End Class
