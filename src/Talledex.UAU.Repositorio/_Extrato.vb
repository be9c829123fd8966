' Maps the Extrato table onto an abstract data-access base class. It exposes twelve columns of the
' current row as typed and string properties, builds ADO parameters and the INSERT, UPDATE and
' DELETE commands, and loads either every row or one row by a six-column primary key. Filters,
' aggregates and joins are built through nested clause objects that are created on first use. When
' a column property on one of these objects is read, it registers its parameter in the entity's
' shared Query. The Info-based methods check an ExtratoInfo first. They then either write it into
' the loaded recordset or pass it to the base class, and GetInfoData copies the row under the
' cursor back out.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL


''' <summary>
''' MustInherit, so only derived classes are created. Every SQL text built below takes the table
''' name from QuerySource, and column access goes through the base SqlClientEntity helpers.
''' </summary>
Public MustInherit Class _Extrato
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is read by LoadAll, LoadByPrimaryKey, the three generated commands and every
		' WhereParameter registration, so changing it redirects all of them together.
		Me.QuerySource = "Extrato"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Equality filter builder bound to one entity. The first read of a column property creates a
    ''' WhereParameter and adds it to the entity's Query. Later reads return that same object, so no
    ''' second condition is added, until WhereClauseReset clears the cache.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Built once per WhereClause and reused, so every cached column property below goes
		''' through the same tear-off object.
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
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here builds and registers a new
		''' WhereParameter. Reading Empresa_doc twice through TearOff therefore adds two conditions
		''' on that column, which is how one column can carry more than one condition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
		#Region "WhereParameter TearOff's"
			''' <summary>
			''' Pairs the column-name constant with the Parameter from Parameters.Empresa_doc
			''' (SmallInt) and the Equal operand. The parameter is registered under QuerySource
			''' before it is returned, so the caller receives an object that is already part of the
			''' query.
			''' </summary>
			Public ReadOnly Property Empresa_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_doc, Parameters.Empresa_doc, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so simply reading this property
					' changes the query even if the returned object is never used.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_doc, Parameters.Banco_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_doc() As WhereParameter
				Get
					' Conta_doc is filtered through a VarChar parameter of size 20, the same
					' definition used for inserts and updates.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_doc, Parameters.Conta_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_doc, Parameters.Numero_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_doc() As WhereParameter
				Get
					' Data_doc is compared with the Equal operand against a DateTime parameter, so
					' the match is on the full date-and-time value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_doc, Parameters.Data_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_doc, Parameters.Tipo_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_doc, Parameters.Descricao_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_doc, Parameters.Valor_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_doc, Parameters.Status_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Doc, Parameters.Anexos_Doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_doc, Parameters.UsrCad_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_doc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_doc, Parameters.DataCad_doc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Holds the owning WhereClause. VB lets this nested class read that clause's private
			''' _entity, which is how the tear-off reaches the Query.
			''' </summary>
			Private _clause as WhereClause
		#End Region	

		End Class
#End Region
		
		''' <summary>
		''' Caches the tear-off result in _Empresa_doc_W, so only the first read adds a condition to
		''' the Query. The cache is cleared only by WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_doc() As WhereParameter 
			Get
				If _Empresa_doc_W Is Nothing Then
					_Empresa_doc_W = TearOff.Empresa_doc
				End If
				Return _Empresa_doc_W
			End Get
		End Property

		Public ReadOnly Property Banco_doc() As WhereParameter 
			Get
				If _Banco_doc_W Is Nothing Then
					_Banco_doc_W = TearOff.Banco_doc
				End If
				Return _Banco_doc_W
			End Get
		End Property

		Public ReadOnly Property Conta_doc() As WhereParameter 
			Get
				If _Conta_doc_W Is Nothing Then
					_Conta_doc_W = TearOff.Conta_doc
				End If
				Return _Conta_doc_W
			End Get
		End Property

		Public ReadOnly Property Numero_doc() As WhereParameter 
			Get
				If _Numero_doc_W Is Nothing Then
					_Numero_doc_W = TearOff.Numero_doc
				End If
				Return _Numero_doc_W
			End Get
		End Property

		''' <summary>
		''' The same cache pattern applies to every column below. Each cached property delegates to
		''' its tear-off counterpart exactly once per reset.
		''' </summary>
		Public ReadOnly Property Data_doc() As WhereParameter 
			Get
				If _Data_doc_W Is Nothing Then
					_Data_doc_W = TearOff.Data_doc
				End If
				Return _Data_doc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_doc() As WhereParameter 
			Get
				If _Tipo_doc_W Is Nothing Then
					_Tipo_doc_W = TearOff.Tipo_doc
				End If
				Return _Tipo_doc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_doc() As WhereParameter 
			Get
				If _Descricao_doc_W Is Nothing Then
					_Descricao_doc_W = TearOff.Descricao_doc
				End If
				Return _Descricao_doc_W
			End Get
		End Property

		Public ReadOnly Property Valor_doc() As WhereParameter 
			Get
				If _Valor_doc_W Is Nothing Then
					_Valor_doc_W = TearOff.Valor_doc
				End If
				Return _Valor_doc_W
			End Get
		End Property

		Public ReadOnly Property Status_doc() As WhereParameter 
			Get
				If _Status_doc_W Is Nothing Then
					_Status_doc_W = TearOff.Status_doc
				End If
				Return _Status_doc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Doc() As WhereParameter 
			Get
				If _Anexos_Doc_W Is Nothing Then
					_Anexos_Doc_W = TearOff.Anexos_Doc
				End If
				Return _Anexos_Doc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_doc() As WhereParameter 
			Get
				If _UsrCad_doc_W Is Nothing Then
					_UsrCad_doc_W = TearOff.UsrCad_doc
				End If
				Return _UsrCad_doc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_doc() As WhereParameter 
			Get
				If _DataCad_doc_W Is Nothing Then
					_DataCad_doc_W = TearOff.DataCad_doc
				End If
				Return _DataCad_doc_W
			End Get
		End Property

		''' <summary>
		''' Nothing here means no condition for that column has been created through the cached
		''' properties since construction or the last reset.
		''' </summary>
		Private _Empresa_doc_W As WhereParameter = Nothing
		Private _Banco_doc_W As WhereParameter = Nothing
		Private _Conta_doc_W As WhereParameter = Nothing
		Private _Numero_doc_W As WhereParameter = Nothing
		Private _Data_doc_W As WhereParameter = Nothing
		Private _Tipo_doc_W As WhereParameter = Nothing
		Private _Descricao_doc_W As WhereParameter = Nothing
		Private _Valor_doc_W As WhereParameter = Nothing
		Private _Status_doc_W As WhereParameter = Nothing
		Private _Anexos_Doc_W As WhereParameter = Nothing
		Private _UsrCad_doc_W As WhereParameter = Nothing
		Private _DataCad_doc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both halves of the filter state: the cached parameters in this class and, through
		''' FlushWhereParameters, the conditions already added to the shared Query. Clearing only
		''' the caches would leave the earlier conditions in the Query, and the next property read
		''' would append another one beside them.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_doc_W = Nothing
			_Banco_doc_W = Nothing
			_Conta_doc_W = Nothing
			_Numero_doc_W = Nothing
			_Data_doc_W = Nothing
			_Tipo_doc_W = Nothing
			_Descricao_doc_W = Nothing
			_Valor_doc_W = Nothing
			_Status_doc_W = Nothing
			_Anexos_Doc_W = Nothing
			_UsrCad_doc_W = Nothing
			_DataCad_doc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter made by this clause and its tear-off.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, so filters set in separate
    ''' statements accumulate in the same WhereClause.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
    End Property
	
#End Region	

#Region "String based Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, for aggregate columns. The first read of a column creates an
    ''' AggregateParameter, adds it to the Query and caches it until AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per AggregateClause; every cached aggregate property delegates to it.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Only the first read registers an aggregate for Empresa_doc. Later reads return the
		''' cached object without touching the Query.
		''' </summary>
		Public ReadOnly Property Empresa_doc() As AggregateParameter
			Get
				If _Empresa_doc_W Is Nothing Then
					_Empresa_doc_W = TearOff.Empresa_doc
				End If
				Return _Empresa_doc_W
			End Get
		End Property

		Public ReadOnly Property Banco_doc() As AggregateParameter
			Get
				If _Banco_doc_W Is Nothing Then
					_Banco_doc_W = TearOff.Banco_doc
				End If
				Return _Banco_doc_W
			End Get
		End Property

		Public ReadOnly Property Conta_doc() As AggregateParameter
			Get
				If _Conta_doc_W Is Nothing Then
					_Conta_doc_W = TearOff.Conta_doc
				End If
				Return _Conta_doc_W
			End Get
		End Property

		Public ReadOnly Property Numero_doc() As AggregateParameter
			Get
				If _Numero_doc_W Is Nothing Then
					_Numero_doc_W = TearOff.Numero_doc
				End If
				Return _Numero_doc_W
			End Get
		End Property

		Public ReadOnly Property Data_doc() As AggregateParameter
			Get
				If _Data_doc_W Is Nothing Then
					_Data_doc_W = TearOff.Data_doc
				End If
				Return _Data_doc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_doc() As AggregateParameter
			Get
				If _Tipo_doc_W Is Nothing Then
					_Tipo_doc_W = TearOff.Tipo_doc
				End If
				Return _Tipo_doc_W
			End Get
		End Property

		Public ReadOnly Property Descricao_doc() As AggregateParameter
			Get
				If _Descricao_doc_W Is Nothing Then
					_Descricao_doc_W = TearOff.Descricao_doc
				End If
				Return _Descricao_doc_W
			End Get
		End Property

		Public ReadOnly Property Valor_doc() As AggregateParameter
			Get
				If _Valor_doc_W Is Nothing Then
					_Valor_doc_W = TearOff.Valor_doc
				End If
				Return _Valor_doc_W
			End Get
		End Property

		Public ReadOnly Property Status_doc() As AggregateParameter
			Get
				If _Status_doc_W Is Nothing Then
					_Status_doc_W = TearOff.Status_doc
				End If
				Return _Status_doc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Doc() As AggregateParameter
			Get
				If _Anexos_Doc_W Is Nothing Then
					_Anexos_Doc_W = TearOff.Anexos_Doc
				End If
				Return _Anexos_Doc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_doc() As AggregateParameter
			Get
				If _UsrCad_doc_W Is Nothing Then
					_UsrCad_doc_W = TearOff.UsrCad_doc
				End If
				Return _UsrCad_doc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_doc() As AggregateParameter
			Get
				If _DataCad_doc_W Is Nothing Then
					_DataCad_doc_W = TearOff.DataCad_doc
				End If
				Return _DataCad_doc_W
			End Get
		End Property

		''' <summary>
		''' Nothing means no aggregate for that column has been created through this clause since
		''' construction or the last reset.
		''' </summary>
		Private _Empresa_doc_W As AggregateParameter = Nothing
		Private _Banco_doc_W As AggregateParameter = Nothing
		Private _Conta_doc_W As AggregateParameter = Nothing
		Private _Numero_doc_W As AggregateParameter = Nothing
		Private _Data_doc_W As AggregateParameter = Nothing
		Private _Tipo_doc_W As AggregateParameter = Nothing
		Private _Descricao_doc_W As AggregateParameter = Nothing
		Private _Valor_doc_W As AggregateParameter = Nothing
		Private _Status_doc_W As AggregateParameter = Nothing
		Private _Anexos_Doc_W As AggregateParameter = Nothing
		Private _UsrCad_doc_W As AggregateParameter = Nothing
		Private _DataCad_doc_W As AggregateParameter = Nothing

		''' <summary>
		''' Resets the cached parameters and calls FlushAggregateParameters so that the Query drops
		''' the aggregates already added. Both are needed for the same reason as in
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_doc_W = Nothing
			_Banco_doc_W = Nothing
			_Conta_doc_W = Nothing
			_Numero_doc_W = Nothing
			_Data_doc_W = Nothing
			_Tipo_doc_W = Nothing
			_Descricao_doc_W = Nothing
			_Valor_doc_W = Nothing
			_Status_doc_W = Nothing
			_Anexos_Doc_W = Nothing
			_UsrCad_doc_W = Nothing
			_DataCad_doc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Each read creates and registers a new AggregateParameter, so repeated reads through TearOff
	''' add repeated aggregates for the same column.
	''' </summary>
	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Empresa_doc() as AggregateParameter
			Get
				' An AggregateParameter takes only the column name and its Parameter, with no
				' operand. It is added with AddAggregateParameter, which, unlike the where
				' registration, receives no table name.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_doc, Parameters.Empresa_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_doc, Parameters.Banco_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Conta_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_doc, Parameters.Conta_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Numero_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_doc, Parameters.Numero_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Data_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_doc, Parameters.Data_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Tipo_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_doc, Parameters.Tipo_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_doc, Parameters.Descricao_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_doc, Parameters.Valor_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Status_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_doc, Parameters.Status_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Doc, Parameters.Anexos_Doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_doc, Parameters.UsrCad_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_doc() as AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_doc, Parameters.DataCad_doc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
#End Region	

	End Class

	Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Created once per entity on first read, so aggregates set in separate statements accumulate
	''' in one clause.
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

#Region "Dynamic Query Join Functionality"
	''' <summary>
	''' Join list for the dynamic query. The indexer returns a new JoinClause that wraps the stored
	''' JoinParameter for an alias, or Nothing when the alias is absent.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		''' <summary>
		''' Each lookup builds a new JoinClause, so the cached condition fields of one wrapper do
		''' not carry over to the next lookup. The conditions themselves persist in the underlying
		''' JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				' Callers must check for Nothing before using the result, because an alias that
				' was never added gives no JoinClause.
				Return Nothing
			End Get
		End Property
	End Class

    ''' <summary>
    ''' Typed access to the join conditions of one joined alias. All state lives in the wrapped
    ''' JoinParameter, except for the per-wrapper caches below.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		#Region "ColumnNames TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each property first looks up the
		''' JoinParameter's JoinConditions by column name and returns any existing condition.
		''' Repeated reads, even through different wrappers for the same alias, therefore give one
		''' condition per column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
		#Region "Integral/Char/Text/Etc Type JoinConditions TearOff's"
			Public ReadOnly Property Empresa_doc() As JoinCondition
				Get
					' The lookup key is the bare column name, which matches the name the condition
					' below is built with, so the second read finds the first one.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_doc) Then
						Return _clause.JoinConditions(ColumnNames.Empresa_doc)
					End If
					' The new condition uses the column name, the column's Parameter, the Equal
					' operand and the literal table name Extrato.
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_doc, Parameters.Empresa_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_doc) Then
						Return _clause.JoinConditions(ColumnNames.Banco_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_doc, Parameters.Banco_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Conta_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_doc) Then
						Return _clause.JoinConditions(ColumnNames.Conta_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Conta_doc, Parameters.Conta_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Numero_doc) Then
						Return _clause.JoinConditions(ColumnNames.Numero_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Numero_doc, Parameters.Numero_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Data_doc) Then
						Return _clause.JoinConditions(ColumnNames.Data_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Data_doc, Parameters.Data_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_doc) Then
						Return _clause.JoinConditions(ColumnNames.Tipo_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Tipo_doc, Parameters.Tipo_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_doc) Then
						Return _clause.JoinConditions(ColumnNames.Descricao_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Descricao_doc, Parameters.Descricao_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_doc) Then
						Return _clause.JoinConditions(ColumnNames.Valor_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Valor_doc, Parameters.Valor_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Status_doc) Then
						Return _clause.JoinConditions(ColumnNames.Status_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Status_doc, Parameters.Status_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Doc) Then
						Return _clause.JoinConditions(ColumnNames.Anexos_Doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_Doc, Parameters.Anexos_Doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_doc) Then
						Return _clause.JoinConditions(ColumnNames.UsrCad_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_doc, Parameters.UsrCad_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_doc() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_doc) Then
						Return _clause.JoinConditions(ColumnNames.DataCad_doc)
					End If
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_doc, Parameters.DataCad_doc, "", WhereParameter.Operand.Equal, False, Nothing, "Extrato")
					_clause.AddJoinCondition(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Unlike the other tear-offs, this one holds the JoinParameter itself rather than its
			''' owning clause, because conditions are stored there.
			''' </summary>
			Private _clause as JoinParameter
		#End Region	

		End Class
		#End Region	

		''' <summary>
		''' Caches the condition in this wrapper. ClearJoinConditions resets this cache together
		''' with the underlying dictionary.
		''' </summary>
		Public ReadOnly Property Empresa_doc() As JoinCondition 
			Get
				If _Empresa_doc_J Is Nothing Then
					_Empresa_doc_J = TearOff.Empresa_doc
				End If
				Return _Empresa_doc_J
			End Get
		End Property

		Public ReadOnly Property Banco_doc() As JoinCondition 
			Get
				If _Banco_doc_J Is Nothing Then
					_Banco_doc_J = TearOff.Banco_doc
				End If
				Return _Banco_doc_J
			End Get
		End Property

		Public ReadOnly Property Conta_doc() As JoinCondition 
			Get
				If _Conta_doc_J Is Nothing Then
					_Conta_doc_J = TearOff.Conta_doc
				End If
				Return _Conta_doc_J
			End Get
		End Property

		Public ReadOnly Property Numero_doc() As JoinCondition 
			Get
				If _Numero_doc_J Is Nothing Then
					_Numero_doc_J = TearOff.Numero_doc
				End If
				Return _Numero_doc_J
			End Get
		End Property

		Public ReadOnly Property Data_doc() As JoinCondition 
			Get
				If _Data_doc_J Is Nothing Then
					_Data_doc_J = TearOff.Data_doc
				End If
				Return _Data_doc_J
			End Get
		End Property

		Public ReadOnly Property Tipo_doc() As JoinCondition 
			Get
				If _Tipo_doc_J Is Nothing Then
					_Tipo_doc_J = TearOff.Tipo_doc
				End If
				Return _Tipo_doc_J
			End Get
		End Property

		Public ReadOnly Property Descricao_doc() As JoinCondition 
			Get
				If _Descricao_doc_J Is Nothing Then
					_Descricao_doc_J = TearOff.Descricao_doc
				End If
				Return _Descricao_doc_J
			End Get
		End Property

		Public ReadOnly Property Valor_doc() As JoinCondition 
			Get
				If _Valor_doc_J Is Nothing Then
					_Valor_doc_J = TearOff.Valor_doc
				End If
				Return _Valor_doc_J
			End Get
		End Property

		Public ReadOnly Property Status_doc() As JoinCondition 
			Get
				If _Status_doc_J Is Nothing Then
					_Status_doc_J = TearOff.Status_doc
				End If
				Return _Status_doc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Doc() As JoinCondition 
			Get
				If _Anexos_Doc_J Is Nothing Then
					_Anexos_Doc_J = TearOff.Anexos_Doc
				End If
				Return _Anexos_Doc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_doc() As JoinCondition 
			Get
				If _UsrCad_doc_J Is Nothing Then
					_UsrCad_doc_J = TearOff.UsrCad_doc
				End If
				Return _UsrCad_doc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_doc() As JoinCondition 
			Get
				If _DataCad_doc_J Is Nothing Then
					_DataCad_doc_J = TearOff.DataCad_doc
				End If
				Return _DataCad_doc_J
			End Get
		End Property

		Private _Empresa_doc_J As JoinCondition = Nothing
		Private _Banco_doc_J As JoinCondition = Nothing
		Private _Conta_doc_J As JoinCondition = Nothing
		Private _Numero_doc_J As JoinCondition = Nothing
		Private _Data_doc_J As JoinCondition = Nothing
		Private _Tipo_doc_J As JoinCondition = Nothing
		Private _Descricao_doc_J As JoinCondition = Nothing
		Private _Valor_doc_J As JoinCondition = Nothing
		Private _Status_doc_J As JoinCondition = Nothing
		Private _Anexos_Doc_J As JoinCondition = Nothing
		Private _UsrCad_doc_J As JoinCondition = Nothing
		Private _DataCad_doc_J As JoinCondition = Nothing

		''' <summary>
		''' Adds a column of the joined table to the result set by passing its name straight to the
		''' JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties the JoinParameter's list of result columns taken from the joined table.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Protected, so only JoinClause and derived classes can call it. It clears the dictionary
		''' and every cached field together. Clearing only the dictionary would leave the typed
		''' properties returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_doc_J = Nothing
			_Banco_doc_J = Nothing
			_Conta_doc_J = Nothing
			_Numero_doc_J = Nothing
			_Data_doc_J = Nothing
			_Tipo_doc_J = Nothing
			_Descricao_doc_J = Nothing
			_Valor_doc_J = Nothing
			_Status_doc_J = Nothing
			_Anexos_Doc_J = Nothing
			_UsrCad_doc_J = Nothing
			_DataCad_doc_J = Nothing
		End Sub

		''' <summary>
		''' Joins this alias to a column of another joined alias, or of the main table when
		''' FromJoinClause is Nothing. For alias B and Parameters.Banco_doc, fromCol is
		''' [B].[Banco_doc]. With Nothing it is just Banco_doc. The same string is the dictionary
		''' key, so asking again for that source column returns the existing condition, and the
		''' Operand passed on the later call is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim fromCol As String
			If FromJoinClause Is Nothing Then
				' Replace removes every @ in the parameter name, so @Banco_doc becomes Banco_doc.
				fromCol = ColumnParameter.Name.Replace("@", "")
			Else
				fromCol = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			Dim key as String = fromCol
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				Return _joinparameter.JoinConditions(key)
			End If
			' Passes Nothing as the last argument, whereas the typed tear-off passes the literal
			' Extrato.
			Dim where as JoinCondition = New JoinCondition(fromCol, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(where)
			Return where
		End Function
	
	''' <summary>
	''' The single JoinParameter that this wrapper reads and changes. It is set once in the
	''' constructor.
	''' </summary>
	Private _joinparameter As JoinParameter

	Private _tearOff as JoinClause.TearOffJoinParameter	
	''' <summary>
	''' Built on first read over _joinparameter and reused by all the cached properties of this
	''' wrapper.
	''' </summary>
	Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
			End If
			Return _tearOff
		End Get
	End Property
End Class

    Private _joins As JoinsProxy = Nothing   
    ''' <summary>
    ''' Created on the first read and handed to Query.SetJoins at that moment, so SetJoins runs once
    ''' per entity and later reads return the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
    End Property	


#End Region	

#Region "ExtratoColumnNames"
	''' <summary>
	''' These constants key GetField, IsColumnNull, SetColumnNull and the where, aggregate and join
	''' builders, so each must equal its database column name exactly.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const Empresa_doc As String = "Empresa_doc"
		Public Const Banco_doc As String = "Banco_doc"
		Public Const Conta_doc As String = "Conta_doc"
		Public Const Numero_doc As String = "Numero_doc"
		Public Const Data_doc As String = "Data_doc"
		Public Const Tipo_doc As String = "Tipo_doc"
		Public Const Descricao_doc As String = "Descricao_doc"
		Public Const Valor_doc As String = "Valor_doc"
		Public Const Status_doc As String = "Status_doc"
		Public Const Anexos_Doc As String = "Anexos_Doc"
		Public Const UsrCad_doc As String = "UsrCad_doc"
		Public Const DataCad_doc As String = "DataCad_doc"
	End Class

	''' <summary>
	''' Repeats the ColumnNames strings as instance properties on a ComClass. The literals are
	''' written out again rather than read from ColumnNames, so a column rename must update both
	''' classes.
	''' </summary>
	<ComClass()> _
	Public Class ExtratoColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Empresa_doc() As String
			Get
				Return "Empresa_doc"
			End Get
		End Property

		Public ReadOnly Property Banco_doc() As String
			Get
				Return "Banco_doc"
			End Get
		End Property

		Public ReadOnly Property Conta_doc() As String
			Get
				Return "Conta_doc"
			End Get
		End Property

		Public ReadOnly Property Numero_doc() As String
			Get
				Return "Numero_doc"
			End Get
		End Property

		Public ReadOnly Property Data_doc() As String
			Get
				Return "Data_doc"
			End Get
		End Property

		Public ReadOnly Property Tipo_doc() As String
			Get
				Return "Tipo_doc"
			End Get
		End Property

		Public ReadOnly Property Descricao_doc() As String
			Get
				Return "Descricao_doc"
			End Get
		End Property

		Public ReadOnly Property Valor_doc() As String
			Get
				Return "Valor_doc"
			End Get
		End Property

		Public ReadOnly Property Status_doc() As String
			Get
				Return "Status_doc"
			End Get
		End Property

		Public ReadOnly Property Anexos_Doc() As String
			Get
				Return "Anexos_Doc"
			End Get
		End Property

		Public ReadOnly Property UsrCad_doc() As String
			Get
				Return "UsrCad_doc"
			End Get
		End Property

		Public ReadOnly Property DataCad_doc() As String
			Get
				Return "DataCad_doc"
			End Get
		End Property

	End Class

	Private sl As ExtratoColumnNames

	''' <summary>
	''' Creates the COM names object on the first call and returns that same instance from then on.
	''' </summary>
	Public Function ColumnNamesCOM() As ExtratoColumnNames
		If sl Is Nothing Then
			sl = New ExtratoColumnNames()
		End If
		Return sl
	End Function

#End Region	

	''' <summary>
	''' One Field slot per column, all Nothing at first. Each column property passes its slot
	''' together with the column name to GetField.
	''' </summary>
	Private Class MyFields
		Private _Empresa_doc As Field
		Private _Banco_doc As Field
		Private _Conta_doc As Field
		Private _Numero_doc As Field
		Private _Data_doc As Field
		Private _Tipo_doc As Field
		Private _Descricao_doc As Field
		Private _Valor_doc As Field
		Private _Status_doc As Field
		Private _Anexos_Doc As Field
		Private _UsrCad_doc As Field
		Private _DataCad_doc As Field

		Public Property Empresa_doc() As Field
			Get
				Return _Empresa_doc
			End Get
			Set(ByVal value As Field)
				_Empresa_doc = value
			End Set
		End Property

		Public Property Banco_doc() As Field
			Get
				Return _Banco_doc
			End Get
			Set(ByVal value As Field)
				_Banco_doc = value
			End Set
		End Property

		Public Property Conta_doc() As Field
			Get
				Return _Conta_doc
			End Get
			Set(ByVal value As Field)
				_Conta_doc = value
			End Set
		End Property

		Public Property Numero_doc() As Field
			Get
				Return _Numero_doc
			End Get
			Set(ByVal value As Field)
				_Numero_doc = value
			End Set
		End Property

		Public Property Data_doc() As Field
			Get
				Return _Data_doc
			End Get
			Set(ByVal value As Field)
				_Data_doc = value
			End Set
		End Property

		Public Property Tipo_doc() As Field
			Get
				Return _Tipo_doc
			End Get
			Set(ByVal value As Field)
				_Tipo_doc = value
			End Set
		End Property

		Public Property Descricao_doc() As Field
			Get
				Return _Descricao_doc
			End Get
			Set(ByVal value As Field)
				_Descricao_doc = value
			End Set
		End Property

		Public Property Valor_doc() As Field
			Get
				Return _Valor_doc
			End Get
			Set(ByVal value As Field)
				_Valor_doc = value
			End Set
		End Property

		Public Property Status_doc() As Field
			Get
				Return _Status_doc
			End Get
			Set(ByVal value As Field)
				_Status_doc = value
			End Set
		End Property

		Public Property Anexos_Doc() As Field
			Get
				Return _Anexos_Doc
			End Get
			Set(ByVal value As Field)
				_Anexos_Doc = value
			End Set
		End Property

		Public Property UsrCad_doc() As Field
			Get
				Return _UsrCad_doc
			End Get
			Set(ByVal value As Field)
				_UsrCad_doc = value
			End Set
		End Property

		Public Property DataCad_doc() As Field
			Get
				Return _DataCad_doc
			End Get
			Set(ByVal value As Field)
				_DataCad_doc = value
			End Set
		End Property
	End Class

	''' <summary>
	''' One MyFields instance per entity, shared by the typed properties and the string properties.
	''' </summary>
	Private fields As MyFields = New MyFields()

#Region "ExtratoColumns"
		''' <summary>
		''' Each typed property resolves its Field through GetField and then uses the matching base
		''' getter or setter. The .NET types follow the Parameters definitions: SmallInt maps to
		''' Short, TinyInt to Byte, VarChar to String, DateTime to DateTime, and the adDouble of
		''' Valor_doc to Double.
		''' </summary>
		Public Overridable Property Empresa_doc As Short

			Get
				Return MyBase.GetShort(Me.GetField(fields.Empresa_doc, ColumnNames.Empresa_doc))
			End Get

			Set(ByVal value As Short)
				MyBase.SetShort(Me.GetField(fields.Empresa_doc, ColumnNames.Empresa_doc), value)
			End Set

		End Property

		Public Overridable Property Banco_doc As Short

			Get
				Return MyBase.GetShort(Me.GetField(fields.Banco_doc, ColumnNames.Banco_doc))
			End Get

			Set(ByVal value As Short)
				MyBase.SetShort(Me.GetField(fields.Banco_doc, ColumnNames.Banco_doc), value)
			End Set

		End Property

		Public Overridable Property Conta_doc As String

			Get
				Return MyBase.GetString(Me.GetField(fields.Conta_doc, ColumnNames.Conta_doc))
			End Get

			Set(ByVal value As String)
				MyBase.SetString(Me.GetField(fields.Conta_doc, ColumnNames.Conta_doc), value)
			End Set

		End Property

		Public Overridable Property Numero_doc As String

			Get
				Return MyBase.GetString(Me.GetField(fields.Numero_doc, ColumnNames.Numero_doc))
			End Get

			Set(ByVal value As String)
				MyBase.SetString(Me.GetField(fields.Numero_doc, ColumnNames.Numero_doc), value)
			End Set

		End Property

		''' <summary>
		''' Data_doc is one of the six primary key columns, so changing it on a loaded row changes
		''' which record GetWherePrimaryKey identifies.
		''' </summary>
		Public Overridable Property Data_doc As System.DateTime

			Get
				Return MyBase.GetDateTime(Me.GetField(fields.Data_doc, ColumnNames.Data_doc))
			End Get

			Set(ByVal value As System.DateTime)
				MyBase.SetDateTime(Me.GetField(fields.Data_doc, ColumnNames.Data_doc), value)
			End Set

		End Property

		Public Overridable Property Tipo_doc As Byte

			Get
				Return MyBase.GetByte(Me.GetField(fields.Tipo_doc, ColumnNames.Tipo_doc))
			End Get

			Set(ByVal value As Byte)
				MyBase.SetByte(Me.GetField(fields.Tipo_doc, ColumnNames.Tipo_doc), value)
			End Set

		End Property

		Public Overridable Property Descricao_doc As String

			Get
				Return MyBase.GetString(Me.GetField(fields.Descricao_doc, ColumnNames.Descricao_doc))
			End Get

			Set(ByVal value As String)
				MyBase.SetString(Me.GetField(fields.Descricao_doc, ColumnNames.Descricao_doc), value)
			End Set

		End Property

		''' <summary>
		''' Read and written as Double, matching the adDouble parameter used in the insert and
		''' update commands.
		''' </summary>
		Public Overridable Property Valor_doc As Double

			Get
				Return MyBase.GetDouble(Me.GetField(fields.Valor_doc, ColumnNames.Valor_doc))
			End Get

			Set(ByVal value As Double)
				MyBase.SetDouble(Me.GetField(fields.Valor_doc, ColumnNames.Valor_doc), value)
			End Set

		End Property

		Public Overridable Property Status_doc As Byte

			Get
				Return MyBase.GetByte(Me.GetField(fields.Status_doc, ColumnNames.Status_doc))
			End Get

			Set(ByVal value As Byte)
				MyBase.SetByte(Me.GetField(fields.Status_doc, ColumnNames.Status_doc), value)
			End Set

		End Property

		Public Overridable Property Anexos_Doc As Byte

			Get
				Return MyBase.GetByte(Me.GetField(fields.Anexos_Doc, ColumnNames.Anexos_Doc))
			End Get

			Set(ByVal value As Byte)
				MyBase.SetByte(Me.GetField(fields.Anexos_Doc, ColumnNames.Anexos_Doc), value)
			End Set

		End Property

		Public Overridable Property UsrCad_doc As String

			Get
				Return MyBase.GetString(Me.GetField(fields.UsrCad_doc, ColumnNames.UsrCad_doc))
			End Get

			Set(ByVal value As String)
				MyBase.SetString(Me.GetField(fields.UsrCad_doc, ColumnNames.UsrCad_doc), value)
			End Set

		End Property

		Public Overridable Property DataCad_doc As System.DateTime

			Get
				Return MyBase.GetDateTime(Me.GetField(fields.DataCad_doc, ColumnNames.DataCad_doc))
			End Get

			Set(ByVal value As System.DateTime)
				MyBase.SetDateTime(Me.GetField(fields.DataCad_doc, ColumnNames.DataCad_doc), value)
			End Set

		End Property


#Region "String Properties"

		''' <summary>
		''' Text view of the column. A null column reads as String.Empty. Writing String.Empty, or
		''' Nothing, because VB's = treats Nothing as an empty string, stores null. Any other text
		''' is converted by SetShortAsString and written through the typed Empresa_doc property,
		''' which follows the usual GetField and SetShort path.
		''' </summary>
		Public Overridable Property s_Empresa_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_doc, ColumnNames.Empresa_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_doc)
				Else
					Me.Empresa_doc = MyBase.SetShortAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Banco_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Banco_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(Me.GetField(fields.Banco_doc, ColumnNames.Banco_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Banco_doc)
				Else
					Me.Banco_doc = MyBase.SetShortAsString(value)
				End If
				
			End Set
		End Property

		''' <summary>
		''' For this VarChar column, a stored empty string and a null both read as String.Empty.
		''' Writing String.Empty always stores null, so an empty value becomes null after a round
		''' trip through this property.
		''' </summary>
		Public Overridable Property s_Conta_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Conta_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(fields.Conta_doc, ColumnNames.Conta_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Conta_doc)
				Else
					Me.Conta_doc = MyBase.SetStringAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Numero_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Numero_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(fields.Numero_doc, ColumnNames.Numero_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Numero_doc)
				Else
					Me.Numero_doc = MyBase.SetStringAsString(value)
				End If
				
			End Set
		End Property

		''' <summary>
		''' Non-empty text is parsed by SetDateTimeAsString before it reaches Data_doc, so the
		''' accepted text formats are whatever that base helper accepts.
		''' </summary>
		Public Overridable Property s_Data_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Data_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.Data_doc, ColumnNames.Data_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Data_doc)
				Else
					Me.Data_doc = MyBase.SetDateTimeAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Tipo_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Tipo_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(Me.GetField(fields.Tipo_doc, ColumnNames.Tipo_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Tipo_doc)
				Else
					Me.Tipo_doc = MyBase.SetByteAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Descricao_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Descricao_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(fields.Descricao_doc, ColumnNames.Descricao_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Descricao_doc)
				Else
					Me.Descricao_doc = MyBase.SetStringAsString(value)
				End If
				
			End Set
		End Property

		''' <summary>
		''' Null reads as String.Empty. Otherwise GetDoubleAsString formats the Double, and the
		''' setter parses the text back through SetDoubleAsString.
		''' </summary>
		Public Overridable Property s_Valor_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Valor_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(Me.GetField(fields.Valor_doc, ColumnNames.Valor_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Valor_doc)
				Else
					Me.Valor_doc = MyBase.SetDoubleAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Status_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Status_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(Me.GetField(fields.Status_doc, ColumnNames.Status_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Status_doc)
				Else
					Me.Status_doc = MyBase.SetByteAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_Anexos_Doc As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_Doc) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(Me.GetField(fields.Anexos_Doc, ColumnNames.Anexos_Doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_Doc)
				Else
					Me.Anexos_Doc = MyBase.SetByteAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_UsrCad_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_doc, ColumnNames.UsrCad_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrCad_doc)
				Else
					Me.UsrCad_doc = MyBase.SetStringAsString(value)
				End If
				
			End Set
		End Property

		Public Overridable Property s_DataCad_doc As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_doc) Then
					Return String.Empty
				End If
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_doc, ColumnNames.DataCad_doc))
			End Get
			Set(ByVal value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataCad_doc)
				Else
					Me.DataCad_doc = MyBase.SetDateTimeAsString(value)
				End If
				
			End Set
		End Property


#End Region 'Fim das propriedade string		

#End Region

#Region "AddNew Methods"
	
	#Region "ExtratoParameters"
	''' <summary>
	''' Column parameter definitions. Each read calls CriaADODBAParameter again rather than
	''' returning a stored object. Each name, minus its leading @, is the column name
	''' GetInsertCommand writes, so these names must stay in step with the table.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property Empresa_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_doc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Banco_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_doc", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Conta_doc() As Parameter
			Get
				' VarChar of size 20. Numero_doc uses 26, Descricao_doc 50 and UsrCad_doc 8.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_doc", SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property Numero_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Numero_doc", SqlDbType.VarChar, 26)
			End Get
		End Property
		
		Public Shared ReadOnly Property Data_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Data_doc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Tipo_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_doc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_doc", SqlDbType.VarChar, 50)
			End Get
		End Property
		
		''' <summary>
		''' The only parameter built from the ADO DataTypeEnum instead of SqlDbType, and the only
		''' one given two numbers after the type.
		''' </summary>
		Public Shared ReadOnly Property Valor_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_doc", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_doc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_Doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Doc", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_doc", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_doc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_doc", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class
	#End Region	

#End Region

#Region "Object Query Functionality"
	''' <summary>
	''' Positions the cursor by counting MoveNext calls from the first row. Index 3 rewinds and then
	''' moves three times, landing on the fourth row. Index 0 or below rewinds to the first row.
	''' Index at or beyond RowCount moves to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0 and Index 0, the first branch runs: it rewinds, and the loop 0 To -2
		' makes no move. Index RowCount-1 takes the final branch and reaches the same last row.
		' With RowCount 5 and Index 4, that is four moves.
		Dim i As Integer
			If (Index >= MyBase.RowCount) Then		
				MyBase.Rewind()
				For i = 0 To MyBase.RowCount -2  
					MyBase.MoveNext()
				Next
			ElseIf (Index <= 0) Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i = 0 To Index -1			
					MyBase.MoveNext()
				Next		
			End If
	End Sub
	
	''' <summary>
	''' Only forwards to the base AddNew. The overload that takes an ExtratoInfo further down
	''' validates and fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
#End Region

#Region "Load Methods"
	''' <summary>
	''' Reads every row of QuerySource with no parameters. The Boolean comes straight from
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function


	''' <summary>
	''' The arguments follow the alphabetical order of GetPrimaryKeyFields, but the parameters are
	''' added as Empresa, Banco, Conta, Numero, Data and Tipo. This is the same order
	''' GetDeleteCommand uses.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Banco_doc As Short, ByVal Conta_doc As String, ByVal Data_doc As DateTime, ByVal Empresa_doc As Short, ByVal Numero_doc As String, ByVal Tipo_doc As Byte) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		parms.Add(Parameters.Empresa_doc, Empresa_doc)
		parms.Add(Parameters.Banco_doc, Banco_doc)
		parms.Add(Parameters.Conta_doc, Conta_doc)
		parms.Add(Parameters.Numero_doc, Numero_doc)
		parms.Add(Parameters.Data_doc, Data_doc)
		parms.Add(Parameters.Tipo_doc, Tipo_doc)

		' The declaration text produced from parms goes in front of the SELECT, so the statement
		' text starts with those declarations.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' strWhere is still empty here, so this line ends at WHERE. The predicate from
		' GetWherePrimaryKey is assigned next and appended in the LoadFromSql call. Moving that
		' assignment above this line would put the predicate into the text twice.
		strSql = strSql  & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSql + strWhere, parms, CommandTypeEnum.adCmdText)

	End Function
#End Region

#Region "Command Generation"
	''' <summary>
	''' With the twelve parameters from CreateParameters, the text becomes INSERT INTO [Extrato]
	''' ([Empresa_doc],[Banco_doc],...,[DataCad_doc]) VALUES (?,?,...) with twelve placeholders.
	''' Columns and placeholders come from the same loop, so they always line up in parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim colNames As StringBuilder = New StringBuilder()
		Dim paramNames As StringBuilder = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' The column name is taken from the parameter name with @ removed, not from
			' ColumnNames, so the Parameters names decide which columns are inserted.
			colNames.Append("[" & p.Name.Replace("@", "") & "],")
			paramNames.Append("?,")
		Next p

		' ToString(0, Length - 1) drops the trailing comma. An empty parameter list would give a
		' length of -1 and fail, but CreateParameters always appends twelve parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colNames.ToString(0, colNames.Length - 1), paramNames.ToString(0, paramNames.Length - 1))
		
		Return cmd

	End Function
	
	''' <summary>
	''' Appends all twelve parameters and lets GetSQLUpdate build the statement from that
	''' collection, so the parameter order set in CreateParameters also reaches the update text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the six key parameters are appended, in the same order as LoadByPrimaryKey, and the
	''' WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strWhere As New StringBuilder()
		Dim cmd As Command = New Command()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_doc)
		cmd.Parameters.Append(Parameters.Banco_doc)
		cmd.Parameters.Append(Parameters.Conta_doc)
		cmd.Parameters.Append(Parameters.Numero_doc)
		cmd.Parameters.Append(Parameters.Data_doc)
		cmd.Parameters.Append(Parameters.Tipo_doc)
		
		' The parameter declarations become the start of CommandText, and the DELETE statement is
		' appended after them on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd
		
	End Function
	
	''' <summary>
	''' The append order here fixes the order of the INSERT columns and of the positional ?
	''' placeholders. Reordering these lines changes which value binds to which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Empresa_doc)
		cmd.Parameters.Append(Parameters.Banco_doc)
		cmd.Parameters.Append(Parameters.Conta_doc)
		cmd.Parameters.Append(Parameters.Numero_doc)
		cmd.Parameters.Append(Parameters.Data_doc)
		cmd.Parameters.Append(Parameters.Tipo_doc)
		cmd.Parameters.Append(Parameters.Descricao_doc)
		cmd.Parameters.Append(Parameters.Valor_doc)
		cmd.Parameters.Append(Parameters.Status_doc)
		cmd.Parameters.Append(Parameters.Anexos_Doc)
		cmd.Parameters.Append(Parameters.UsrCad_doc)
		cmd.Parameters.Append(Parameters.DataCad_doc)
	
	End Sub

#End Region

#Region "Alternate table keys"
	''' <summary>
	''' Lists the six key columns alphabetically. The same set is used by LoadByPrimaryKey,
	''' GetDeleteCommand and both Delete overloads.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim list() As String = { _
			"Banco_doc", _
			"Conta_doc", _
			"Data_doc", _
			"Empresa_doc", _
			"Numero_doc", _
			"Tipo_doc"}
		Return list
	End Function
#End Region


#Region "Validacao e manutencao de dados"
    ''' <summary>
    ''' The bare Throw rethrows without wrapping, so an ExceptionValoresInvalidos from
    ''' ValidaDadosNotNull reaches callers of AddNew, Insert and Alter with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objExtratoInfo as ExtratoInfo)
        Try
            ValidaDadosNotNull(objExtratoInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Banco_doc As Short, ByVal Conta_doc As String, ByVal Data_doc As DateTime, ByVal Empresa_doc As Short, ByVal Numero_doc As String, ByVal Tipo_doc As Byte)
        Try
        Catch ex as Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Checks only the key columns that can be missing. The Short and Byte keys are value types and
    ''' cannot be Nothing. Missing names are collected as a comma-terminated list: if both strings
    ''' are Nothing, the list is Conta_doc,Numero_doc, with its final comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objExtratoInfo as ExtratoInfo)
        Dim CamposNULL as String = ""
        Try
            If objExtratoInfo.Conta_doc is Nothing then 
                CamposNULL+= "Conta_doc,"
            End If
            If objExtratoInfo.Numero_doc is Nothing then 
                CamposNULL+= "Numero_doc,"
            End If
            ' Data_doc counts as missing when it equals the Date converted from this literal.
            If objExtratoInfo.Data_doc = CType("#12:00:00 AM#", Date) then 
                CamposNULL+= "Data_doc,"
            End If
            If CamposNULL <> "" then
                ' Raised once with the whole list, so every missing key column is reported
                ' together rather than only the first one.
                Throw New ExceptionValoresInvalidos("", CamposNULL)
            End If
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Writes the ExtratoInfo into the loaded recordset as an upsert. When rows are loaded,
    ''' FindByPrimaryKey looks for a row with the same key. A match is overwritten in place, and a
    ''' miss, or an empty recordset, adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objExtratoInfo As ExtratoInfo)
        Try
            ValidaDados(objExtratoInfo)
            if MyBase.RowCount <> 0 then
                ' FindByPrimaryKey moves the cursor. Ending at EOF means no loaded row has this
                ' key.
                MyBase.FindByPrimaryKey(objExtratoInfo)
                if me.DefaultView.EOF then MyBase.AddNew()
            Else
                MyBase.AddNew()
            End if    

            ' The key columns are assigned unconditionally, since ValidaDados has already required
            ' the nullable ones.
            Empresa_doc = objExtratoInfo.Empresa_doc
            Banco_doc = objExtratoInfo.Banco_doc
            Conta_doc = objExtratoInfo.Conta_doc
            Numero_doc = objExtratoInfo.Numero_doc
            Data_doc = objExtratoInfo.Data_doc
            Tipo_doc = objExtratoInfo.Tipo_doc
            ' Each non-key column copies the null state of the source. A null in the ExtratoInfo
            ' becomes a null column here instead of a default value.
            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().Descricao_doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().Descricao_doc)
            Else
                Descricao_doc = objExtratoInfo.Descricao_doc
            End If

            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().Valor_doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().Valor_doc)
            Else
                Valor_doc = objExtratoInfo.Valor_doc
            End If

            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().Status_doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().Status_doc)
            Else
                Status_doc = objExtratoInfo.Status_doc
            End If

            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().Anexos_Doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().Anexos_Doc)
            Else
                Anexos_Doc = objExtratoInfo.Anexos_Doc
            End If

            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().UsrCad_doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().UsrCad_doc)
            Else
                UsrCad_doc = objExtratoInfo.UsrCad_doc
            End If

            if objExtratoInfo.IsColumnNull(objExtratoInfo.ColumnNames().DataCad_doc) then 
                MyBase.SetColumnNull(objExtratoInfo.ColumnNames().DataCad_doc)
            Else
                DataCad_doc = objExtratoInfo.DataCad_doc
            End If
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Validates and then passes the object to the base Insert. The rows loaded in this entity are
    ''' not changed here.
    ''' </summary>
    Public Sub Insert(ByVal objExtratoInfo as ExtratoInfo)
        Try
            ValidaDados(objExtratoInfo)
            MyBase.Insert(objExtratoInfo)
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Same validation as Insert before the base Alter, so an update with a missing key column is
    ''' rejected before it reaches the base class.
    ''' </summary>
    Public Sub Alter(ByVal objExtratoInfo As ExtratoInfo)
        Try
            ValidaDados(objExtratoInfo)
            MyBase.Alter(objExtratoInfo)
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Builds an ExtratoInfo that holds only the six key values and delegates to the other
    ''' overload. The non-key fields of that object stay at their defaults.
    ''' </summary>
    Public Sub Delete(ByVal Banco_doc As Short,ByVal Conta_doc As String,ByVal Data_doc As DateTime,ByVal Empresa_doc As Short,ByVal Numero_doc As String,ByVal Tipo_doc As Byte)
        Try   
            ValidaDELETE(Banco_doc, Conta_doc, Data_doc, Empresa_doc, Numero_doc, Tipo_doc)
            Dim objExtratoInfo As ExtratoInfo = New ExtratoInfo()
            objExtratoInfo.Empresa_doc = Empresa_doc
            objExtratoInfo.Banco_doc = Banco_doc
            objExtratoInfo.Conta_doc = Conta_doc
            objExtratoInfo.Numero_doc = Numero_doc
            objExtratoInfo.Data_doc = Data_doc
            objExtratoInfo.Tipo_doc = Tipo_doc
            Delete(objExtratoInfo)
        Catch ex as Exception
            Throw 
        End Try 
    End Sub
    Public Sub Delete(ByVal objExtratoInfo As ExtratoInfo)
        Dim Extrato As Extrato = New Extrato()
        Try
            ValidaDELETE(objExtratoInfo.Banco_doc, objExtratoInfo.Conta_doc, objExtratoInfo.Data_doc, objExtratoInfo.Empresa_doc, objExtratoInfo.Numero_doc, objExtratoInfo.Tipo_doc)

            ' The base Delete runs first, before the local copy is touched.
            MyBase.Delete(objExtratoInfo)
            ' The loaded recordset is searched only when it has rows, because FindByPrimaryKey is
            ' not called on an empty set.
            if mybase.RowCount <> 0 Then 
            ' The store and restore calls bracket the search and the local delete, because
            ' FindByPrimaryKey moves the current row.
            MyBase.ArmazenarPosicaoEFiltro()
            ' A separate object holding only the key values is used for the search.
            Dim auxExtratoInfo As ExtratoInfo = New ExtratoInfo()
            auxExtratoInfo.Empresa_doc = objExtratoInfo.Empresa_doc
            auxExtratoInfo.Banco_doc = objExtratoInfo.Banco_doc
            auxExtratoInfo.Conta_doc = objExtratoInfo.Conta_doc
            auxExtratoInfo.Numero_doc = objExtratoInfo.Numero_doc
            auxExtratoInfo.Data_doc = objExtratoInfo.Data_doc
            auxExtratoInfo.Tipo_doc = objExtratoInfo.Tipo_doc
            Call MyBase.FindByPrimaryKey(auxExtratoInfo)
            ' Not EOF means a loaded row with this key was found and is now current.
            If (Not _
                DefaultView.EOF) Then
                DefaultView.Delete(AffectEnum.adAffectCurrent)
                ' AcceptChanges on the current row only follows the view's delete of that same
                ' row.
                AcceptChanges(AffectEnum.adAffectCurrent)    
            End if   
            MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex as Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Returns a new ExtratoInfo. When the cursor is not on a row, that is when EOF or BOF is true,
    ''' it comes back with every field at its default.
    ''' </summary>
    Public Function GetInfoData() as ExtratoInfo 
        Dim objExtratoInfo as ExtratoInfo = new ExtratoInfo()
         
        If DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False then
            ' The key columns are copied without a null check.
            objExtratoInfo.Empresa_doc = Empresa_doc
            objExtratoInfo.Banco_doc = Banco_doc
            objExtratoInfo.Conta_doc = Conta_doc
            objExtratoInfo.Numero_doc = Numero_doc
            objExtratoInfo.Data_doc = Data_doc
            objExtratoInfo.Tipo_doc = Tipo_doc
            ' Non-key columns are copied only when they are not null, so a null column leaves that
            ' field at the ExtratoInfo default instead of reading a null through the typed
            ' property.
            If Not MyBase.IsColumnNull("Descricao_doc") Then
                objExtratoInfo.Descricao_doc = Descricao_doc
            End If
            If Not MyBase.IsColumnNull("Valor_doc") Then
                objExtratoInfo.Valor_doc = Valor_doc
            End If
            If Not MyBase.IsColumnNull("Status_doc") Then
                objExtratoInfo.Status_doc = Status_doc
            End If
            If Not MyBase.IsColumnNull("Anexos_Doc") Then
                objExtratoInfo.Anexos_Doc = Anexos_Doc
            End If
            If Not MyBase.IsColumnNull("UsrCad_doc") Then
                objExtratoInfo.UsrCad_doc = UsrCad_doc
            End If
            If Not MyBase.IsColumnNull("DataCad_doc") Then
                objExtratoInfo.DataCad_doc = DataCad_doc
            End If
        End If

        Return objExtratoInfo
    End Function
#End Region
End Class
