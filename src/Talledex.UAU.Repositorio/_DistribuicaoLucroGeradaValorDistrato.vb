' Maps the DistribuicaoLucroGeradaValorDistrato table onto an ADO-based entity. The outer class
' loads rows into a rowset, exposes each column as a typed property and as a string property, and
' builds the insert, update and delete commands that the base SqlClientEntity runs. Nested
' WhereClause, AggregateClause and JoinClause classes let callers add filter, aggregate and join
' conditions to the entity's Query. Each does so through a tear-off object that creates the
' condition, with caching properties layered on top. Parameters supplies ADO parameter definitions
' and ColumnNames the column-name strings that every part shares. The Info-based AddNew, Insert,
' Alter, Delete and GetInfoData validate or copy values between an info object and the current
' row, and leave persistence to the base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the table entity; every SQL string it builds uses QuerySource, so the
''' constructor's assignment must run before any load or command is created.
''' </summary>
Public MustInherit Class _DistribuicaoLucroGeradaValorDistrato
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; every typed property passes its slot, together
	''' with the column name, to MyBase.GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created lazily by the Where property and kept for the entity's lifetime, so cached where
	''' parameters survive between calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created lazily by the Aggregate property and reused, so cached aggregate parameters persist
	''' until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first access to Joins, which also registers it with the Query; it stays Nothing
	''' until then.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' COM-facing column-name object, created on the first ColumnNamesCOM call and returned on
	''' every later call.
	''' </summary>
	Private pp As DistribuicaoLucroGeradaValorDistratoColumnNames

	Public Sub New()
		' The table name is used unbracketed by LoadAll and bracketed by LoadByPrimaryKey and the
		' insert and delete commands; the where tear-offs also pass it when they register
		' parameters.
		Me.QuerySource = "DistribuicaoLucroGeradaValorDistrato"
	End Sub

	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Sends a parameterless SELECT of every row and column; passing a Nothing parameter list tells
	''' LoadFromSql there are no values to bind.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the single row whose identity column equals Id_dlgvd and returns LoadFromSql's Boolean
	''' result.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Id_dlgvd As Integer) As Boolean
		Dim params As New ListDictionary()
		Dim wherePk As String = ""
		' The key value travels in the parameter list, keyed by the @Id_dlgvd parameter
		' definition; CriaDeclaracaoParametros then turns that list into a declaration prefix for
		' the SQL text.
		params.Add(Parameters.Id_dlgvd, Id_dlgvd)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' wherePk is still empty here, so this line ends the text at "WHERE "; the actual key
		' predicate is fetched on the next line and appended in the LoadFromSql call, which keeps
		' the final text as declaration + SELECT + WHERE + predicate.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		wherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & wherePk, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily creates the ComClass column-name object, so COM callers can read column names that
	''' .NET code reads from the ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaValorDistratoColumnNames
		If pp Is Nothing Then
			pp = New DistribuicaoLucroGeradaValorDistratoColumnNames()
		End If
		Return pp
	End Function

	#Region "Where Clause"
	''' <summary>
	''' Entry point for equality filters on this table: each property hands out one WhereParameter
	''' per column and registers it on the owning entity's Query.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

	#Region "TearOff's"
		''' <summary>
		''' Does the actual creation and registration of where parameters; every read of one of its
		''' properties builds a fresh WhereParameter and adds it to the Query again.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Pattern shared by every tear-off column property: build an equality WhereParameter
			''' from the column name and its parameter definition, register it under the entity's
			''' QuerySource, and return it so the caller can set its value.
			''' </summary>
			Public ReadOnly Property Id_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Iddlgv_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgvd, Parameters.Empresa_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlgvd, Parameters.Obra_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_dlgvd, Parameters.NumVend_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVhist_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVhist_dlgvd, Parameters.NumVhist_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dlgvd, Parameters.Num_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataDistrato_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDistrato_dlgvd, Parameters.DataDistrato_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotDistrato_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTotDistrato_dlgvd, Parameters.ValTotDistrato_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_dlgvd, Parameters.Banco_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_dlgvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_dlgvd, Parameters.Conta_dlgvd, WhereParameter.Operand.equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning WhereClause, reached through to get the entity and its
			''' Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
	#End Region

		''' <summary>
		''' Caching wrapper over the tear-off: the first read registers a parameter and later reads
		''' return that same one, so repeated use of Where.Id_dlgvd does not add duplicate
		''' conditions until WhereClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property Id_dlgvd() As WhereParameter
			Get
				If _Id_dlgvd_W Is Nothing Then
					_Id_dlgvd_W = TearOff.Id_dlgvd
				End If
				Return _Id_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvd() As WhereParameter
			Get
				If _Iddlgv_dlgvd_W Is Nothing Then
					_Iddlgv_dlgvd_W = TearOff.Iddlgv_dlgvd
				End If
				Return _Iddlgv_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvd() As WhereParameter
			Get
				If _Empresa_dlgvd_W Is Nothing Then
					_Empresa_dlgvd_W = TearOff.Empresa_dlgvd
				End If
				Return _Empresa_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvd() As WhereParameter
			Get
				If _Obra_dlgvd_W Is Nothing Then
					_Obra_dlgvd_W = TearOff.Obra_dlgvd
				End If
				Return _Obra_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvd() As WhereParameter
			Get
				If _NumVend_dlgvd_W Is Nothing Then
					_NumVend_dlgvd_W = TearOff.NumVend_dlgvd
				End If
				Return _NumVend_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property NumVhist_dlgvd() As WhereParameter
			Get
				If _NumVhist_dlgvd_W Is Nothing Then
					_NumVhist_dlgvd_W = TearOff.NumVhist_dlgvd
				End If
				Return _NumVhist_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Num_dlgvd() As WhereParameter
			Get
				If _Num_dlgvd_W Is Nothing Then
					_Num_dlgvd_W = TearOff.Num_dlgvd
				End If
				Return _Num_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property DataDistrato_dlgvd() As WhereParameter
			Get
				If _DataDistrato_dlgvd_W Is Nothing Then
					_DataDistrato_dlgvd_W = TearOff.DataDistrato_dlgvd
				End If
				Return _DataDistrato_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property ValTotDistrato_dlgvd() As WhereParameter
			Get
				If _ValTotDistrato_dlgvd_W Is Nothing Then
					_ValTotDistrato_dlgvd_W = TearOff.ValTotDistrato_dlgvd
				End If
				Return _ValTotDistrato_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvd() As WhereParameter
			Get
				If _Banco_dlgvd_W Is Nothing Then
					_Banco_dlgvd_W = TearOff.Banco_dlgvd
				End If
				Return _Banco_dlgvd_W
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvd() As WhereParameter
			Get
				If _Conta_dlgvd_W Is Nothing Then
					_Conta_dlgvd_W = TearOff.Conta_dlgvd
				End If
				Return _Conta_dlgvd_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, filled by the matching property on first read; Nothing means
		''' no where parameter is registered for that column through this clause.
		''' </summary>
		Private _Id_dlgvd_W As WhereParameter = Nothing
		Private _Iddlgv_dlgvd_W As WhereParameter = Nothing
		Private _Empresa_dlgvd_W As WhereParameter = Nothing
		Private _Obra_dlgvd_W As WhereParameter = Nothing
		Private _NumVend_dlgvd_W As WhereParameter = Nothing
		Private _NumVhist_dlgvd_W As WhereParameter = Nothing
		Private _Num_dlgvd_W As WhereParameter = Nothing
		Private _DataDistrato_dlgvd_W As WhereParameter = Nothing
		Private _ValTotDistrato_dlgvd_W As WhereParameter = Nothing
		Private _Banco_dlgvd_W As WhereParameter = Nothing
		Private _Conta_dlgvd_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached where parameter and then removes the registered ones from the Query;
		''' clearing only the cache would leave stale conditions in the next load, and flushing only
		''' the Query would make the properties return parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Id_dlgvd_W = Nothing
		_Iddlgv_dlgvd_W = Nothing
		_Empresa_dlgvd_W = Nothing
		_Obra_dlgvd_W = Nothing
		_NumVend_dlgvd_W = Nothing
		_NumVhist_dlgvd_W = Nothing
		_Num_dlgvd_W = Nothing
		_DataDistrato_dlgvd_W = Nothing
		_ValTotDistrato_dlgvd_W = Nothing
		_Banco_dlgvd_W = Nothing
		_Conta_dlgvd_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity passed here is the one whose Query receives the where parameters; the outer
		''' class passes itself through the Where property.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity

	#Region "TearOff's"
	Private _tearOff As TearOffWhereParameter = Nothing

	''' <summary>
	''' The tear-off is created once per WhereClause and shared by all its caching properties.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#End Region

	End Class

	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause: its properties register one AggregateParameter per
	''' column on the owning entity's Query, with the same cache-and-reset design.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Builds an AggregateParameter from the column name and parameter definition on every read and
	''' adds it to the Query, with no caching at this level.
	''' </summary>
	<ComVisible(False)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub


	''' <summary>
	''' Unlike the where tear-off, no operand or QuerySource is passed: the aggregate parameter
	''' carries only the column and its parameter definition.
	''' </summary>
	Public ReadOnly Property Id_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Iddlgv_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Empresa_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgvd, Parameters.Empresa_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlgvd, Parameters.Obra_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumVend_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_dlgvd, Parameters.NumVend_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumVhist_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVhist_dlgvd, Parameters.NumVhist_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Num_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dlgvd, Parameters.Num_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataDistrato_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDistrato_dlgvd, Parameters.DataDistrato_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property ValTotDistrato_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTotDistrato_dlgvd, Parameters.ValTotDistrato_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Banco_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_dlgvd, Parameters.Banco_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Conta_dlgvd() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_dlgvd, Parameters.Conta_dlgvd)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause As AggregateClause
	End Class
	#End Region

	''' <summary>
	''' First read creates and registers the aggregate parameter through the tear-off, and later
	''' reads return the cached instance until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Id_dlgvd() As AggregateParameter
		Get
			If _Id_dlgvd_W Is Nothing Then
				_Id_dlgvd_W = TearOff.Id_dlgvd
			End If
			Return _Id_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Iddlgv_dlgvd() As AggregateParameter
		Get
			If _Iddlgv_dlgvd_W Is Nothing Then
				_Iddlgv_dlgvd_W = TearOff.Iddlgv_dlgvd
			End If
			Return _Iddlgv_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Empresa_dlgvd() As AggregateParameter
		Get
			If _Empresa_dlgvd_W Is Nothing Then
				_Empresa_dlgvd_W = TearOff.Empresa_dlgvd
			End If
			Return _Empresa_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Obra_dlgvd() As AggregateParameter
		Get
			If _Obra_dlgvd_W Is Nothing Then
				_Obra_dlgvd_W = TearOff.Obra_dlgvd
			End If
			Return _Obra_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property NumVend_dlgvd() As AggregateParameter
		Get
			If _NumVend_dlgvd_W Is Nothing Then
				_NumVend_dlgvd_W = TearOff.NumVend_dlgvd
			End If
			Return _NumVend_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property NumVhist_dlgvd() As AggregateParameter
		Get
			If _NumVhist_dlgvd_W Is Nothing Then
				_NumVhist_dlgvd_W = TearOff.NumVhist_dlgvd
			End If
			Return _NumVhist_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Num_dlgvd() As AggregateParameter
		Get
			If _Num_dlgvd_W Is Nothing Then
				_Num_dlgvd_W = TearOff.Num_dlgvd
			End If
			Return _Num_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property DataDistrato_dlgvd() As AggregateParameter
		Get
			If _DataDistrato_dlgvd_W Is Nothing Then
				_DataDistrato_dlgvd_W = TearOff.DataDistrato_dlgvd
			End If
			Return _DataDistrato_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property ValTotDistrato_dlgvd() As AggregateParameter
		Get
			If _ValTotDistrato_dlgvd_W Is Nothing Then
				_ValTotDistrato_dlgvd_W = TearOff.ValTotDistrato_dlgvd
			End If
			Return _ValTotDistrato_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Banco_dlgvd() As AggregateParameter
		Get
			If _Banco_dlgvd_W Is Nothing Then
				_Banco_dlgvd_W = TearOff.Banco_dlgvd
			End If
			Return _Banco_dlgvd_W
		End Get
	End Property

	Public ReadOnly Property Conta_dlgvd() As AggregateParameter
		Get
			If _Conta_dlgvd_W Is Nothing Then
				_Conta_dlgvd_W = TearOff.Conta_dlgvd
			End If
			Return _Conta_dlgvd_W
		End Get
	End Property

	''' <summary>
	''' Per-column cache for aggregate parameters; these fields share names with WhereClause's
	''' caches but belong to this class.
	''' </summary>
	Private _Id_dlgvd_W As AggregateParameter = Nothing
	Private _Iddlgv_dlgvd_W As AggregateParameter = Nothing
	Private _Empresa_dlgvd_W As AggregateParameter = Nothing
	Private _Obra_dlgvd_W As AggregateParameter = Nothing
	Private _NumVend_dlgvd_W As AggregateParameter = Nothing
	Private _NumVhist_dlgvd_W As AggregateParameter = Nothing
	Private _Num_dlgvd_W As AggregateParameter = Nothing
	Private _DataDistrato_dlgvd_W As AggregateParameter = Nothing
	Private _ValTotDistrato_dlgvd_W As AggregateParameter = Nothing
	Private _Banco_dlgvd_W As AggregateParameter = Nothing
	Private _Conta_dlgvd_W As AggregateParameter = Nothing

	''' <summary>
	''' Resets every cache slot and flushes aggregate parameters from the Query, keeping the cache
	''' and the Query consistent in the same way as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Id_dlgvd_W = Nothing
	_Iddlgv_dlgvd_W = Nothing
	_Empresa_dlgvd_W = Nothing
	_Obra_dlgvd_W = Nothing
	_NumVend_dlgvd_W = Nothing
	_NumVhist_dlgvd_W = Nothing
	_Num_dlgvd_W = Nothing
	_DataDistrato_dlgvd_W = Nothing
	_ValTotDistrato_dlgvd_W = Nothing
	_Banco_dlgvd_W = Nothing
	_Conta_dlgvd_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' The owning entity whose Query receives the aggregate parameters; the Aggregate property
	''' passes the outer instance.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub

	Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
Private _tearOff As TearOffAggregateParameter = Nothing

''' <summary>
''' Shared tear-off, created on first use and reused by every caching property of this clause.
''' </summary>
Public ReadOnly Property TearOff As TearOffAggregateParameter
	Get
		If _tearOff Is Nothing Then
			_tearOff = New TearOffAggregateParameter(Me)
		End If

		Return _tearOff
	End Get
End Property

#End Region

End Class

#End Region

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and exposes this table's columns as join
	''' conditions on it; conditions live in the JoinParameter's JoinConditions dictionary, keyed by
	''' column text.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

	#Region "JoinClause TearOff's"
	''' <summary>
	''' Looks up or creates join conditions directly in the wrapped JoinParameter, so asking twice
	''' for the same column returns the stored condition instead of adding a second one.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub


		''' <summary>
		''' Pattern for every column: the unqualified column name is the dictionary key; an existing
		''' condition is returned, otherwise an equality JoinCondition tagged with this table's name
		''' is created and added.
		''' </summary>
		Public ReadOnly Property Id_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Id_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Id_dlgvd, Parameters.Id_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Iddlgv_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Iddlgv_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Iddlgv_dlgvd, Parameters.Iddlgv_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Empresa_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Empresa_dlgvd, Parameters.Empresa_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Obra_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Obra_dlgvd, Parameters.Obra_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVend_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.NumVend_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.NumVend_dlgvd, Parameters.NumVend_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVhist_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.NumVhist_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.NumVhist_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.NumVhist_dlgvd, Parameters.NumVhist_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Num_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Num_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Num_dlgvd, Parameters.Num_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataDistrato_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.DataDistrato_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.DataDistrato_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.DataDistrato_dlgvd, Parameters.DataDistrato_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTotDistrato_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.ValTotDistrato_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.ValTotDistrato_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.ValTotDistrato_dlgvd, Parameters.ValTotDistrato_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Banco_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Banco_dlgvd, Parameters.Banco_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvd() As JoinCondition
			Get
				Dim where As JoinCondition
				If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_dlgvd) Then
					where = _clause.JoinConditions(ColumnNames.Conta_dlgvd)
				Else
					where = New JoinCondition(ColumnNames.Conta_dlgvd, Parameters.Conta_dlgvd, "", WhereParameter.Operand.equal, False, Nothing, "DistribuicaoLucroGeradaValorDistrato")
					_clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		''' <summary>
		''' The join parameter whose condition dictionary these properties read and fill.
		''' </summary>
		Private _clause As JoinParameter
	End Class
	#End Region

	''' <summary>
	''' Adds a column from the joined table to the result set through the wrapped JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the condition dictionary and the per-column caches together, so a property read
	''' afterwards creates a new condition instead of returning one that is no longer in the
	''' dictionary.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Id_dlgvd_J = Nothing
		_Iddlgv_dlgvd_J = Nothing
		_Empresa_dlgvd_J = Nothing
		_Obra_dlgvd_J = Nothing
		_NumVend_dlgvd_J = Nothing
		_NumVhist_dlgvd_J = Nothing
		_Num_dlgvd_J = Nothing
		_DataDistrato_dlgvd_J = Nothing
		_ValTotDistrato_dlgvd_J = Nothing
		_Banco_dlgvd_J = Nothing
		_Conta_dlgvd_J = Nothing
	End Sub

	''' <summary>
	''' Adds or reuses a join condition for an arbitrary parameter; the key depends on whether a
	''' source clause is given. Example: with FromJoinClause Nothing and Parameters.Obra_dlgvd, the
	''' key is "Obra_dlgvd"; with a clause whose alias is "v", it is "[v].[Obra_dlgvd]".
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.equal) As JoinCondition

		Dim where As JoinCondition
		' The "@" is stripped so that an unqualified key equals the ColumnNames value;
		' AddJoinCondition(Nothing, Parameters.Id_dlgvd) and the Id_dlgvd tear-off therefore
		' resolve to the same dictionary entry.
		Dim Key As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
		' A key already in the dictionary returns the stored condition and leaves its original
		' operand, so the Operand argument applies only when the condition is first created.
		If _joinparameter.JoinConditions.ContainsKey(Key) Then
			where = _joinparameter.JoinConditions(Key)
		Else
			where = New JoinCondition(Key, ColumnParameter, Nothing, Operand)
			Me._joinparameter.AddJoinCondition(where)
		End If

		Return where

	End Function

	''' <summary>
	''' Caches the tear-off's condition in this JoinClause instance; because JoinsProxy builds a new
	''' JoinClause on each indexer access, this cache lasts only as long as the caller keeps the
	''' same JoinClause object.
	''' </summary>
	Public ReadOnly Property Id_dlgvd() As JoinCondition
		Get
			If _Id_dlgvd_J Is Nothing Then
				_Id_dlgvd_J = TearOff.Id_dlgvd
			End If
			Return _Id_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Iddlgv_dlgvd() As JoinCondition
		Get
			If _Iddlgv_dlgvd_J Is Nothing Then
				_Iddlgv_dlgvd_J = TearOff.Iddlgv_dlgvd
			End If
			Return _Iddlgv_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Empresa_dlgvd() As JoinCondition
		Get
			If _Empresa_dlgvd_J Is Nothing Then
				_Empresa_dlgvd_J = TearOff.Empresa_dlgvd
			End If
			Return _Empresa_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Obra_dlgvd() As JoinCondition
		Get
			If _Obra_dlgvd_J Is Nothing Then
				_Obra_dlgvd_J = TearOff.Obra_dlgvd
			End If
			Return _Obra_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property NumVend_dlgvd() As JoinCondition
		Get
			If _NumVend_dlgvd_J Is Nothing Then
				_NumVend_dlgvd_J = TearOff.NumVend_dlgvd
			End If
			Return _NumVend_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property NumVhist_dlgvd() As JoinCondition
		Get
			If _NumVhist_dlgvd_J Is Nothing Then
				_NumVhist_dlgvd_J = TearOff.NumVhist_dlgvd
			End If
			Return _NumVhist_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Num_dlgvd() As JoinCondition
		Get
			If _Num_dlgvd_J Is Nothing Then
				_Num_dlgvd_J = TearOff.Num_dlgvd
			End If
			Return _Num_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property DataDistrato_dlgvd() As JoinCondition
		Get
			If _DataDistrato_dlgvd_J Is Nothing Then
				_DataDistrato_dlgvd_J = TearOff.DataDistrato_dlgvd
			End If
			Return _DataDistrato_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property ValTotDistrato_dlgvd() As JoinCondition
		Get
			If _ValTotDistrato_dlgvd_J Is Nothing Then
				_ValTotDistrato_dlgvd_J = TearOff.ValTotDistrato_dlgvd
			End If
			Return _ValTotDistrato_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Banco_dlgvd() As JoinCondition
		Get
			If _Banco_dlgvd_J Is Nothing Then
				_Banco_dlgvd_J = TearOff.Banco_dlgvd
			End If
			Return _Banco_dlgvd_J
		End Get
	End Property

	Public ReadOnly Property Conta_dlgvd() As JoinCondition
		Get
			If _Conta_dlgvd_J Is Nothing Then
				_Conta_dlgvd_J = TearOff.Conta_dlgvd
			End If
			Return _Conta_dlgvd_J
		End Get
	End Property

		''' <summary>
		''' Per-column caches for join conditions, cleared together with the dictionary by
		''' ClearJoinConditions.
		''' </summary>
		Private _Id_dlgvd_J As JoinCondition = Nothing
		Private _Iddlgv_dlgvd_J As JoinCondition = Nothing
		Private _Empresa_dlgvd_J As JoinCondition = Nothing
		Private _Obra_dlgvd_J As JoinCondition = Nothing
		Private _NumVend_dlgvd_J As JoinCondition = Nothing
		Private _NumVhist_dlgvd_J As JoinCondition = Nothing
		Private _Num_dlgvd_J As JoinCondition = Nothing
		Private _DataDistrato_dlgvd_J As JoinCondition = Nothing
		Private _ValTotDistrato_dlgvd_J As JoinCondition = Nothing
		Private _Banco_dlgvd_J As JoinCondition = Nothing
		Private _Conta_dlgvd_J As JoinCondition = Nothing

		''' <summary>
		''' Binds this clause to an existing JoinParameter; all conditions and result columns go to
		''' that object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub


	Private _joinparameter As JoinParameter

	#Region "JoinClause TearOff's"
	Private _tearOff As TearOffJoinParameter = Nothing

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off receives the JoinParameter itself rather than this clause, so it
				' reads and writes the same condition dictionary that AddJoinCondition uses.
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	#End Region

	End Class

	#End Region

	#Region "Parameters"
	''' <summary>
	''' ADO parameter definitions shared by loads, where, aggregate and join conditions, and the
	''' insert, update and delete commands.
	''' </summary>
	<ComVisible(False)> Public Class Parameters


		''' <summary>
		''' Each property calls the factory on every read rather than holding a stored parameter,
		''' giving each caller its own parameter to append to a command.
		''' </summary>
		Public Shared ReadOnly Property Id_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Iddlgv_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iddlgv_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_dlgvd As Parameter
			Get
				' Obra_dlgvd is declared as VarChar with size 5 and Conta_dlgvd as VarChar with
				' size 20; the integer and date parameters pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlgvd", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumVend_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumVhist_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVhist_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Num_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataDistrato_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataDistrato_dlgvd", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValTotDistrato_dlgvd As Parameter
			Get
				' Unlike the others, this definition uses the ADO DataTypeEnum.adDouble type and
				' passes a fourth argument, 2S, after the size 18.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTotDistrato_dlgvd", DataTypeEnum.adDouble, 18, 2S)
			End Get
		End Property

		Public Shared ReadOnly Property Banco_dlgvd As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_dlgvd", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_dlgvd As Parameter
			Get
				' Parameter names are the column names prefixed with "@"; GetInsertCommand and
				' AddJoinCondition depend on that by stripping "@" to recover the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_dlgvd", SqlDbType.VarChar, 20)
			End Get
		End Property

	End Class
	#End Region

	#Region "ColumnNames"
	''' <summary>
	''' COM-visible copy of the column names as instance properties, returned by ColumnNamesCOM; its
	''' strings must stay in step with the ColumnNames constants.
	''' </summary>
	<ComClass()> Public Class DistribuicaoLucroGeradaValorDistratoColumnNames

		Public ReadOnly Property Id_dlgvd() As String
			Get
				Return "Id_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Iddlgv_dlgvd() As String
			Get
				Return "Iddlgv_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Empresa_dlgvd() As String
			Get
				Return "Empresa_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Obra_dlgvd() As String
			Get
				Return "Obra_dlgvd"
			End Get
		End Property

		Public ReadOnly Property NumVend_dlgvd() As String
			Get
				Return "NumVend_dlgvd"
			End Get
		End Property

		Public ReadOnly Property NumVhist_dlgvd() As String
			Get
				Return "NumVhist_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Num_dlgvd() As String
			Get
				Return "Num_dlgvd"
			End Get
		End Property

		Public ReadOnly Property DataDistrato_dlgvd() As String
			Get
				Return "DataDistrato_dlgvd"
			End Get
		End Property

		Public ReadOnly Property ValTotDistrato_dlgvd() As String
			Get
				Return "ValTotDistrato_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Banco_dlgvd() As String
			Get
				Return "Banco_dlgvd"
			End Get
		End Property

		Public ReadOnly Property Conta_dlgvd() As String
			Get
				Return "Conta_dlgvd"
			End Get
		End Property

	End Class

	''' <summary>
	''' Column-name constants used by the typed properties, the null checks and the where, aggregate
	''' and join tear-offs.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

		Public Const Id_dlgvd As String = "Id_dlgvd"
		Public Const Iddlgv_dlgvd As String = "Iddlgv_dlgvd"
		Public Const Empresa_dlgvd As String = "Empresa_dlgvd"
		Public Const Obra_dlgvd As String = "Obra_dlgvd"
		Public Const NumVend_dlgvd As String = "NumVend_dlgvd"
		Public Const NumVhist_dlgvd As String = "NumVhist_dlgvd"
		Public Const Num_dlgvd As String = "Num_dlgvd"
		Public Const DataDistrato_dlgvd As String = "DataDistrato_dlgvd"
		Public Const ValTotDistrato_dlgvd As String = "ValTotDistrato_dlgvd"
		Public Const Banco_dlgvd As String = "Banco_dlgvd"
		Public Const Conta_dlgvd As String = "Conta_dlgvd"

	End Class
	#End Region

	#Region "Properties"
	''' <summary>
	''' Typed column properties read and write the current row through MyBase.GetField, which
	''' receives both the MyFields slot and the column name.
	''' </summary>
	Public Overridable Property Id_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Id_dlgvd, ColumnNames.Id_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Id_dlgvd, ColumnNames.Id_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Iddlgv_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Empresa_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Empresa_dlgvd, ColumnNames.Empresa_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Empresa_dlgvd, ColumnNames.Empresa_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Obra_dlgvd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_dlgvd, ColumnNames.Obra_dlgvd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_dlgvd, ColumnNames.Obra_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property NumVend_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVend_dlgvd, ColumnNames.NumVend_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVend_dlgvd, ColumnNames.NumVend_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property NumVhist_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumVhist_dlgvd, ColumnNames.NumVhist_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumVhist_dlgvd, ColumnNames.NumVhist_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Num_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_dlgvd, ColumnNames.Num_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_dlgvd, ColumnNames.Num_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property DataDistrato_dlgvd As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataDistrato_dlgvd, ColumnNames.DataDistrato_dlgvd))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataDistrato_dlgvd, ColumnNames.DataDistrato_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property ValTotDistrato_dlgvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTotDistrato_dlgvd, ColumnNames.ValTotDistrato_dlgvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.ValTotDistrato_dlgvd, ColumnNames.ValTotDistrato_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Banco_dlgvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Banco_dlgvd, ColumnNames.Banco_dlgvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Banco_dlgvd, ColumnNames.Banco_dlgvd), Value)
		End Set
	End Property

	Public Overridable Property Conta_dlgvd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_dlgvd, ColumnNames.Conta_dlgvd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Conta_dlgvd, ColumnNames.Conta_dlgvd), Value)
		End Set
	End Property

	#Region "String Properties"

	''' <summary>
	''' String-view properties map a database null to String.Empty on read, and map String.Empty
	''' back to a null column on write.
	''' </summary>
	Public Overridable Property s_Id_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Id_dlgvd, ColumnNames.Id_dlgvd))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String comparison with = treats Nothing as equal to "", so
			' assigning Nothing also nulls the column instead of reaching SetIntegerAsString.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Id_dlgvd)
			Else
				' A non-empty value is converted by SetIntegerAsString and stored through the
				' typed Id_dlgvd property, so it takes the same path as a direct integer
				' assignment.
				Me.Id_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Iddlgv_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Iddlgv_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Iddlgv_dlgvd, ColumnNames.Iddlgv_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Iddlgv_dlgvd)
			Else
				Me.Iddlgv_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Empresa_dlgvd, ColumnNames.Empresa_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_dlgvd)
			Else
				Me.Empresa_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_dlgvd, ColumnNames.Obra_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_dlgvd)
			Else
				Me.Obra_dlgvd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVend_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVend_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVend_dlgvd, ColumnNames.NumVend_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVend_dlgvd)
			Else
				Me.NumVend_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumVhist_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.NumVhist_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumVhist_dlgvd, ColumnNames.NumVhist_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumVhist_dlgvd)
			Else
				Me.NumVhist_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Num_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_dlgvd, ColumnNames.Num_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_dlgvd)
			Else
				Me.Num_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataDistrato_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.DataDistrato_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataDistrato_dlgvd, ColumnNames.DataDistrato_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataDistrato_dlgvd)
			Else
				Me.DataDistrato_dlgvd = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValTotDistrato_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.ValTotDistrato_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValTotDistrato_dlgvd, ColumnNames.ValTotDistrato_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ValTotDistrato_dlgvd)
			Else
				Me.ValTotDistrato_dlgvd = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Banco_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Banco_dlgvd, ColumnNames.Banco_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Banco_dlgvd)
			Else
				Me.Banco_dlgvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Conta_dlgvd As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_dlgvd) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_dlgvd, ColumnNames.Conta_dlgvd))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Conta_dlgvd)
			Else
				Me.Conta_dlgvd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Lazily creates the WhereClause bound to this entity and returns the same instance
	''' afterwards, which keeps its per-column caches alive between calls.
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
	''' Lazily creates the AggregateClause bound to this entity and reuses it, in the same way as
	''' Where.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#End Region

	#End Region

	#Region "Methods"

	''' <summary>
	''' Builds the INSERT for the base class: every column except the identity is listed, and the
	''' identity comes back through an output parameter filled by SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim sqlInsertCampos As New StringBuilder
		Dim sqlInsertVars As New StringBuilder

	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	' CreateParameters appends Id_dlgvd last, so the column placeholders map to the first ten
	' parameters in order and the final "?" maps to the identity.
	Me.CreateParameters(cmd)
	For Each param As UAUADODB.Parameter In cmd.Parameters
		' Skips the identity column so SQL Server generates it; the ten other parameters each add
		' "[Column]," and "?," to the builders.
		If param.Name <> Parameters.Id_dlgvd.Name Then
			sqlInsertCampos.Append("[")
			sqlInsertCampos.Append(param.Name.Replace("@", ""))
			sqlInsertCampos.Append("],")
			sqlInsertVars.Append("?,")
		End If
	Next

		Dim objParam As UAUADODB.Parameter = New UAUADODB.ParameterClass()

		' Marks the identity parameter as output so the value selected from SCOPE_IDENTITY flows
		' back to the caller after execution.
		cmd.Parameters(Parameters.Id_dlgvd.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput


		' The ToString(0, Length - 1) calls drop the trailing comma. With ten columns the text
		' becomes INSERT INTO [table] ([Iddlgv_dlgvd],...,[Conta_dlgvd]) VALUES (?,...,?) followed
		' by SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlInsertCampos.ToString(0, sqlInsertCampos.Length - 1),
			sqlInsertVars.ToString(0, sqlInsertVars.Length - 1), "?")

		Return cmd


	End Function

	''' <summary>
	''' The update text comes from the base class's GetSQLUpdate, built from the same full parameter
	''' set as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' The delete needs only the identity parameter, matching the single primary-key field returned
	''' by GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sqlComand As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Id_dlgvd)

		' The command text starts with the declaration block generated for the appended parameter,
		' followed by the DELETE and the base class's primary-key predicate.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

		Return cmd
	End Function

	''' <summary>
	''' Appends all eleven column parameters to the command; the order matters for GetInsertCommand,
	''' whose positional "?" markers follow this sequence.
	''' </summary>
	Private Overloads Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Iddlgv_dlgvd)
		cmd.Parameters.Append(Parameters.Empresa_dlgvd)
		cmd.Parameters.Append(Parameters.Obra_dlgvd)
		cmd.Parameters.Append(Parameters.NumVend_dlgvd)
		cmd.Parameters.Append(Parameters.NumVhist_dlgvd)
		cmd.Parameters.Append(Parameters.Num_dlgvd)
		cmd.Parameters.Append(Parameters.DataDistrato_dlgvd)
		cmd.Parameters.Append(Parameters.ValTotDistrato_dlgvd)
		cmd.Parameters.Append(Parameters.Banco_dlgvd)
		cmd.Parameters.Append(Parameters.Conta_dlgvd)
		' The identity goes last so that, in the insert, it lines up with the placeholder in
		' SELECT ? = SCOPE_IDENTITY().
		cmd.Parameters.Append(Parameters.Id_dlgvd)

	End Sub

	''' <summary>
	''' Id_dlgvd is the only primary-key column; the base class uses this list for key lookups and
	''' the WHERE predicates of load and delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim str As String() = {
			"Id_dlgvd"
		}
		Return str

	End Function

	''' <summary>
	''' Names the identity column, which GetInsertCommand leaves out of the column list and reads
	''' back through its output parameter.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Id_dlgvd"
	End Function


	Public Overloads Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' Positions the cursor by counting moves from the first row. Example with RowCount 5:
		' Item(2) rewinds and moves twice, to the third row. Item(7) moves four times, to the
		' last row. Item(-1) stays on the first row. With no rows, any index just rewinds.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To (MyBase.RowCount - 2)
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If

	End Sub


	#Region "JoinClause"

	''' <summary>
	''' Join list registered with the Query, indexed by joined alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapping the stored JoinParameter on every access, or Nothing
		''' when the alias is not in the list, so callers must check for Nothing before adding
		''' conditions.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' Created on first access and handed to Query.SetJoins once; later accesses return the same
	''' list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	#End Region

	#Region "Validações"
	''' <summary>
	''' Runs the not-null checks; the catch rethrows with Throw, which keeps the original exception
	''' and stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo)
		Try
			ValidaDadosNotNull(objDistribuicaoLucroGeradaValorDistratoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal Id_dlgvd As Integer)

	End Sub
	''' <summary>
	''' Checks three fields of the info object: Obra_dlgvd, Conta_dlgvd and DataDistrato_dlgvd.
	''' Every failure is collected before throwing, so one exception reports them all.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo)
		Dim strCampos As String = ""
		Try
			If objDistribuicaoLucroGeradaValorDistratoInfo.Obra_dlgvd Is Nothing Then
				strCampos += "Obra_dlgvd,"
			End If
			' The date counts as missing when it equals the midnight value produced by this CDate
			' call.
			If objDistribuicaoLucroGeradaValorDistratoInfo.DataDistrato_dlgvd = CDate("#12:00:00 AM#") Then
				strCampos += "DataDistrato_dlgvd,"
			End If
			If objDistribuicaoLucroGeradaValorDistratoInfo.Conta_dlgvd Is Nothing Then
				strCampos += "Conta_dlgvd,"
			End If
			' The message list is comma-terminated: with Obra and Conta missing,
			' ExceptionValoresInvalidos receives "Obra_dlgvd,Conta_dlgvd,".
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "AddNew"

	''' <summary>
	''' Validates the info, positions on or creates a row, then copies every non-identity column
	''' from the info into that row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo)

		Try
			ValidaDados(objDistribuicaoLucroGeradaValorDistratoInfo)
			' With rows loaded, it first searches for the info's primary key; a match leaves the
			' cursor on that row, so the copy below overwrites it instead of adding a duplicate.
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaValorDistratoInfo)
				' EOF after the search means no row has that key, so a new row is appended.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The two integer columns copy their null state: a null in the info nulls the row's
			' column instead of writing a default integer.
			If objDistribuicaoLucroGeradaValorDistratoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorDistratoInfo.ColumnNames().Iddlgv_dlgvd) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorDistratoInfo.ColumnNames().Iddlgv_dlgvd)
			Else
				Me.Iddlgv_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Iddlgv_dlgvd
			End If

			If objDistribuicaoLucroGeradaValorDistratoInfo.IsColumnNull(objDistribuicaoLucroGeradaValorDistratoInfo.ColumnNames().Empresa_dlgvd) Then
				MyBase.SetColumnNull(objDistribuicaoLucroGeradaValorDistratoInfo.ColumnNames().Empresa_dlgvd)
			Else
				Me.Empresa_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Empresa_dlgvd
			End If

			' The remaining columns are assigned directly, with no null check, after ValidaDados
			' has already rejected a missing Obra, Conta or date.
			Me.Obra_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Obra_dlgvd

			Me.NumVend_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.NumVend_dlgvd

			Me.NumVhist_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.NumVhist_dlgvd

			Me.Num_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Num_dlgvd

			Me.DataDistrato_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.DataDistrato_dlgvd

			Me.ValTotDistrato_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.ValTotDistrato_dlgvd

			Me.Banco_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Banco_dlgvd

			Me.Conta_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Conta_dlgvd


		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

	#Region "Insert"

	''' <summary>
	''' Validates, then delegates the insert to the base class.
	''' </summary>
	Public Overloads Function Insert(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo) As Integer

		Try
			ValidaDados(objDistribuicaoLucroGeradaValorDistratoInfo)
			MyBase.Insert(objDistribuicaoLucroGeradaValorDistratoInfo)
			' Returns whatever Id_dlgvd the info object holds once MyBase.Insert has run.
			Return objDistribuicaoLucroGeradaValorDistratoInfo.Id_dlgvd
		Catch ex As Exception
			Throw
		End Try

	End Function

	#End Region

	#Region "Alter"

	''' <summary>
	''' Validates the info, then delegates the update to the base class; validation failures throw
	''' before any database work.
	''' </summary>
	Public Overloads Sub Alter(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo)

		Try
			ValidaDados(objDistribuicaoLucroGeradaValorDistratoInfo)
			MyBase.Alter(objDistribuicaoLucroGeradaValorDistratoInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

	#Region "Delete"

	''' <summary>
	''' Builds an info carrying only the key and forwards it to the info overload, so both delete
	''' paths share the same logic.
	''' </summary>
	Public Overloads Sub Delete(ByVal Id_dlgvd As Integer)
		Try
			ValidaDELETE(Id_dlgvd)
			Dim objDistribuicaoLucroGeradaValorDistratoInfo As New DistribuicaoLucroGeradaValorDistratoInfo()
			objDistribuicaoLucroGeradaValorDistratoInfo.Id_dlgvd = Id_dlgvd
			Delete(objDistribuicaoLucroGeradaValorDistratoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes the row from the database through the base class, then removes the matching row from
	''' the loaded rowset so the in-memory data agrees.
	''' </summary>
	Public Overloads Sub Delete(ByVal objDistribuicaoLucroGeradaValorDistratoInfo As DistribuicaoLucroGeradaValorDistratoInfo)

		Dim objDistribuicaoLucroGeradaValorDistrato As New DistribuicaoLucroGeradaValorDistrato()
		Try
			ValidaDELETE(objDistribuicaoLucroGeradaValorDistratoInfo.Id_dlgvd)
			MyBase.Delete(objDistribuicaoLucroGeradaValorDistratoInfo)
			' With no rows loaded there is nothing to remove locally, so it returns before
			' touching position or filter.
			If MyBase.RowCount = 0 Then
				Exit Sub
			End If
			' Saves the cursor position and filter, because the key search below moves the cursor;
			' RestaurarPosicaoFiltro puts them back afterwards.
			MyBase.ArmazenarPosicaoEFiltro()
			Dim objDistribuicaoLucroGeradaValorDistratoInfoPrimary As New DistribuicaoLucroGeradaValorDistratoInfo()
			objDistribuicaoLucroGeradaValorDistratoInfoPrimary.Id_dlgvd = objDistribuicaoLucroGeradaValorDistratoInfo.Id_dlgvd
			' Only the key is copied into the search info, so the lookup matches on Id_dlgvd
			' alone.
			MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaValorDistratoInfoPrimary)
			If (Not Me.DefaultView.EOF) Then
				' Deletes the current row in the view and accepts that change only, so the removal
				' is not left pending as a change for a later save.
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()

		Catch ex As Exception
			Throw
		End Try

	End Sub

	#End Region

	#Region "GetInfoData"

	''' <summary>
	''' Copies the current row into a new info object for callers that work with info objects.
	''' </summary>
	Public Function GetInfoData() As DistribuicaoLucroGeradaValorDistratoInfo

		Dim objDistribuicaoLucroGeradaValorDistratoInfo As New DistribuicaoLucroGeradaValorDistratoInfo()
		' Only a rowset with no current row, where BOF or EOF is true, returns an info
		' with no values copied.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then

		' The identity is copied without a null check; only Iddlgv_dlgvd and Empresa_dlgvd are
		' guarded, so a null there leaves the info's own value in place.
		objDistribuicaoLucroGeradaValorDistratoInfo.Id_dlgvd = Me.Id_dlgvd
		If Not IsColumnNull("Iddlgv_dlgvd") Then
			objDistribuicaoLucroGeradaValorDistratoInfo.Iddlgv_dlgvd = Me.Iddlgv_dlgvd
		End If

		If Not IsColumnNull("Empresa_dlgvd") Then
			objDistribuicaoLucroGeradaValorDistratoInfo.Empresa_dlgvd = Me.Empresa_dlgvd
		End If

		objDistribuicaoLucroGeradaValorDistratoInfo.Obra_dlgvd = Me.Obra_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.NumVend_dlgvd = Me.NumVend_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.NumVhist_dlgvd = Me.NumVhist_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.Num_dlgvd = Me.Num_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.DataDistrato_dlgvd = Me.DataDistrato_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.ValTotDistrato_dlgvd = Me.ValTotDistrato_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.Banco_dlgvd = Me.Banco_dlgvd

		objDistribuicaoLucroGeradaValorDistratoInfo.Conta_dlgvd = Me.Conta_dlgvd


		End If
		Return objDistribuicaoLucroGeradaValorDistratoInfo

	End Function

	#End Region

	#End Region

	''' <summary>
	''' Holds one ADO Field reference per column; the outer class keeps a single instance and passes
	''' its slots to GetField from the typed properties.
	''' </summary>
	Private Class MyFields
	#Region "Local fields holder"

	Private _Id_dlgvd As UAUADODB.Field
	Private _Iddlgv_dlgvd As UAUADODB.Field
	Private _Empresa_dlgvd As UAUADODB.Field
	Private _Obra_dlgvd As UAUADODB.Field
	Private _NumVend_dlgvd As UAUADODB.Field
	Private _NumVhist_dlgvd As UAUADODB.Field
	Private _Num_dlgvd As UAUADODB.Field
	Private _DataDistrato_dlgvd As UAUADODB.Field
	Private _ValTotDistrato_dlgvd As UAUADODB.Field
	Private _Banco_dlgvd As UAUADODB.Field
	Private _Conta_dlgvd As UAUADODB.Field


	#End Region

	#Region "Field Properties"
	Public Property Id_dlgvd() As UAUADODB.Field
		Get
			Return _Id_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Id_dlgvd = Value
		End Set
	End Property

	Public Property Iddlgv_dlgvd() As UAUADODB.Field
		Get
			Return _Iddlgv_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Iddlgv_dlgvd = Value
		End Set
	End Property

	Public Property Empresa_dlgvd() As UAUADODB.Field
		Get
			Return _Empresa_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Empresa_dlgvd = Value
		End Set
	End Property

	Public Property Obra_dlgvd() As UAUADODB.Field
		Get
			Return _Obra_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Obra_dlgvd = Value
		End Set
	End Property

	Public Property NumVend_dlgvd() As UAUADODB.Field
		Get
			Return _NumVend_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_NumVend_dlgvd = Value
		End Set
	End Property

	Public Property NumVhist_dlgvd() As UAUADODB.Field
		Get
			Return _NumVhist_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_NumVhist_dlgvd = Value
		End Set
	End Property

	Public Property Num_dlgvd() As UAUADODB.Field
		Get
			Return _Num_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Num_dlgvd = Value
		End Set
	End Property

	Public Property DataDistrato_dlgvd() As UAUADODB.Field
		Get
			Return _DataDistrato_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_DataDistrato_dlgvd = Value
		End Set
	End Property

	Public Property ValTotDistrato_dlgvd() As UAUADODB.Field
		Get
			Return _ValTotDistrato_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_ValTotDistrato_dlgvd = Value
		End Set
	End Property

	Public Property Banco_dlgvd() As UAUADODB.Field
		Get
			Return _Banco_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Banco_dlgvd = Value
		End Set
	End Property

	Public Property Conta_dlgvd() As UAUADODB.Field
		Get
			Return _Conta_dlgvd
		End Get
		Set(ByVal Value As UAUADODB.Field)
			_Conta_dlgvd = Value
		End Set
	End Property
	#End Region

End Class

End Class
