' Defines the abstract data-access base for the table or view named by QuerySource,
' "InfoUAUParametro", on top of SqlClientEntity and a UAUADODB recordset. The nested WhereClause,
' AggregateClause and JoinClause builders add filter, aggregate and join entries to the entity's
' Query whenever their column properties are read. Parameters and ColumnNames supply one ADO
' parameter and one column name per column, and the insert, update, delete and key-load SQL is
' built from these. Typed properties read and write the current recordset row. AddNew, Insert,
' Alter, Delete and GetInfoData move the same columns between that row and an InfoUAUParametroInfo
' object, validating it first.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

''' <summary>
''' Abstract entity for the nine InfoUAUParametro columns; callers use a subclass, such as the
''' InfoUAUParametro created inside Delete, and reach rows through the base recordset and its
''' current-row pointer.
''' </summary>
Public MustInherit Class _InfoUAUParametro
Inherits SqlClientEntity

''' <summary>
''' One UAUADODB.Field slot per column; each typed property passes its slot to MyBase.GetField
''' together with the column name.
''' </summary>
Private fields As New MyFields()
''' <summary>
''' Created lazily by the Where property and then reused, so any WhereParameter cached inside it
''' stays with this entity.
''' </summary>
Private _whereClause As WhereClause = Nothing
''' <summary>
''' Created lazily by the Aggregate property; it holds the cached AggregateParameter per column in
''' the same way.
''' </summary>
Private _aggregateClause As AggregateClause = Nothing
''' <summary>
''' Created on first read of Joins, which also hands it to Query.SetJoins, so the query and this
''' field share one join list.
''' </summary>
Private _joins As JoinsProxy = Nothing

Public Sub New()
	' QuerySource is the name placed in LoadAll, LoadByPrimaryKey, the insert and delete SQL, and
	' the key for every WHERE parameter added by the tear-off.
	Me.QuerySource = "InfoUAUParametro"
End Sub

#Region "Where Clause"
''' <summary>
''' Filter builder for this entity: reading a column property adds an equality WhereParameter for
''' that column to the entity's Query, and the returned object can then be adjusted by the caller.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class WhereClause

#Region "TearOff's"
	''' <summary>
	''' Stateless factory: each read of one of its properties creates a new WhereParameter and
	''' registers it, so reading the same property twice adds two filters for that column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Numcgr_iconsp() As WhereParameter
			Get
				' Built from the column's ColumnNames constant and its Parameters definition, with
				' Equal as the starting operand.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Numcgr_iconsp, Parameters.Numcgr_iconsp, WhereParameter.Operand.Equal)
				' Registration is keyed by the entity's QuerySource, so the filter targets this
				' entity's table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Parametrocgr_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Parametrocgr_iconsp, Parameters.Parametrocgr_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property IntExtCgr_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCgr_iconsp, Parameters.IntExtCgr_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumIAgd_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIAgd_iconsp, Parameters.NumIAgd_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_iconsp, Parameters.Tipo_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descr_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_iconsp, Parameters.Descr_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_iconsp, Parameters.Valor_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ConsParam_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsParam_iconsp, Parameters.ConsParam_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_iconsp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiSelecao_iconsp, Parameters.MultiSelecao_iconsp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
#End Region	

	''' <summary>
	''' Cached wrapper over the tear-off: only the first read registers a parameter, and later reads
	''' return that same object until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property Numcgr_iconsp() As WhereParameter 
		Get
			If _Numcgr_iconsp_W Is Nothing Then
				_Numcgr_iconsp_W = TearOff.Numcgr_iconsp
			End If
			Return _Numcgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Parametrocgr_iconsp() As WhereParameter 
		Get
			If _Parametrocgr_iconsp_W Is Nothing Then
				_Parametrocgr_iconsp_W = TearOff.Parametrocgr_iconsp
			End If
			Return _Parametrocgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property IntExtCgr_iconsp() As WhereParameter 
		Get
			If _IntExtCgr_iconsp_W Is Nothing Then
				_IntExtCgr_iconsp_W = TearOff.IntExtCgr_iconsp
			End If
			Return _IntExtCgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property NumIAgd_iconsp() As WhereParameter 
		Get
			If _NumIAgd_iconsp_W Is Nothing Then
				_NumIAgd_iconsp_W = TearOff.NumIAgd_iconsp
			End If
			Return _NumIAgd_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Tipo_iconsp() As WhereParameter 
		Get
			If _Tipo_iconsp_W Is Nothing Then
				_Tipo_iconsp_W = TearOff.Tipo_iconsp
			End If
			Return _Tipo_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Descr_iconsp() As WhereParameter 
		Get
			If _Descr_iconsp_W Is Nothing Then
				_Descr_iconsp_W = TearOff.Descr_iconsp
			End If
			Return _Descr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Valor_iconsp() As WhereParameter 
		Get
			If _Valor_iconsp_W Is Nothing Then
				_Valor_iconsp_W = TearOff.Valor_iconsp
			End If
			Return _Valor_iconsp_W
		End Get
	End Property

	Public ReadOnly Property ConsParam_iconsp() As WhereParameter 
		Get
			If _ConsParam_iconsp_W Is Nothing Then
				_ConsParam_iconsp_W = TearOff.ConsParam_iconsp
			End If
			Return _ConsParam_iconsp_W
		End Get
	End Property

	Public ReadOnly Property MultiSelecao_iconsp() As WhereParameter 
		Get
			If _MultiSelecao_iconsp_W Is Nothing Then
				_MultiSelecao_iconsp_W = TearOff.MultiSelecao_iconsp
			End If
			Return _MultiSelecao_iconsp_W
		End Get
	End Property

	''' <summary>
	''' Per-column cache of the WhereParameter already registered through this clause; Nothing means
	''' the next read will add a new filter.
	''' </summary>
	Private _Numcgr_iconsp_W As WhereParameter = Nothing
	Private _Parametrocgr_iconsp_W As WhereParameter = Nothing
	Private _IntExtCgr_iconsp_W As WhereParameter = Nothing
	Private _NumIAgd_iconsp_W As WhereParameter = Nothing
	Private _Tipo_iconsp_W As WhereParameter = Nothing
	Private _Descr_iconsp_W As WhereParameter = Nothing
	Private _Valor_iconsp_W As WhereParameter = Nothing
	Private _ConsParam_iconsp_W As WhereParameter = Nothing
	Private _MultiSelecao_iconsp_W As WhereParameter = Nothing

	''' <summary>
	''' Drops both the cached parameters and the Query's where list; clearing only the cache would
	''' leave old filters in the query, and flushing only the query would leave cached objects that
	''' later reads return without registering them again.
	''' </summary>
	Public Sub WhereClauseReset()

	_Numcgr_iconsp_W = Nothing
	_Parametrocgr_iconsp_W = Nothing
	_IntExtCgr_iconsp_W = Nothing
	_NumIAgd_iconsp_W = Nothing
	_Tipo_iconsp_W = Nothing
	_Descr_iconsp_W = Nothing
	_Valor_iconsp_W = Nothing
	_ConsParam_iconsp_W = Nothing
	_MultiSelecao_iconsp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' Entity whose Query receives every parameter built through this clause and its tear-off.
	''' </summary>
	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffWhereParameter = Nothing
	''' <summary>
	''' Built on first use and bound to this clause, so all tear-off reads reach the same entity.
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

''' <summary>
''' Lazily creates one WhereClause per entity, so its cached parameters persist across reads of
''' Where.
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
''' Aggregate builder: reading a column property adds an AggregateParameter for that column to the
''' entity's Query, for the caller to configure.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Like the where tear-off, each property read creates and registers a new AggregateParameter,
	''' so repeated reads add repeated aggregates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	Public ReadOnly Property Numcgr_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numcgr_iconsp, Parameters.Numcgr_iconsp)
			' Unlike the where tear-off, no QuerySource is passed when adding the aggregate to the
			' Query.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Parametrocgr_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parametrocgr_iconsp, Parameters.Parametrocgr_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IntExtCgr_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCgr_iconsp, Parameters.IntExtCgr_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumIAgd_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIAgd_iconsp, Parameters.NumIAgd_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Tipo_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_iconsp, Parameters.Tipo_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Descr_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_iconsp, Parameters.Descr_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Valor_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_iconsp, Parameters.Valor_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ConsParam_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsParam_iconsp, Parameters.ConsParam_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property MultiSelecao_iconsp() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiSelecao_iconsp, Parameters.MultiSelecao_iconsp)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	''' <summary>
	''' First read registers through TearOff and caches the result; later reads return the cached
	''' aggregate until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Numcgr_iconsp() As AggregateParameter 
		Get
			If _Numcgr_iconsp_W Is Nothing Then
				_Numcgr_iconsp_W = TearOff.Numcgr_iconsp
			End If
			Return _Numcgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Parametrocgr_iconsp() As AggregateParameter 
		Get
			If _Parametrocgr_iconsp_W Is Nothing Then
				_Parametrocgr_iconsp_W = TearOff.Parametrocgr_iconsp
			End If
			Return _Parametrocgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property IntExtCgr_iconsp() As AggregateParameter 
		Get
			If _IntExtCgr_iconsp_W Is Nothing Then
				_IntExtCgr_iconsp_W = TearOff.IntExtCgr_iconsp
			End If
			Return _IntExtCgr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property NumIAgd_iconsp() As AggregateParameter 
		Get
			If _NumIAgd_iconsp_W Is Nothing Then
				_NumIAgd_iconsp_W = TearOff.NumIAgd_iconsp
			End If
			Return _NumIAgd_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Tipo_iconsp() As AggregateParameter 
		Get
			If _Tipo_iconsp_W Is Nothing Then
				_Tipo_iconsp_W = TearOff.Tipo_iconsp
			End If
			Return _Tipo_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Descr_iconsp() As AggregateParameter 
		Get
			If _Descr_iconsp_W Is Nothing Then
				_Descr_iconsp_W = TearOff.Descr_iconsp
			End If
			Return _Descr_iconsp_W
		End Get
	End Property

	Public ReadOnly Property Valor_iconsp() As AggregateParameter 
		Get
			If _Valor_iconsp_W Is Nothing Then
				_Valor_iconsp_W = TearOff.Valor_iconsp
			End If
			Return _Valor_iconsp_W
		End Get
	End Property

	Public ReadOnly Property ConsParam_iconsp() As AggregateParameter 
		Get
			If _ConsParam_iconsp_W Is Nothing Then
				_ConsParam_iconsp_W = TearOff.ConsParam_iconsp
			End If
			Return _ConsParam_iconsp_W
		End Get
	End Property

	Public ReadOnly Property MultiSelecao_iconsp() As AggregateParameter 
		Get
			If _MultiSelecao_iconsp_W Is Nothing Then
				_MultiSelecao_iconsp_W = TearOff.MultiSelecao_iconsp
			End If
			Return _MultiSelecao_iconsp_W
		End Get
	End Property

	''' <summary>
	''' Cached aggregate per column; Nothing means the next property read registers a new one.
	''' </summary>
	Private _Numcgr_iconsp_W As AggregateParameter = Nothing
	Private _Parametrocgr_iconsp_W As AggregateParameter = Nothing
	Private _IntExtCgr_iconsp_W As AggregateParameter = Nothing
	Private _NumIAgd_iconsp_W As AggregateParameter = Nothing
	Private _Tipo_iconsp_W As AggregateParameter = Nothing
	Private _Descr_iconsp_W As AggregateParameter = Nothing
	Private _Valor_iconsp_W As AggregateParameter = Nothing
	Private _ConsParam_iconsp_W As AggregateParameter = Nothing
	Private _MultiSelecao_iconsp_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cache and the Query's aggregate list together, for the same reason as
	''' WhereClauseReset: both must be emptied or the cache and query fall out of step.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Numcgr_iconsp_W = Nothing
	_Parametrocgr_iconsp_W = Nothing
	_IntExtCgr_iconsp_W = Nothing
	_NumIAgd_iconsp_W = Nothing
	_Tipo_iconsp_W = Nothing
	_Descr_iconsp_W = Nothing
	_Valor_iconsp_W = Nothing
	_ConsParam_iconsp_W = Nothing
	_MultiSelecao_iconsp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' Entity whose Query collects the aggregates built through this clause.
	''' </summary>
	Private _entity As BusinessEntity
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
	
	Private _tearOff As TearOffAggregateParameter = Nothing
	''' <summary>
	''' Created once per AggregateClause and bound to it, so all tear-off reads go to the same
	''' entity.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

End Class

''' <summary>
''' Lazily creates one AggregateClause per entity, keeping its cache across reads.
''' </summary>
Public ReadOnly Property [Aggregate]() As AggregateClause
	Get
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If

		Return _aggregateClause
	End Get
End Property

#End Region	


#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter from the Joins list and exposes this entity's columns as join conditions
''' on it, plus the result columns taken from the joined table.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinClause

#Region "JoinParameter TearOff's"
	''' <summary>
	''' Unlike the where and aggregate tear-offs, it looks up the JoinParameter's JoinConditions by
	''' column name first, so repeated reads for a column return one shared condition instead of
	''' adding duplicates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Numcgr_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				' The dictionary key is the bare column name, the same key AddJoinCondition builds
				' when no FromJoinClause is given, so both paths can find each other's condition.
				If _clause.JoinConditions.ContainsKey(ColumnNames.Numcgr_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.Numcgr_iconsp)
				Else
					' A new condition starts with Equal; its last argument names the table with
					' the literal "InfoUAUParametro" rather than QuerySource.
					_where = New JoinCondition(ColumnNames.Numcgr_iconsp, Parameters.Numcgr_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property Parametrocgr_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.Parametrocgr_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.Parametrocgr_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.Parametrocgr_iconsp, Parameters.Parametrocgr_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property IntExtCgr_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.IntExtCgr_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.IntExtCgr_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.IntExtCgr_iconsp, Parameters.IntExtCgr_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property NumIAgd_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.NumIAgd_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.NumIAgd_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.NumIAgd_iconsp, Parameters.NumIAgd_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property Tipo_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.Tipo_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.Tipo_iconsp, Parameters.Tipo_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property Descr_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.Descr_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.Descr_iconsp, Parameters.Descr_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property Valor_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.Valor_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.Valor_iconsp, Parameters.Valor_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property ConsParam_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.ConsParam_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.ConsParam_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.ConsParam_iconsp, Parameters.ConsParam_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property

		Public ReadOnly Property MultiSelecao_iconsp() As JoinCondition
			Get
				Dim _where As JoinCondition

				If _clause.JoinConditions.ContainsKey(ColumnNames.MultiSelecao_iconsp) Then
					_where = _clause.JoinConditions.Item(ColumnNames.MultiSelecao_iconsp)
				Else
					_where = New JoinCondition(ColumnNames.MultiSelecao_iconsp, Parameters.MultiSelecao_iconsp, "", WhereParameter.Operand.Equal, False, Nothing, "InfoUAUParametro")
					_clause.AddJoinCondition(_where)
				End If

				Return _where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
#End Region	

	''' <summary>
	''' Caches the tear-off result per JoinClause; since the tear-off already reuses conditions by
	''' key, the cache only saves the dictionary lookup.
	''' </summary>
	Public ReadOnly Property Numcgr_iconsp() As JoinCondition 
		Get
			If _Numcgr_iconsp_J Is Nothing Then
				_Numcgr_iconsp_J = TearOff.Numcgr_iconsp
			End If
			Return _Numcgr_iconsp_J
		End Get
	End Property

	Public ReadOnly Property Parametrocgr_iconsp() As JoinCondition 
		Get
			If _Parametrocgr_iconsp_J Is Nothing Then
				_Parametrocgr_iconsp_J = TearOff.Parametrocgr_iconsp
			End If
			Return _Parametrocgr_iconsp_J
		End Get
	End Property

	Public ReadOnly Property IntExtCgr_iconsp() As JoinCondition 
		Get
			If _IntExtCgr_iconsp_J Is Nothing Then
				_IntExtCgr_iconsp_J = TearOff.IntExtCgr_iconsp
			End If
			Return _IntExtCgr_iconsp_J
		End Get
	End Property

	Public ReadOnly Property NumIAgd_iconsp() As JoinCondition 
		Get
			If _NumIAgd_iconsp_J Is Nothing Then
				_NumIAgd_iconsp_J = TearOff.NumIAgd_iconsp
			End If
			Return _NumIAgd_iconsp_J
		End Get
	End Property

	Public ReadOnly Property Tipo_iconsp() As JoinCondition 
		Get
			If _Tipo_iconsp_J Is Nothing Then
				_Tipo_iconsp_J = TearOff.Tipo_iconsp
			End If
			Return _Tipo_iconsp_J
		End Get
	End Property

	Public ReadOnly Property Descr_iconsp() As JoinCondition 
		Get
			If _Descr_iconsp_J Is Nothing Then
				_Descr_iconsp_J = TearOff.Descr_iconsp
			End If
			Return _Descr_iconsp_J
		End Get
	End Property

	Public ReadOnly Property Valor_iconsp() As JoinCondition 
		Get
			If _Valor_iconsp_J Is Nothing Then
				_Valor_iconsp_J = TearOff.Valor_iconsp
			End If
			Return _Valor_iconsp_J
		End Get
	End Property

	Public ReadOnly Property ConsParam_iconsp() As JoinCondition 
		Get
			If _ConsParam_iconsp_J Is Nothing Then
				_ConsParam_iconsp_J = TearOff.ConsParam_iconsp
			End If
			Return _ConsParam_iconsp_J
		End Get
	End Property

	Public ReadOnly Property MultiSelecao_iconsp() As JoinCondition 
		Get
			If _MultiSelecao_iconsp_J Is Nothing Then
				_MultiSelecao_iconsp_J = TearOff.MultiSelecao_iconsp
			End If
			Return _MultiSelecao_iconsp_J
		End Get
	End Property

	''' <summary>
	''' Per-column cache of conditions fetched through this JoinClause; ClearJoinConditions resets
	''' it.
	''' </summary>
	Private _Numcgr_iconsp_J As JoinCondition = Nothing
	Private _Parametrocgr_iconsp_J As JoinCondition = Nothing
	Private _IntExtCgr_iconsp_J As JoinCondition = Nothing
	Private _NumIAgd_iconsp_J As JoinCondition = Nothing
	Private _Tipo_iconsp_J As JoinCondition = Nothing
	Private _Descr_iconsp_J As JoinCondition = Nothing
	Private _Valor_iconsp_J As JoinCondition = Nothing
	Private _ConsParam_iconsp_J As JoinCondition = Nothing
	Private _MultiSelecao_iconsp_J As JoinCondition = Nothing

	''' <summary>
	''' The join this clause edits; the tear-off, result-column methods and AddJoinCondition all act
	''' on it.
	''' </summary>
	Private _joinparameter As JoinParameter
	Public Sub New(ByVal JParameter as JoinParameter)
		_joinparameter = JParameter
	End Sub

	Private _tearOff As TearOffJoinParameter = Nothing
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off receives the JoinParameter itself, not this clause, so its
				' conditions live on the shared join and survive the JoinClause objects that
				' JoinsProxy creates.
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Adds a column of the joined table to the result set; the name is passed through unchanged.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName as String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the join's conditions and this clause's cache together; leaving the cache would
	''' return conditions that are no longer on the join.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Numcgr_iconsp_J = Nothing
		_Parametrocgr_iconsp_J = Nothing
		_IntExtCgr_iconsp_J = Nothing
		_NumIAgd_iconsp_J = Nothing
		_Tipo_iconsp_J = Nothing
		_Descr_iconsp_J = Nothing
		_Valor_iconsp_J = Nothing
		_ConsParam_iconsp_J = Nothing
		_MultiSelecao_iconsp_J = Nothing
	End Sub

	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim where As JoinCondition = Nothing
		Dim keyCondition As String = String.Empty

		If FromJoinClause Is Nothing Then
			keyCondition = ColumnParameter.Name.Replace("@", "")
		Else
			keyCondition = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
		End If


		' When the key exists the stored condition is returned as is, and the Operand argument is
		' not applied to it.
		If _joinparameter.JoinConditions.ContainsKey(keyCondition) Then
			where = _joinparameter.JoinConditions.Item(keyCondition)
		Else
			' New conditions get the caller's Operand and Nothing in the last argument, where the
			' tear-off passes the literal table name.
			where = New JoinCondition(keyCondition, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(where)
		End If

		Return where
	End Function

End Class

''' <summary>
''' Join list shared with the Query through Joins; the indexer wraps a stored join by alias.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class JoinsProxy : Inherits ListJoinsParameter

	Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' An alias that is not present returns Nothing, so callers must check before use.
			If Me.Contains(JoinedAlias) Then
				' Each read builds a new JoinClause, so its per-column cache does not persist
				' between indexer calls; the conditions themselves stay on the underlying
				' JoinParameter.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If

		End Get
	End Property

End Class


#End Region	

#Region "Parameters"
''' <summary>
''' Column parameter definitions; each property read calls CriaADODBAParameter again with the
''' column's "@" name, SQL type and size. Size 0 is passed for the fixed-size types.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

  Public Shared ReadOnly Property Numcgr_iconsp() As UAUADODB.Parameter
           Get
               ' Removing the "@" from each parameter name gives the column name, which
               ' GetInsertCommand and AddJoinCondition use to build SQL and join keys.
               Return UAUADODBUtil.CriaADODBAParameter("@Numcgr_iconsp", System.Data.SqlDbType.Int, 0)
           End Get
       End Property
								
  Public Shared ReadOnly Property Parametrocgr_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Parametrocgr_iconsp", System.Data.SqlDbType.VarChar, 130)
           End Get
       End Property
								
  Public Shared ReadOnly Property IntExtCgr_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@IntExtCgr_iconsp", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property
								
  Public Shared ReadOnly Property NumIAgd_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumIAgd_iconsp", System.Data.SqlDbType.Int, 0)
           End Get
       End Property
								
  Public Shared ReadOnly Property Tipo_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Tipo_iconsp", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property
								
  Public Shared ReadOnly Property Descr_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Descr_iconsp", System.Data.SqlDbType.VarChar, 250)
           End Get
       End Property
								
  Public Shared ReadOnly Property Valor_iconsp() As UAUADODB.Parameter
           Get
               ' The size 1073741823 is 2^30 − 1, the ntext character limit.
               Return UAUADODBUtil.CriaADODBAParameter("@Valor_iconsp", System.Data.SqlDbType.NText, 1073741823)
           End Get
       End Property
								
  Public Shared ReadOnly Property ConsParam_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@ConsParam_iconsp", System.Data.SqlDbType.TinyInt, 0)
           End Get
       End Property
								
  Public Shared ReadOnly Property MultiSelecao_iconsp() As UAUADODB.Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@MultiSelecao_iconsp", System.Data.SqlDbType.Bit, 0)
           End Get
       End Property
								
 End Class
#End Region	

#Region "ColumnNames"

''' <summary>
''' Column-name constants, each equal to its parameter's name without "@"; the where, aggregate and
''' join builders use them as keys.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames
	
	Public Const Numcgr_iconsp As String = "Numcgr_iconsp"
	Public Const Parametrocgr_iconsp As String = "Parametrocgr_iconsp"
	Public Const IntExtCgr_iconsp As String = "IntExtCgr_iconsp"
	Public Const NumIAgd_iconsp As String = "NumIAgd_iconsp"
	Public Const Tipo_iconsp As String = "Tipo_iconsp"
	Public Const Descr_iconsp As String = "Descr_iconsp"
	Public Const Valor_iconsp As String = "Valor_iconsp"
	Public Const ConsParam_iconsp As String = "ConsParam_iconsp"
	Public Const MultiSelecao_iconsp As String = "MultiSelecao_iconsp"

End Class
#End Region	

#Region "Properties" 
	''' <summary>
	''' Typed accessors for the current recordset row; each one hands its MyFields slot and column
	''' name to the base getter or setter for its type.
	''' </summary>
	Public Overridable Property Numcgr_iconsp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Numcgr_iconsp, ColumnNames.Numcgr_iconsp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Numcgr_iconsp, ColumnNames.Numcgr_iconsp), Value)
		End Set
	End Property

	Public Overridable Property Parametrocgr_iconsp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Parametrocgr_iconsp, ColumnNames.Parametrocgr_iconsp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Parametrocgr_iconsp, ColumnNames.Parametrocgr_iconsp), Value)
		End Set
	End Property

	Public Overridable Property IntExtCgr_iconsp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.IntExtCgr_iconsp, ColumnNames.IntExtCgr_iconsp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.IntExtCgr_iconsp, ColumnNames.IntExtCgr_iconsp), Value)
		End Set
	End Property

	Public Overridable Property NumIAgd_iconsp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumIAgd_iconsp, ColumnNames.NumIAgd_iconsp))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumIAgd_iconsp, ColumnNames.NumIAgd_iconsp), Value)
		End Set
	End Property

	Public Overridable Property Tipo_iconsp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tipo_iconsp, ColumnNames.Tipo_iconsp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tipo_iconsp, ColumnNames.Tipo_iconsp), Value)
		End Set
	End Property

	Public Overridable Property Descr_iconsp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_iconsp, ColumnNames.Descr_iconsp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descr_iconsp, ColumnNames.Descr_iconsp), Value)
		End Set
	End Property

	Public Overridable Property Valor_iconsp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Valor_iconsp, ColumnNames.Valor_iconsp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Valor_iconsp, ColumnNames.Valor_iconsp), Value)
		End Set
	End Property

	Public Overridable Property ConsParam_iconsp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ConsParam_iconsp, ColumnNames.ConsParam_iconsp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.ConsParam_iconsp, ColumnNames.ConsParam_iconsp), Value)
		End Set
	End Property

	Public Overridable Property MultiSelecao_iconsp As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.MultiSelecao_iconsp, ColumnNames.MultiSelecao_iconsp))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.MultiSelecao_iconsp, ColumnNames.MultiSelecao_iconsp), Value)
		End Set
	End Property

	
''' <summary>
''' Maps to InfoUAUParametro.Numcgr_iconsp
''' </summary>
	Public Overridable Property s_Numcgr_iconsp As String
		Get
			' Null columns read as String.Empty instead of reaching GetIntegerAsString, so "" on
			' read means null here.
			If Me.IsColumnNull(ColumnNames.Numcgr_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numcgr_iconsp, ColumnNames.Numcgr_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string stores null; any other text is converted by SetIntegerAsString and
			' written through the typed Numcgr_iconsp property. For example, "" sets the column
			' null, while "12" goes through the conversion.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Numcgr_iconsp)
			Else
				Me.Numcgr_iconsp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.Parametrocgr_iconsp
''' </summary>
	Public Overridable Property s_Parametrocgr_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.Parametrocgr_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Parametrocgr_iconsp, ColumnNames.Parametrocgr_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			' For this text column a stored empty string and a null both read back as "", and
			' assigning "" always stores null, never an empty string.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Parametrocgr_iconsp)
			Else
				Me.Parametrocgr_iconsp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.IntExtCgr_iconsp
''' </summary>
	Public Overridable Property s_IntExtCgr_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.IntExtCgr_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtCgr_iconsp, ColumnNames.IntExtCgr_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty input stores null; other text is converted by SetByteAsString and written
			' through the Byte property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.IntExtCgr_iconsp)
			Else
				Me.IntExtCgr_iconsp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.NumIAgd_iconsp
''' </summary>
	Public Overridable Property s_NumIAgd_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumIAgd_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumIAgd_iconsp, ColumnNames.NumIAgd_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumIAgd_iconsp)
			Else
				Me.NumIAgd_iconsp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.Tipo_iconsp
''' </summary>
	Public Overridable Property s_Tipo_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.Tipo_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_iconsp, ColumnNames.Tipo_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Tipo_iconsp)
			Else
				Me.Tipo_iconsp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.Descr_iconsp
''' </summary>
	Public Overridable Property s_Descr_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.Descr_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_iconsp, ColumnNames.Descr_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descr_iconsp)
			Else
				Me.Descr_iconsp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.Valor_iconsp
''' </summary>
	Public Overridable Property s_Valor_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_iconsp, ColumnNames.Valor_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			' Assigning "" sets Valor_iconsp null rather than storing an empty value.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Valor_iconsp)
			Else
				Me.Valor_iconsp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.ConsParam_iconsp
''' </summary>
	Public Overridable Property s_ConsParam_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.ConsParam_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ConsParam_iconsp, ColumnNames.ConsParam_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.ConsParam_iconsp)
			Else
				Me.ConsParam_iconsp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

''' <summary>
''' Maps to InfoUAUParametro.MultiSelecao_iconsp
''' </summary>
	Public Overridable Property s_MultiSelecao_iconsp As String
		Get
			If Me.IsColumnNull(ColumnNames.MultiSelecao_iconsp) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MultiSelecao_iconsp, ColumnNames.MultiSelecao_iconsp))
			End If
		End Get
		Set(ByVal Value As String)
			' Empty input stores null; other text is converted by SetBooleanAsString and written
			' through the Boolean property.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.MultiSelecao_iconsp)
			Else
				Me.MultiSelecao_iconsp = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "MyFields" 

''' <summary>
''' Holder for the per-column Field references that the typed properties pass to GetField; it has no
''' logic of its own.
''' </summary>
Private Class MyFields

	Public Property Numcgr_iconsp As UAUADODB.Field

	Public Property Parametrocgr_iconsp As UAUADODB.Field

	Public Property IntExtCgr_iconsp As UAUADODB.Field

	Public Property NumIAgd_iconsp As UAUADODB.Field

	Public Property Tipo_iconsp As UAUADODB.Field

	Public Property Descr_iconsp As UAUADODB.Field

	Public Property Valor_iconsp As UAUADODB.Field

	Public Property ConsParam_iconsp As UAUADODB.Field

	Public Property MultiSelecao_iconsp As UAUADODB.Field


End Class
#End Region	

Public Overrides Sub AddNew()	
	MyBase.AddNew()		
End Sub	

#Region "LoadAll"

''' <summary>
   ''' Requeries the table without a filter, dumping all data into this instance.  Caution, you
''' could be requerying many megabytes of data again! 
   ''' </summary>
   ''' <returns>Returns true on success or false upon failure.</returns>
   Public Function LoadAll() As Boolean
       ' With a Nothing parameter list the statement is plain text with no placeholders, and every
       ' row of QuerySource is loaded.
       Dim p As ListDictionary = Nothing
       Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, p, CommandTypeEnum.adCmdText)
   End Function

#End Region

#Region "LoadByPrimaryKey"

   ''' <summary>
   ''' Loads an InfoUAUParametro object from the database, using its primary key to choose the
   ''' record to load.  
   ''' </summary>
   ''' <returns>Returns true on success or false upon failure.</returns>
   Public Overridable Function LoadByPrimaryKey(IntExtCgr_iconsp As Byte, Numcgr_iconsp As Int32, NumIAgd_iconsp As Integer, Parametrocgr_iconsp As String) As Boolean

	' Holds the four key parameters with their values; it supplies the declaration text and the
	' values given to LoadFromSql.
	Dim ld As ListDictionary = New ListDictionary
       Dim nomeFiltros as String = ""

       ld.Add(Parameters.Numcgr_iconsp, Numcgr_iconsp)					
	ld.Add(Parameters.Parametrocgr_iconsp, Parametrocgr_iconsp)					
	ld.Add(Parameters.IntExtCgr_iconsp, IntExtCgr_iconsp)					
	ld.Add(Parameters.NumIAgd_iconsp, NumIAgd_iconsp)					
		' The declaration text comes first, so the SELECT that follows can use the key parameters.
		Dim strParam as String = UAUADODBUtil.CriaDeclaracaoParametros(ld)

		' nomeFiltros is still "" here, so this text ends in "WHERE "; the filter itself is
		' appended at the LoadFromSql call.
		strParam = strParam & "SELECT * FROM [" + Me.QuerySource + "] WHERE " & nomeFiltros

		' The key filter comes from the base class, using the columns given by
		' GetPrimaryKeyFields.
		nomeFiltros = GetWherePrimaryKey()

       ' Full text is the declarations, then "SELECT * FROM [InfoUAUParametro] WHERE ", then the
       ' key filter.
       Return MyBase.LoadFromSql(strParam & nomeFiltros, ld, CommandTypeEnum.adCmdText)        
   End Function
#End Region


#Region "COM+ ColumnNames"

''' <summary>
''' Returns an InfoUAUParametroColumnNames class to the COM+ client.
''' 
''' </summary>
''' <values>Returns an InfoUAUParametroColumnNames class</values>
Public Function ColumnNamesCOM() As InfoUAUParametroColumnNames
	' A Static local in an instance method keeps one value per entity instance, so each entity
	' creates its InfoUAUParametroColumnNames once and returns it afterwards.
	Static objColumnNames As InfoUAUParametroColumnNames
	If objColumnNames Is Nothing Then
		objColumnNames = New InfoUAUParametroColumnNames()
	End If
	Return objColumnNames
End Function

''' <summary>
''' COM-visible copy of the column names, returning the same strings as the ColumnNames constants
''' for clients that cannot read shared constants.
''' </summary>
<ComClass()> _
Public Class InfoUAUParametroColumnNames


	Public ReadOnly Property Numcgr_iconsp() As String
		Get
			Return "Numcgr_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property Parametrocgr_iconsp() As String
		Get
			Return "Parametrocgr_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property IntExtCgr_iconsp() As String
		Get
			Return "IntExtCgr_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property NumIAgd_iconsp() As String
		Get
			Return "NumIAgd_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property Tipo_iconsp() As String
		Get
			Return "Tipo_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property Descr_iconsp() As String
		Get
			Return "Descr_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property Valor_iconsp() As String
		Get
			Return "Valor_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property ConsParam_iconsp() As String
		Get
			Return "ConsParam_iconsp"
		End Get
	End Property
				

	Public ReadOnly Property MultiSelecao_iconsp() As String
		Get
			Return "MultiSelecao_iconsp"
		End Get
	End Property
				
End Class

#End Region

#Region "GetInsertCommand Method"

''' <summary>
''' Builds a positional INSERT over the nine columns; the column list and the "?" placeholders come
''' from the same loop, so they always line up with the parameter order.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New CommandClass
	Dim strFields As StringBuilder = New StringBuilder
	Dim strParametros As StringBuilder = New StringBuilder
	cmd.CommandType = CommandTypeEnum.adCmdText

			Me.CreateParameters(cmd)
		
			' Each parameter adds "[name]," to the column list and "?," to the value list; the
			' trailing commas are cut when the text is formatted.
			For Each p As UAUADODB.Parameter In cmd.Parameters
		
				strFields.Append("[")
				strFields.Append(p.Name.Replace("@", ""))
				strFields.Append("],")
				strParametros.Append("?,")
		
			Next

			' With QuerySource "InfoUAUParametro" this gives INSERT INTO [InfoUAUParametro]
			' ([Numcgr_iconsp],...,[MultiSelecao_iconsp]) VALUES (?,...,?) with nine placeholders.
			' ToString(0, Length - 1) removes the last comma; it relies on CreateParameters adding
			' at least one parameter.
			cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strParametros.ToString(0, strParametros.Length - 1))

	Return cmd
End Function

#End Region

#Region "GetUpdateCommand Method"

''' <summary>
''' Appends the same nine parameters as the insert and leaves the SQL text to the base GetSQLUpdate,
''' which receives that parameter collection.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmd As UAUADODB.Command = New CommandClass
	cmd.CommandType = CommandTypeEnum.adCmdText

	Me.CreateParameters(cmd)

	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

	Return cmd
End Function

#End Region

#Region "GetDeleteCommand Method"

''' <summary>
''' Only the four key columns are appended, so the delete command carries just the key values.
''' </summary>
Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	Dim str As StringBuilder = New StringBuilder()
	Dim cmd As UAUADODB.Command = New Command()
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	cmd.Parameters.Append(Parameters.Numcgr_iconsp)					
	cmd.Parameters.Append(Parameters.Parametrocgr_iconsp)					
	cmd.Parameters.Append(Parameters.IntExtCgr_iconsp)					
	cmd.Parameters.Append(Parameters.NumIAgd_iconsp)					
		' The declaration text is built from the command's four parameters; the DELETE is appended
		' to it, so the declarations come first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	' The WHERE text is the same base key filter that LoadByPrimaryKey uses.
	cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey

	Return cmd
End Function

#End Region

#Region "Create Parameters" 

''' <summary>
''' Create the database parameters for the command
''' </summary>
''' <param name="cmd">UAUADODB.Command object to append the parameters</param>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' The order of these appends fixes the column and placeholder order in GetInsertCommand
		' and the parameter order in GetUpdateCommand.
		cmd.Parameters.Append(Parameters.Numcgr_iconsp)								
		cmd.Parameters.Append(Parameters.Parametrocgr_iconsp)								
		cmd.Parameters.Append(Parameters.IntExtCgr_iconsp)								
		cmd.Parameters.Append(Parameters.NumIAgd_iconsp)								
		cmd.Parameters.Append(Parameters.Tipo_iconsp)								
		cmd.Parameters.Append(Parameters.Descr_iconsp)								
		cmd.Parameters.Append(Parameters.Valor_iconsp)								
		cmd.Parameters.Append(Parameters.ConsParam_iconsp)								
		cmd.Parameters.Append(Parameters.MultiSelecao_iconsp)								
End Sub

#End Region	

#Region "Primary Key"

''' <summary>
''' Return the database column names for the primary key
''' </summary>
''' <returns>an array of names</returns>
Protected Overrides Function GetPrimaryKeyFields() As String()
	' The four key columns, in the same order as the parameters of LoadByPrimaryKey and Delete.
	Dim keys() As String = {"IntExtCgr_iconsp", "Numcgr_iconsp", "NumIAgd_iconsp", "Parametrocgr_iconsp"}
	Return keys
End Function						

#End Region

#Region "Move Methods for Not Dynamic Lists"

''' <summary>
''' Repositions the record pointer to the applied index.
''' </summary>
''' <param name="Index">Index of List.</param>
   Public Sub Item(ByVal Index As Int32)
	Dim indice As Int32
	' An Index at or past RowCount steps from the first row RowCount - 1 times, ending on
	' the last row. With RowCount 0, every Index lands here and the loop runs no times.
	If (Index >= MyBase.RowCount) Then
		MyBase.Rewind()

           For indice = 0 To MyBase.RowCount - 2
			MyBase.MoveNext()			
		Next
		Exit Sub
	End If
	' Index 0 or any negative Index stays on the first row.
	If Index <= 0 Then			
		MyBase.Rewind()
		Exit Sub
	End If
		MyBase.Rewind()

           ' Index - 1 is the loop's last value, so the loop runs Index times; Index 3 with
           ' RowCount 10 rewinds and then moves three times, ending on the fourth row.
           For indice = 0 To Index - 1
			MyBase.MoveNext()
		Next
End Sub


#End Region				

#Region "Joins"

   Public ReadOnly Property Joins() As JoinsProxy
       Get
           ' The proxy is created and handed to Query.SetJoins only once, so joins added later
           ' through it reach the query.
           If (_joins Is Nothing) Then
               _joins = New JoinsProxy()
               MyBase.Query.SetJoins(_joins)
           End If

           Return _joins
       End Get
   End Property

#End Region

   ''' <summary>
   ''' Single entry point for validation used by AddNew, Insert and Alter; at present it runs only
   ''' the not-null check.
   ''' </summary>
   Private Sub ValidaDados(byVal objInfoUAUParametroInfo as InfoUAUParametroInfo)
	Try			
		ValidaDadosNotNull(objInfoUAUParametroInfo)

	Catch objException As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(byVal IntExtCgr_iconsp as Byte, Numcgr_iconsp As Int32, NumIAgd_iconsp As Integer, Parametrocgr_iconsp As String)
End Sub

''' <summary>
''' Collects the names of missing required values into a comma-terminated list and throws once. Only
''' Parametro_Ipgr is checked, and it is reported under the column name "Parametrocgr_iconsp,".
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objInfoUAUParametroInfo As InfoUAUParametroInfo)

	Dim variavelComErros As String = ""

	Try

	If (objInfoUAUParametroInfo.Parametro_Ipgr Is Nothing) Then
		variavelComErros += "Parametrocgr_iconsp,"
	End If
	
		If variavelComErros <> "" Then
			Throw New ExceptionValoresInvalidos("", variavelComErros)
		End If

	Catch objException As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates, then writes the info object into a row of this recordset: the row matching its key
''' when one is loaded, otherwise a new row. Nothing reaches the database here.
''' </summary>
Public Overloads Sub AddNew(byVal objInfoUAUParametroInfo as InfoUAUParametroInfo)
	Try

	ValidaDados(objInfoUAUParametroInfo)

If Me.RowCount <> 0 Then
		' The search uses the info object's key; EOF afterwards is taken as no match, and then a
		' new row is appended.
		MyBase.FindByPrimaryKey(objInfoUAUParametroInfo)
		If CType(Me.DefaultView, RecordsetClass).EOF Then 
			MyBase.AddNew()
		End If
		Else
			' With no rows loaded there is nothing to match, so a row is added directly.
			MyBase.AddNew()
End If

	' The four key columns are copied without null checks, so a matched row keeps its key values.
	Numcgr_iconsp = objInfoUAUParametroInfo.NumCons_Ipgr

	Parametrocgr_iconsp = objInfoUAUParametroInfo.Parametro_Ipgr

	IntExtCgr_iconsp = objInfoUAUParametroInfo.IntExtCons_Ipgr

	NumIAgd_iconsp = objInfoUAUParametroInfo.NumIAgd_iconsp
		
	' Tipo, Descr and Valor carry nulls across: a null column on the info object sets the row's
	' column null instead of copying a value.
	If (objInfoUAUParametroInfo.IsColumnNull(objInfoUAUParametroInfo.ColumnNames().Tipo_iconsp)) Then
		Me.SetColumnNull(objInfoUAUParametroInfo.ColumnNames().Tipo_iconsp)
	Else
		Tipo_iconsp = objInfoUAUParametroInfo.Tipo_Ipgr
	End If							
		
	If (objInfoUAUParametroInfo.IsColumnNull(objInfoUAUParametroInfo.ColumnNames().Descr_iconsp)) Then
		Me.SetColumnNull(objInfoUAUParametroInfo.ColumnNames().Descr_iconsp)
	Else
		Descr_iconsp = objInfoUAUParametroInfo.Descr_Ipgr
	End If							
		
	If (objInfoUAUParametroInfo.IsColumnNull(objInfoUAUParametroInfo.ColumnNames().Valor_iconsp)) Then
		Me.SetColumnNull(objInfoUAUParametroInfo.ColumnNames().Valor_iconsp)
	Else
		Valor_iconsp = objInfoUAUParametroInfo.Valor_Ipgr
	End If							

	' ConsParam and MultiSelecao are copied without a null check.
	ConsParam_iconsp = objInfoUAUParametroInfo.ConsParam_Ipgr

	MultiSelecao_iconsp = objInfoUAUParametroInfo.MultiSelecao_Ipgr


	Catch objException As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates before handing the object to the base Insert, so an invalid object throws before the
''' base call.
''' </summary>
Public Sub Insert(byVal objInfoUAUParametroInfo as InfoUAUParametroInfo)
	Try

	ValidaDados(objInfoUAUParametroInfo)

	MyBase.Insert(objInfoUAUParametroInfo)

	Catch objException As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Same order as Insert: validate, then the base Alter.
''' </summary>
Public Sub Alter(byVal objInfoUAUParametroInfo as InfoUAUParametroInfo)
	Try

	ValidaDados(objInfoUAUParametroInfo)

	MyBase.Alter(objInfoUAUParametroInfo)

	Catch objException As Exception
		Throw
	End Try
End Sub


''' <summary>
''' Builds an info object that carries only the four key values and deletes through the object
''' overload, so both overloads share one path.
''' </summary>
Public Sub Delete(ByVal IntExtCgr_iconsp as Byte, Numcgr_iconsp As Int32, NumIAgd_iconsp As Integer, Parametrocgr_iconsp As String)
	Try
			ValidaDELETE(IntExtCgr_iconsp, Numcgr_iconsp, NumIAgd_iconsp, Parametrocgr_iconsp)

		Dim objInfoUAUParametroInfo as InfoUAUParametroInfo = new InfoUAUParametroInfo()
		


		objInfoUAUParametroInfo.NumCons_Ipgr = Numcgr_iconsp
		

		objInfoUAUParametroInfo.Parametro_Ipgr = Parametrocgr_iconsp
		

		objInfoUAUParametroInfo.IntExtCons_Ipgr = IntExtCgr_iconsp
		

		objInfoUAUParametroInfo.NumIAgd_iconsp = NumIAgd_iconsp
		
	Me.Delete(objInfoUAUParametroInfo)
	Catch objException As Exception
		Throw
	End Try
End Sub					

''' <summary>
''' Deletes through the base class, then removes the same row from the loaded recordset so the data
''' in memory matches.
''' </summary>
Public Sub Delete(ByVal objInfoUAUParametroInfo As InfoUAUParametroInfo)
	Dim myMyMyInfoUAUParametro as New InfoUAUParametro()
	Dim obj as InfoUAUParametroInfo
	Try
		
		ValidaDELETE(objInfoUAUParametroInfo.IntExtCons_Ipgr, objInfoUAUParametroInfo.NumCons_Ipgr, objInfoUAUParametroInfo.NumIAgd_iconsp, objInfoUAUParametroInfo.Parametro_Ipgr)
		

	' The base Delete runs first; the local recordset is only touched after it returns without
	' throwing.
	MyBase.Delete(objInfoUAUParametroInfo)

	' With no rows loaded there is nothing local to remove, and the position is left alone.
	If Me.RowCount <> 0 Then
		' Stores the current position and filter before FindByPrimaryKey moves the cursor;
		' RestaurarPosicaoFiltro below puts them back.
		Me.ArmazenarPosicaoEFiltro()

		' A fresh object holding only the key columns is what FindByPrimaryKey searches with.
		obj =New InfoUAUParametroInfo()

		obj.NumCons_Ipgr = objInfoUAUParametroInfo.NumCons_Ipgr
		obj.Parametro_Ipgr = objInfoUAUParametroInfo.Parametro_Ipgr
		obj.IntExtCons_Ipgr = objInfoUAUParametroInfo.IntExtCons_Ipgr
		obj.NumIAgd_iconsp = objInfoUAUParametroInfo.NumIAgd_iconsp

		MyBase.FindByPrimaryKey(obj)
		' Not EOF is taken as the row being found; only that current row is deleted and then
		' accepted, and a missing row leaves the recordset as it was.
		If Not CType(Me.DefaultView, RecordsetClass).EOF Then
			CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
			Me.AcceptChanges(AffectEnum.adAffectCurrent)
		End If
		' Runs whether or not a row was found, so the caller's position and filter come back
		' either way.
		Me.RestaurarPosicaoFiltro()
	End If
	Catch objException As Exception
		Throw
	End Try
End Sub					


''' <summary>
''' Reads the current recordset row into a new InfoUAUParametroInfo, the reverse of AddNew's copy.
''' </summary>
Public Function GetInfoData() As InfoUAUParametroInfo
Dim obj as InfoUAUParametroInfo = New InfoUAUParametroInfo()
	' The block is skipped when EOF or BOF is true, as for an empty recordset or a cursor
	' past either end. In that case a new InfoUAUParametroInfo with its default values is returned.
	If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
		obj.NumCons_Ipgr = Numcgr_iconsp
		obj.Parametro_Ipgr = Parametrocgr_iconsp
		obj.IntExtCons_Ipgr = IntExtCgr_iconsp
		obj.NumIAgd_iconsp = NumIAgd_iconsp
				
		' The three nullable columns are copied only when not null, so a null leaves the info
		' object's default for that member.
		If Not IsColumnNull("Tipo_iconsp") Then
			obj.Tipo_Ipgr = Tipo_iconsp
		End If				
				

		If Not IsColumnNull("Descr_iconsp") Then
			obj.Descr_Ipgr = Descr_iconsp
		End If				
				

		If Not IsColumnNull("Valor_iconsp") Then
			obj.Valor_Ipgr = Valor_iconsp
		End If				
		' ConsParam and MultiSelecao are copied without a null check, as in AddNew.
		obj.ConsParam_Ipgr = ConsParam_iconsp

		obj.MultiSelecao_Ipgr = MultiSelecao_iconsp

	End If	

	Return obj
End Function


End Class
