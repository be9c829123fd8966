' Maps the MascaraPlcEmp table to an entity built on SqlClientEntity, and exposes each of its
' eleven columns as a typed property and a string property over the base's current row. Nested
' Where, Aggregate and Join clauses let callers build a query column by column. Each clause lazily
' creates one parameter or condition per column and registers it with the entity's Query, and a
' reset method clears the cached objects and the Query's list together. Parameters and ColumnNames
' hold the column names, SQL types and sizes that the load, insert, update and delete code reuse.
' Write paths that take a MascaraPlcEmpInfo run a not-null check first and then hand off to the
' base class, and AddNew and Delete also keep the loaded rows in step.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' MustInherit, so instances come from a derived class. All SQL built here reads QuerySource, which
''' the constructor sets, and every column-specific member repeats the same eleven names held in
''' ColumnNames.
''' </summary>
Public MustInherit Class _MascaraPlcEmp
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Collects equality filters for the entity's Query. Each column property returns the same
	''' WhereParameter until WhereClauseReset runs, so reading a property twice does not register a
	''' second filter. The TearOff path is the way to add another filter on the same column.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Every getter here builds a new WhereParameter with Operand.Equal from the column name
		''' and its Parameters template, registers it with the owning entity's Query under
		''' QuerySource, and returns it. Reading the same property twice therefore adds two separate
		''' filters on that column.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so the getters can reach its private _entity field, which a
			''' nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_msc() As WhereParameter
				Get
					' Registration happens inside the getter, so merely reading this property
					' already adds the filter to the query, before the caller has set any value on
					' it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_msc, Parameters.Num_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_msc, Parameters.Ano_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mascara_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mascara_msc, Parameters.Mascara_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoCliente_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoCliente_msc, Parameters.GrupoCliente_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoFornecedor_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.GrupoFornecedor_msc, Parameters.GrupoFornecedor_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_msc, Parameters.UsrCad_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_msc, Parameters.DataCad_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReferencial_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReferencial_msc, Parameters.TipoReferencial_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_msc, Parameters.Descr_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MostrarContaReduzida_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MostrarContaReduzida_msc, Parameters.MostrarContaReduzida_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NivelContaSPED_msc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NivelContaSPED_msc, Parameters.NivelContaSPED_msc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class

		''' <summary>
		''' Created once per WhereClause on first use and then reused. Its only state is the back
		''' reference to the clause, so sharing one instance is enough.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#End Region

		''' <summary>
		''' The entity given here is the one whose Query receives all filters; the Where property
		''' passes the owning _MascaraPlcEmp.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Clears the eleven cached filters and flushes the Query's where parameters in one call.
		''' Clearing only the caches would leave the old filters in the query. Flushing only the
		''' query would make the column properties hand back objects that are no longer registered.
		''' The two steps stay paired for that reason.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_msc_W = Nothing
			_Ano_msc_W = Nothing
			_Mascara_msc_W = Nothing
			_GrupoCliente_msc_W = Nothing
			_GrupoFornecedor_msc_W = Nothing
			_UsrCad_msc_W = Nothing
			_DataCad_msc_W = Nothing
			_TipoReferencial_msc_W = Nothing
			_Descr_msc_W = Nothing
			_MostrarContaReduzida_msc_W = Nothing
			_NivelContaSPED_msc_W = Nothing
			_entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Lazy cache: the first read goes through TearOff and registers one filter. Later reads
		''' return that same object until WhereClauseReset sets the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Num_msc() As WhereParameter
			Get
				If _Num_msc_W Is Nothing Then
					_Num_msc_W = TearOff.Num_msc
				End If
				Return _Num_msc_W
			End Get
		End Property

		Public ReadOnly Property Ano_msc() As WhereParameter
			Get
				If _Ano_msc_W Is Nothing Then
					_Ano_msc_W = TearOff.Ano_msc
				End If
				Return _Ano_msc_W
			End Get
		End Property

		Public ReadOnly Property Mascara_msc() As WhereParameter
			Get
				If _Mascara_msc_W Is Nothing Then
					_Mascara_msc_W = TearOff.Mascara_msc
				End If
				Return _Mascara_msc_W
			End Get
		End Property

		Public ReadOnly Property GrupoCliente_msc() As WhereParameter
			Get
				If _GrupoCliente_msc_W Is Nothing Then
					_GrupoCliente_msc_W = TearOff.GrupoCliente_msc
				End If
				Return _GrupoCliente_msc_W
			End Get
		End Property

		Public ReadOnly Property GrupoFornecedor_msc() As WhereParameter
			Get
				If _GrupoFornecedor_msc_W Is Nothing Then
					_GrupoFornecedor_msc_W = TearOff.GrupoFornecedor_msc
				End If
				Return _GrupoFornecedor_msc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_msc() As WhereParameter
			Get
				If _UsrCad_msc_W Is Nothing Then
					_UsrCad_msc_W = TearOff.UsrCad_msc
				End If
				Return _UsrCad_msc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_msc() As WhereParameter
			Get
				If _DataCad_msc_W Is Nothing Then
					_DataCad_msc_W = TearOff.DataCad_msc
				End If
				Return _DataCad_msc_W
			End Get
		End Property

		Public ReadOnly Property TipoReferencial_msc() As WhereParameter
			Get
				If _TipoReferencial_msc_W Is Nothing Then
					_TipoReferencial_msc_W = TearOff.TipoReferencial_msc
				End If
				Return _TipoReferencial_msc_W
			End Get
		End Property

		Public ReadOnly Property Descr_msc() As WhereParameter
			Get
				If _Descr_msc_W Is Nothing Then
					_Descr_msc_W = TearOff.Descr_msc
				End If
				Return _Descr_msc_W
			End Get
		End Property

		Public ReadOnly Property MostrarContaReduzida_msc() As WhereParameter
			Get
				If _MostrarContaReduzida_msc_W Is Nothing Then
					_MostrarContaReduzida_msc_W = TearOff.MostrarContaReduzida_msc
				End If
				Return _MostrarContaReduzida_msc_W
			End Get
		End Property

		Public ReadOnly Property NivelContaSPED_msc() As WhereParameter
			Get
				If _NivelContaSPED_msc_W Is Nothing Then
					_NivelContaSPED_msc_W = TearOff.NivelContaSPED_msc
				End If
				Return _NivelContaSPED_msc_W
			End Get
		End Property

		''' <summary>
		''' One cached filter per column. Nothing means no filter has been registered for that
		''' column since construction or the last reset.
		''' </summary>
		Private _Num_msc_W As WhereParameter = Nothing
		Private _Ano_msc_W As WhereParameter = Nothing
		Private _Mascara_msc_W As WhereParameter = Nothing
		Private _GrupoCliente_msc_W As WhereParameter = Nothing
		Private _GrupoFornecedor_msc_W As WhereParameter = Nothing
		Private _UsrCad_msc_W As WhereParameter = Nothing
		Private _DataCad_msc_W As WhereParameter = Nothing
		Private _TipoReferencial_msc_W As WhereParameter = Nothing
		Private _Descr_msc_W As WhereParameter = Nothing
		Private _MostrarContaReduzida_msc_W As WhereParameter = Nothing
		Private _NivelContaSPED_msc_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	' WhereClause

	''' <summary>
	''' One WhereClause per entity, created on first access, so its caches and the Query's filters
	''' stay consistent across calls.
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

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. Each column is cached and registered through
	''' Query.AddAggregateParameter, which, unlike the where path, is not given QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		''' <summary>
		''' Each getter creates and registers a new AggregateParameter for its column on every read.
		''' Using the tear-off directly can therefore add the same column more than once.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_msc() As AggregateParameter
				Get
					' Built from the column name and the Parameters template only; no operand is
					' involved, unlike the where filters.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_msc, Parameters.Num_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ano_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_msc, Parameters.Ano_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mascara_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mascara_msc, Parameters.Mascara_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoCliente_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoCliente_msc, Parameters.GrupoCliente_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoFornecedor_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GrupoFornecedor_msc, Parameters.GrupoFornecedor_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_msc, Parameters.UsrCad_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_msc, Parameters.DataCad_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReferencial_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoReferencial_msc, Parameters.TipoReferencial_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_msc, Parameters.Descr_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MostrarContaReduzida_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MostrarContaReduzida_msc, Parameters.MostrarContaReduzida_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NivelContaSPED_msc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NivelContaSPED_msc, Parameters.NivelContaSPED_msc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Pairs the same two steps as WhereClauseReset. The caches and the Query's aggregate list
		''' are cleared together, or the cached objects and the registered ones drift apart.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_msc_W = Nothing
			_Ano_msc_W = Nothing
			_Mascara_msc_W = Nothing
			_GrupoCliente_msc_W = Nothing
			_GrupoFornecedor_msc_W = Nothing
			_UsrCad_msc_W = Nothing
			_DataCad_msc_W = Nothing
			_TipoReferencial_msc_W = Nothing
			_Descr_msc_W = Nothing
			_MostrarContaReduzida_msc_W = Nothing
			_NivelContaSPED_msc_W = Nothing
			_entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Returns the cached aggregate for Num_msc. TearOff registers it only on the first read
		''' after construction or after AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_msc() As AggregateParameter
			Get
				If _Num_msc_W Is Nothing Then
					_Num_msc_W = TearOff.Num_msc
				End If
				Return _Num_msc_W
			End Get
		End Property

		Public ReadOnly Property Ano_msc() As AggregateParameter
			Get
				If _Ano_msc_W Is Nothing Then
					_Ano_msc_W = TearOff.Ano_msc
				End If
				Return _Ano_msc_W
			End Get
		End Property

		Public ReadOnly Property Mascara_msc() As AggregateParameter
			Get
				If _Mascara_msc_W Is Nothing Then
					_Mascara_msc_W = TearOff.Mascara_msc
				End If
				Return _Mascara_msc_W
			End Get
		End Property

		Public ReadOnly Property GrupoCliente_msc() As AggregateParameter
			Get
				If _GrupoCliente_msc_W Is Nothing Then
					_GrupoCliente_msc_W = TearOff.GrupoCliente_msc
				End If
				Return _GrupoCliente_msc_W
			End Get
		End Property

		Public ReadOnly Property GrupoFornecedor_msc() As AggregateParameter
			Get
				If _GrupoFornecedor_msc_W Is Nothing Then
					_GrupoFornecedor_msc_W = TearOff.GrupoFornecedor_msc
				End If
				Return _GrupoFornecedor_msc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_msc() As AggregateParameter
			Get
				If _UsrCad_msc_W Is Nothing Then
					_UsrCad_msc_W = TearOff.UsrCad_msc
				End If
				Return _UsrCad_msc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_msc() As AggregateParameter
			Get
				If _DataCad_msc_W Is Nothing Then
					_DataCad_msc_W = TearOff.DataCad_msc
				End If
				Return _DataCad_msc_W
			End Get
		End Property

		Public ReadOnly Property TipoReferencial_msc() As AggregateParameter
			Get
				If _TipoReferencial_msc_W Is Nothing Then
					_TipoReferencial_msc_W = TearOff.TipoReferencial_msc
				End If
				Return _TipoReferencial_msc_W
			End Get
		End Property

		Public ReadOnly Property Descr_msc() As AggregateParameter
			Get
				If _Descr_msc_W Is Nothing Then
					_Descr_msc_W = TearOff.Descr_msc
				End If
				Return _Descr_msc_W
			End Get
		End Property

		Public ReadOnly Property MostrarContaReduzida_msc() As AggregateParameter
			Get
				If _MostrarContaReduzida_msc_W Is Nothing Then
					_MostrarContaReduzida_msc_W = TearOff.MostrarContaReduzida_msc
				End If
				Return _MostrarContaReduzida_msc_W
			End Get
		End Property

		Public ReadOnly Property NivelContaSPED_msc() As AggregateParameter
			Get
				If _NivelContaSPED_msc_W Is Nothing Then
					_NivelContaSPED_msc_W = TearOff.NivelContaSPED_msc
				End If
				Return _NivelContaSPED_msc_W
			End Get
		End Property

		Private _Num_msc_W As AggregateParameter = Nothing
		Private _Ano_msc_W As AggregateParameter = Nothing
		Private _Mascara_msc_W As AggregateParameter = Nothing
		Private _GrupoCliente_msc_W As AggregateParameter = Nothing
		Private _GrupoFornecedor_msc_W As AggregateParameter = Nothing
		Private _UsrCad_msc_W As AggregateParameter = Nothing
		Private _DataCad_msc_W As AggregateParameter = Nothing
		Private _TipoReferencial_msc_W As AggregateParameter = Nothing
		Private _Descr_msc_W As AggregateParameter = Nothing
		Private _MostrarContaReduzida_msc_W As AggregateParameter = Nothing
		Private _NivelContaSPED_msc_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	' AggregateClause

	''' <summary>
	''' Lazily creates the single AggregateClause bound to this entity and returns it on every later
	''' access.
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

#Region "Join Functionalities"
#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list and offers per-column join conditions on it.
	''' Unlike the where and aggregate clauses, the conditions live in the JoinParameter's
	''' JoinConditions dictionary keyed by column name. Lookups reuse an existing entry instead of
	''' adding a duplicate.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		''' <summary>
		''' Works directly on the JoinParameter rather than on the JoinClause. Its duplicate check
		''' therefore sees conditions added through any JoinClause that wraps the same parameter.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_msc() As JoinCondition
				Get
					' Looks up the column name first. If a condition for Num_msc already exists it
					' is returned as is; otherwise a new equality condition is created and added.
					' Reading the property twice yields one condition, not two.
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_msc)
					Else
						' The arguments are the column name, the parameter template, an empty
						' string, Operand.Equal, False, Nothing, and the literal MascaraPlcEmp,
						' which matches the QuerySource set in the constructor. AddJoinCondition
						' below passes Nothing in that last position.
						where = New JoinCondition(ColumnNames.Num_msc, Parameters.Num_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property Ano_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.Ano_msc)
					Else
						where = New JoinCondition(ColumnNames.Ano_msc, Parameters.Ano_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property Mascara_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mascara_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.Mascara_msc)
					Else
						where = New JoinCondition(ColumnNames.Mascara_msc, Parameters.Mascara_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property GrupoCliente_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GrupoCliente_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.GrupoCliente_msc)
					Else
						where = New JoinCondition(ColumnNames.GrupoCliente_msc, Parameters.GrupoCliente_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property GrupoFornecedor_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.GrupoFornecedor_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.GrupoFornecedor_msc)
					Else
						where = New JoinCondition(ColumnNames.GrupoFornecedor_msc, Parameters.GrupoFornecedor_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property UsrCad_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrCad_msc)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_msc, Parameters.UsrCad_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property DataCad_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.DataCad_msc)
					Else
						where = New JoinCondition(ColumnNames.DataCad_msc, Parameters.DataCad_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property TipoReferencial_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoReferencial_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoReferencial_msc)
					Else
						where = New JoinCondition(ColumnNames.TipoReferencial_msc, Parameters.TipoReferencial_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property Descr_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descr_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.Descr_msc)
					Else
						where = New JoinCondition(ColumnNames.Descr_msc, Parameters.Descr_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property MostrarContaReduzida_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.MostrarContaReduzida_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.MostrarContaReduzida_msc)
					Else
						where = New JoinCondition(ColumnNames.MostrarContaReduzida_msc, Parameters.MostrarContaReduzida_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Public ReadOnly Property NivelContaSPED_msc() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NivelContaSPED_msc) Then
						where = Me._clause.JoinConditions(ColumnNames.NivelContaSPED_msc)
					Else
						where = New JoinCondition(ColumnNames.NivelContaSPED_msc, Parameters.NivelContaSPED_msc, "", WhereParameter.Operand.Equal, False, Nothing, "MascaraPlcEmp")
						Me._clause.AddJoinCondition(where)
					End If
					Return where

				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Adds a column of the joined table to the results; the JoinParameter does the work.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and all eleven cached conditions together. Clearing only the
		''' dictionary would leave the column properties returning conditions the JoinParameter no
		''' longer holds. It is Protected, so only derived clauses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_msc_J = Nothing
			Me._Ano_msc_J = Nothing
			Me._Mascara_msc_J = Nothing
			Me._GrupoCliente_msc_J = Nothing
			Me._GrupoFornecedor_msc_J = Nothing
			Me._UsrCad_msc_J = Nothing
			Me._DataCad_msc_J = Nothing
			Me._TipoReferencial_msc_J = Nothing
			Me._Descr_msc_J = Nothing
			Me._MostrarContaReduzida_msc_J = Nothing
			Me._NivelContaSPED_msc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim TearOff As JoinCondition
			Dim CheckName As String
			If FromJoinClause Is Nothing Then
				CheckName = ColumnParameter.Name.Replace("@", "")
			Else
				CheckName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(CheckName) Then
				TearOff = Me._joinparameter.JoinConditions(CheckName)
			Else

				' New conditions take the computed key as their column name and the caller's
				' operand.
				TearOff = New JoinCondition(CheckName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(TearOff)
			End If
			Return TearOff
		End Function

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy returns a new JoinClause on every lookup, so
		''' this cache lasts only as long as the caller keeps the instance. The dictionary check in
		''' the tear-off still prevents a second condition.
		''' </summary>
		Public ReadOnly Property Num_msc() As JoinCondition
			Get
				If _Num_msc_J Is Nothing Then
					_Num_msc_J = TearOff.Num_msc
				End If
				Return _Num_msc_J
			End Get
		End Property

		Public ReadOnly Property Ano_msc() As JoinCondition
			Get
				If _Ano_msc_J Is Nothing Then
					_Ano_msc_J = TearOff.Ano_msc
				End If
				Return _Ano_msc_J
			End Get
		End Property

		Public ReadOnly Property Mascara_msc() As JoinCondition
			Get
				If _Mascara_msc_J Is Nothing Then
					_Mascara_msc_J = TearOff.Mascara_msc
				End If
				Return _Mascara_msc_J
			End Get
		End Property

		Public ReadOnly Property GrupoCliente_msc() As JoinCondition
			Get
				If _GrupoCliente_msc_J Is Nothing Then
					_GrupoCliente_msc_J = TearOff.GrupoCliente_msc
				End If
				Return _GrupoCliente_msc_J
			End Get
		End Property

		Public ReadOnly Property GrupoFornecedor_msc() As JoinCondition
			Get
				If _GrupoFornecedor_msc_J Is Nothing Then
					_GrupoFornecedor_msc_J = TearOff.GrupoFornecedor_msc
				End If
				Return _GrupoFornecedor_msc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_msc() As JoinCondition
			Get
				If _UsrCad_msc_J Is Nothing Then
					_UsrCad_msc_J = TearOff.UsrCad_msc
				End If
				Return _UsrCad_msc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_msc() As JoinCondition
			Get
				If _DataCad_msc_J Is Nothing Then
					_DataCad_msc_J = TearOff.DataCad_msc
				End If
				Return _DataCad_msc_J
			End Get
		End Property

		Public ReadOnly Property TipoReferencial_msc() As JoinCondition
			Get
				If _TipoReferencial_msc_J Is Nothing Then
					_TipoReferencial_msc_J = TearOff.TipoReferencial_msc
				End If
				Return _TipoReferencial_msc_J
			End Get
		End Property

		Public ReadOnly Property Descr_msc() As JoinCondition
			Get
				If _Descr_msc_J Is Nothing Then
					_Descr_msc_J = TearOff.Descr_msc
				End If
				Return _Descr_msc_J
			End Get
		End Property

		Public ReadOnly Property MostrarContaReduzida_msc() As JoinCondition
			Get
				If _MostrarContaReduzida_msc_J Is Nothing Then
					_MostrarContaReduzida_msc_J = TearOff.MostrarContaReduzida_msc
				End If
				Return _MostrarContaReduzida_msc_J
			End Get
		End Property

		Public ReadOnly Property NivelContaSPED_msc() As JoinCondition
			Get
				If _NivelContaSPED_msc_J Is Nothing Then
					_NivelContaSPED_msc_J = TearOff.NivelContaSPED_msc
				End If
				Return _NivelContaSPED_msc_J
			End Get
		End Property

		Private _Num_msc_J As JoinCondition = Nothing
		Private _Ano_msc_J As JoinCondition = Nothing
		Private _Mascara_msc_J As JoinCondition = Nothing
		Private _GrupoCliente_msc_J As JoinCondition = Nothing
		Private _GrupoFornecedor_msc_J As JoinCondition = Nothing
		Private _UsrCad_msc_J As JoinCondition = Nothing
		Private _DataCad_msc_J As JoinCondition = Nothing
		Private _TipoReferencial_msc_J As JoinCondition = Nothing
		Private _Descr_msc_J As JoinCondition = Nothing
		Private _MostrarContaReduzida_msc_J As JoinCondition = Nothing
		Private _NivelContaSPED_msc_J As JoinCondition = Nothing

		''' <summary>
		''' JoinsProxy.Item builds each JoinClause around the JoinParameter stored in its list. Any
		''' state that must outlive this wrapper lives in that parameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created lazily around the same JoinParameter and reused for the rest of this clause's
		''' lifetime.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		Private _tearOff As TearOffJoinParameter
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' The list of joins that the Joins property registers with the entity's Query. The indexer
	''' adds typed access by alias.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Builds a fresh JoinClause on each call, so two lookups of the same alias give different
		''' wrappers over the same JoinParameter. An alias that is not in the list yields Nothing,
		''' which callers must check before use.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
#End Region

#Region "Parameters"
	''' <summary>
	''' Templates for every column: a name with a leading @, a SQL type and a size. GetInsertCommand
	''' and JoinClause.AddJoinCondition strip the @ to get column names, so these names must stay in
	''' step with ColumnNames.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_msc() As Parameter
			Get
				' Each access calls CriaADODBAParameter again rather than returning a stored
				' field. Size 0 is passed for the fixed-width types SmallInt, DateTime, TinyInt
				' and Bit.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_msc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ano_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ano_msc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Mascara_msc() As Parameter
			Get
				' VarChar parameters carry the column length: 25 here and for GrupoCliente_msc and
				' GrupoFornecedor_msc, 8 for UsrCad_msc and 100 for Descr_msc.
				Return UAUADODBUtil.CriaADODBAParameter("@Mascara_msc", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoCliente_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoCliente_msc", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property GrupoFornecedor_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@GrupoFornecedor_msc", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_msc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_msc", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoReferencial_msc() As Parameter
			Get
				' TinyInt matches the Byte type of the TipoReferencial_msc property, just as
				' SmallInt matches Short for the two key columns.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoReferencial_msc", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_msc", SqlDbType.VarChar, 100)
			End Get
		End Property

		Public Shared ReadOnly Property MostrarContaReduzida_msc() As Parameter
			Get
				' Bit pairs with the Boolean property MostrarContaReduzida_msc.
				Return UAUADODBUtil.CriaADODBAParameter("@MostrarContaReduzida_msc", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NivelContaSPED_msc() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NivelContaSPED_msc", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Column names as compile-time constants. They serve as keys for fields, where and join
	''' conditions, and null checks throughout this class.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_msc As String = "Num_msc"
		Public Const Ano_msc As String = "Ano_msc"
		Public Const Mascara_msc As String = "Mascara_msc"
		Public Const GrupoCliente_msc As String = "GrupoCliente_msc"
		Public Const GrupoFornecedor_msc As String = "GrupoFornecedor_msc"
		Public Const UsrCad_msc As String = "UsrCad_msc"
		Public Const DataCad_msc As String = "DataCad_msc"
		Public Const TipoReferencial_msc As String = "TipoReferencial_msc"
		Public Const Descr_msc As String = "Descr_msc"
		Public Const MostrarContaReduzida_msc As String = "MostrarContaReduzida_msc"
		Public Const NivelContaSPED_msc As String = "NivelContaSPED_msc"

	End Class

	''' <summary>
	''' Instance wrapper for COM clients. Each property returns the matching ColumnNames constant,
	''' so the two classes cannot disagree.
	''' </summary>
	<ComClass()> _
	Public Class MascaraPlcEmpColumnNames

		Public ReadOnly Property Num_msc() As String
			Get
				Return ColumnNames.Num_msc
			End Get
		End Property

		Public ReadOnly Property Ano_msc() As String
			Get
				Return ColumnNames.Ano_msc
			End Get
		End Property

		Public ReadOnly Property Mascara_msc() As String
			Get
				Return ColumnNames.Mascara_msc
			End Get
		End Property

		Public ReadOnly Property GrupoCliente_msc() As String
			Get
				Return ColumnNames.GrupoCliente_msc
			End Get
		End Property

		Public ReadOnly Property GrupoFornecedor_msc() As String
			Get
				Return ColumnNames.GrupoFornecedor_msc
			End Get
		End Property

		Public ReadOnly Property UsrCad_msc() As String
			Get
				Return ColumnNames.UsrCad_msc
			End Get
		End Property

		Public ReadOnly Property DataCad_msc() As String
			Get
				Return ColumnNames.DataCad_msc
			End Get
		End Property

		Public ReadOnly Property TipoReferencial_msc() As String
			Get
				Return ColumnNames.TipoReferencial_msc
			End Get
		End Property

		Public ReadOnly Property Descr_msc() As String
			Get
				Return ColumnNames.Descr_msc
			End Get
		End Property

		Public ReadOnly Property MostrarContaReduzida_msc() As String
			Get
				Return ColumnNames.MostrarContaReduzida_msc
			End Get
		End Property

		Public ReadOnly Property NivelContaSPED_msc() As String
			Get
				Return ColumnNames.NivelContaSPED_msc
			End Get
		End Property

	End Class

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot, together with the
	''' column name, to the base GetField.
	''' </summary>
	Private Class MyFields
		Private _Num_msc As Field
		Public Property Num_msc() As Field
			Set
				_Num_msc = Value
			End Set
			Get
				Return _Num_msc
			End Get
		End Property
		Private _Ano_msc As Field
		Public Property Ano_msc() As Field
			Set
				_Ano_msc = Value
			End Set
			Get
				Return _Ano_msc
			End Get
		End Property
		Private _Mascara_msc As Field
		Public Property Mascara_msc() As Field
			Set
				_Mascara_msc = Value
			End Set
			Get
				Return _Mascara_msc
			End Get
		End Property
		Private _GrupoCliente_msc As Field
		Public Property GrupoCliente_msc() As Field
			Set
				_GrupoCliente_msc = Value
			End Set
			Get
				Return _GrupoCliente_msc
			End Get
		End Property
		Private _GrupoFornecedor_msc As Field
		Public Property GrupoFornecedor_msc() As Field
			Set
				_GrupoFornecedor_msc = Value
			End Set
			Get
				Return _GrupoFornecedor_msc
			End Get
		End Property
		Private _UsrCad_msc As Field
		Public Property UsrCad_msc() As Field
			Set
				_UsrCad_msc = Value
			End Set
			Get
				Return _UsrCad_msc
			End Get
		End Property
		Private _DataCad_msc As Field
		Public Property DataCad_msc() As Field
			Set
				_DataCad_msc = Value
			End Set
			Get
				Return _DataCad_msc
			End Get
		End Property
		Private _TipoReferencial_msc As Field
		Public Property TipoReferencial_msc() As Field
			Set
				_TipoReferencial_msc = Value
			End Set
			Get
				Return _TipoReferencial_msc
			End Get
		End Property
		Private _Descr_msc As Field
		Public Property Descr_msc() As Field
			Set
				_Descr_msc = Value
			End Set
			Get
				Return _Descr_msc
			End Get
		End Property
		Private _MostrarContaReduzida_msc As Field
		Public Property MostrarContaReduzida_msc() As Field
			Set
				_MostrarContaReduzida_msc = Value
			End Set
			Get
				Return _MostrarContaReduzida_msc
			End Get
		End Property
		Private _NivelContaSPED_msc As Field
		Public Property NivelContaSPED_msc() As Field
			Set
				_NivelContaSPED_msc = Value
			End Set
			Get
				Return _NivelContaSPED_msc
			End Get
		End Property
	End Class

#End Region

#Region "Where Methods"

	''' <summary>
	''' Parameterless overload. The MascaraPlcEmpInfo overload below calls MyBase.AddNew directly,
	''' not this method.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table. QuerySource is concatenated here without the brackets that the
	''' key load and the write commands put around it.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Builds a declaration prefix from the two key parameters and their values, appends a SELECT
	''' whose WHERE text comes from GetWherePrimaryKey, and loads through LoadFromSql with the same
	''' dictionary. It returns whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Ano_msc As Short, Num_msc As Short) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim colunaPK As String = ""
		' The dictionary keys are the Parameter templates and the values are the method arguments,
		' added Num_msc first and Ano_msc second.
		parameters.Add(_MascaraPlcEmp.Parameters.Num_msc, Num_msc)
		parameters.Add(_MascaraPlcEmp.Parameters.Ano_msc, Ano_msc)
		Dim StrDeclaracao As String = Nothing

		StrDeclaracao = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' colunaPK is still empty when this line runs, so the text ends at WHERE. The key
		' condition is appended only by the concatenation in the return statement, and the final
		' SQL is the same as if it had been appended here.
		StrDeclaracao &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & colunaPK
		colunaPK = Me.GetWherePrimaryKey()

		Return Me.LoadFromSql(StrDeclaracao & colunaPK, parameters)

	End Function

#End Region

	''' <summary>
	''' Per-entity Field slots used by every typed property.
	''' </summary>
	Private fields As New MyFields()
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Nothing until the Joins property first runs and registers a list with the Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is set here because LoadAll, the where registration and all generated commands
	''' read it.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.QuerySource = "MascaraPlcEmp"

	End Sub

	''' <summary>
	''' Backing field for ColumnNamesCOM, which fills it on the first call.
	''' </summary>
	Private acw As MascaraPlcEmpColumnNames
	Public Function ColumnNamesCOM() As MascaraPlcEmpColumnNames
		If acw Is Nothing Then
			acw = New MascaraPlcEmpColumnNames()
		End If
		Return acw
	End Function

	''' <summary>
	''' Typed accessors read and write the current row through the base helpers. GetField receives
	''' the field slot and the column name, and GetShort or SetShort works on its result. These
	''' accessors do not test for null; the s_ properties below test IsColumnNull first.
	''' </summary>
	Public Overridable Property Num_msc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Num_msc, ColumnNames.Num_msc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Num_msc, ColumnNames.Num_msc), Value)
		End Set
	End Property

	Public Overridable Property Ano_msc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Ano_msc, ColumnNames.Ano_msc))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.Ano_msc, ColumnNames.Ano_msc), Value)
		End Set
	End Property

	Public Overridable Property Mascara_msc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Mascara_msc, ColumnNames.Mascara_msc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Mascara_msc, ColumnNames.Mascara_msc), Value)
		End Set
	End Property

	Public Overridable Property GrupoCliente_msc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.GrupoCliente_msc, ColumnNames.GrupoCliente_msc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.GrupoCliente_msc, ColumnNames.GrupoCliente_msc), Value)
		End Set
	End Property

	Public Overridable Property GrupoFornecedor_msc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.GrupoFornecedor_msc, ColumnNames.GrupoFornecedor_msc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.GrupoFornecedor_msc, ColumnNames.GrupoFornecedor_msc), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_msc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_msc, ColumnNames.UsrCad_msc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrCad_msc, ColumnNames.UsrCad_msc), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime column. ValidaDadosNotNull treats an Info holding the default DateTime value as
	''' missing this column.
	''' </summary>
	Public Overridable Property DataCad_msc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_msc, ColumnNames.DataCad_msc))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_msc, ColumnNames.DataCad_msc), Value)
		End Set
	End Property

	''' <summary>
	''' AddNew and GetInfoData both test this column with IsColumnNull before copying it, unlike
	''' most other columns.
	''' </summary>
	Public Overridable Property TipoReferencial_msc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoReferencial_msc, ColumnNames.TipoReferencial_msc))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoReferencial_msc, ColumnNames.TipoReferencial_msc), Value)
		End Set
	End Property

	Public Overridable Property Descr_msc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descr_msc, ColumnNames.Descr_msc))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Descr_msc, ColumnNames.Descr_msc), Value)
		End Set
	End Property

	Public Overridable Property MostrarContaReduzida_msc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.MostrarContaReduzida_msc, ColumnNames.MostrarContaReduzida_msc))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(fields.MostrarContaReduzida_msc, ColumnNames.MostrarContaReduzida_msc), Value)
		End Set
	End Property

	Public Overridable Property NivelContaSPED_msc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.NivelContaSPED_msc, ColumnNames.NivelContaSPED_msc))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.NivelContaSPED_msc, ColumnNames.NivelContaSPED_msc), Value)
		End Set
	End Property

	''' <summary>
	''' String view of the column: null reads as an empty string, and an empty string writes null.
	''' Any other text is converted by SetShortAsString and stored through the typed Num_msc setter.
	''' The null test comes first, so the typed getter is never reached for a null value.
	''' </summary>
	Public Overridable Property s_Num_msc As String
		Get
			If IsColumnNull(ColumnNames.Num_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_msc, ColumnNames.Num_msc))
			End If
		End Get
		Set
			' In Visual Basic, comparing with = treats Nothing as equal to String.Empty, so
			' assigning Nothing also sets the column to null.
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Num_msc)
			Else
				Me.Num_msc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ano_msc As String
		Get
			If IsColumnNull(ColumnNames.Ano_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Ano_msc, ColumnNames.Ano_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Ano_msc)
			Else
				Me.Ano_msc = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Mascara_msc As String
		Get
			If IsColumnNull(ColumnNames.Mascara_msc) Then
				Return String.Empty
			Else
				' Even for String columns the text goes through GetStringAsString and
				' SetStringAsString. Through this property an empty string cannot be stored; it
				' becomes null.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Mascara_msc, ColumnNames.Mascara_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Mascara_msc)
			Else
				Me.Mascara_msc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_GrupoCliente_msc As String
		Get
			If IsColumnNull(ColumnNames.GrupoCliente_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.GrupoCliente_msc, ColumnNames.GrupoCliente_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.GrupoCliente_msc)
			Else
				Me.GrupoCliente_msc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_GrupoFornecedor_msc As String
		Get
			If IsColumnNull(ColumnNames.GrupoFornecedor_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.GrupoFornecedor_msc, ColumnNames.GrupoFornecedor_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.GrupoFornecedor_msc)
			Else
				Me.GrupoFornecedor_msc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_msc As String
		Get
			If IsColumnNull(ColumnNames.UsrCad_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_msc, ColumnNames.UsrCad_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.UsrCad_msc)
			Else
				Me.UsrCad_msc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is converted by SetDateTimeAsString. A blank value sets the column to null instead
	''' of storing a default date.
	''' </summary>
	Public Overridable Property s_DataCad_msc As String
		Get
			If IsColumnNull(ColumnNames.DataCad_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_msc, ColumnNames.DataCad_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.DataCad_msc)
			Else
				Me.DataCad_msc = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoReferencial_msc As String
		Get
			If IsColumnNull(ColumnNames.TipoReferencial_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoReferencial_msc, ColumnNames.TipoReferencial_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.TipoReferencial_msc)
			Else
				Me.TipoReferencial_msc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descr_msc As String
		Get
			If IsColumnNull(ColumnNames.Descr_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_msc, ColumnNames.Descr_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Descr_msc)
			Else
				Me.Descr_msc = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_MostrarContaReduzida_msc As String
		Get
			If IsColumnNull(ColumnNames.MostrarContaReduzida_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MostrarContaReduzida_msc, ColumnNames.MostrarContaReduzida_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.MostrarContaReduzida_msc)
			Else
				Me.MostrarContaReduzida_msc = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null mapping as the other s_ properties, using the Byte conversion helpers.
	''' </summary>
	Public Overridable Property s_NivelContaSPED_msc As String
		Get
			If IsColumnNull(ColumnNames.NivelContaSPED_msc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.NivelContaSPED_msc, ColumnNames.NivelContaSPED_msc))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.NivelContaSPED_msc)
			Else
				Me.NivelContaSPED_msc = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Builds a positional INSERT from the eleven parameters that CreateParameters appends. Each
	''' parameter name loses its @ and is bracketed, and each gets a ? placeholder, so values bind
	''' in CreateParameters order. For three columns the text would be INSERT INTO [MascaraPlcEmp]
	''' ([Num_msc],[Ano_msc],[Mascara_msc]) VALUES (?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim sp As Command = New CommandClass()
		Dim loginName As New StringBuilder()
		Dim values As New StringBuilder()
		sp.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(sp)

		For Each parameter As _Parameter In sp.Parameters
			loginName.Append("[")
			loginName.Append(parameter.Name.Replace("@", ""))
			loginName.Append("],")
			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters having
		' appended at least one parameter, because an empty builder would give a negative length.
		sp.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, loginName.ToString(0, loginName.Length - 1), values.ToString(0, values.Length - 1))
		Return sp
	End Function

	''' <summary>
	''' Uses the same parameter set and order as the insert; the SQL text itself comes from the base
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim sp As Command = New CommandClass()
		sp.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(sp)
		sp.CommandText = GetSQLUpdate(sp.Parameters)
		Return sp

	End Function

	''' <summary>
	''' Appends only the two key parameters, Num_msc then Ano_msc. The command text is the
	''' declaration built from them, followed by a DELETE whose WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sp As Command = New CommandClass()
		sp.CommandType = CommandTypeEnum.adCmdText
		sp.Parameters.Append(_MascaraPlcEmp.Parameters.Num_msc)
		sp.Parameters.Append(_MascaraPlcEmp.Parameters.Ano_msc)
		sp.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(sp)

		sp.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return sp

	End Function

	''' <summary>
	''' The order matters: GetInsertCommand derives its column list and ? placeholders from this
	''' sequence. A new column must be added here and in Parameters together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.Num_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.Ano_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.Mascara_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.GrupoCliente_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.GrupoFornecedor_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.UsrCad_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.DataCad_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.TipoReferencial_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.Descr_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.MostrarContaReduzida_msc)
		cmd.Parameters.Append(_MascaraPlcEmp.Parameters.NivelContaSPED_msc)
	End Sub

	''' <summary>
	''' Returns the two key columns, Ano_msc first and Num_msc second. The parameter lists in this
	''' class add them in the opposite order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Ano_msc, ColumnNames.Num_msc}
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For
	''' example, Index 3 takes three MoveNext calls and lands on the fourth row. Zero or a
	''' negative value stops at the first row. RowCount or more steps through every row, leaving
	''' the cursor on the last row. The cost grows with Index because every call starts again
	''' from the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With an empty set RowCount is 0, so any Index of 0 or more takes this branch. The loop
		' from 0 to -2 runs no steps, which leaves only the Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Creates the proxy once and hands it to Query.SetJoins in the same step, so the Query and
	''' this property share one list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs only the not-null check. The Try block rethrows unchanged, so an
	''' ExceptionValoresInvalidos from that check reaches the caller of AddNew, Insert or Alter.
	''' </summary>
	Private Sub ValidaDados(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Try
			ValidaDadosNotNull(objMascaraPlcEmpInfo)
		Catch
			Throw
		End Try
	End Sub

#Region "ValidaDELETE"
	Private Sub ValidaDELETE(Ano_msc As Short, Num_msc As Short)
	End Sub
#End Region

	''' <summary>
	''' Collects every missing value before throwing, so one exception names them all. Strings count
	''' as missing only when Nothing, so an empty string passes. If Mascara_msc and Descr_msc are
	''' unset, the list becomes "Mascara_msc,Descr_msc," with its trailing comma and goes in as the
	''' second argument. Num_msc, Ano_msc, TipoReferencial_msc, MostrarContaReduzida_msc and
	''' NivelContaSPED_msc are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Dim ValorNULL As String = ""
		Try
			If objMascaraPlcEmpInfo.Mascara_msc Is Nothing Then
				ValorNULL += "Mascara_msc,"
			End If

			If objMascaraPlcEmpInfo.GrupoCliente_msc Is Nothing Then
				ValorNULL += "GrupoCliente_msc,"
			End If

			If objMascaraPlcEmpInfo.GrupoFornecedor_msc Is Nothing Then
				ValorNULL += "GrupoFornecedor_msc,"
			End If

			If objMascaraPlcEmpInfo.UsrCad_msc Is Nothing Then
				ValorNULL += "UsrCad_msc,"
			End If

			' A time-only date literal in Visual Basic equals DateTime.MinValue, the default value
			' of a DateTime. An Info whose date was never set is therefore reported as missing.
			If objMascaraPlcEmpInfo.DataCad_msc = #12:00:00 AM# Then
				ValorNULL += "DataCad_msc,"
			End If

			If objMascaraPlcEmpInfo.Descr_msc Is Nothing Then
				ValorNULL += "Descr_msc,"
			End If

			If ValorNULL <> "" Then
				Throw New ExceptionValoresInvalidos("", ValorNULL)
			End If
		Catch
			Throw
		End Try
	End Sub

#Region "AddNew"

	''' <summary>
	''' Works as add-or-update on the loaded rows. If rows are loaded, FindByPrimaryKey positions on
	''' the Info's key, and a new row is added only when none is found (EOF); otherwise the found
	''' row is overwritten. With nothing loaded, a new row is always added. Validation runs before
	''' any row is touched.
	''' </summary>
	Public Overloads Sub AddNew(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Try
			'Validações 
			'-----------------------------------------------------------
			ValidaDados(objMascaraPlcEmpInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objMascaraPlcEmpInfo)
				If (DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Every column is copied from the Info onto the current row, including the two key
			' columns.
			Me.Num_msc = objMascaraPlcEmpInfo.Num_msc
			Me.Ano_msc = objMascaraPlcEmpInfo.Ano_msc
			Me.Mascara_msc = objMascaraPlcEmpInfo.Mascara_msc
			Me.GrupoCliente_msc = objMascaraPlcEmpInfo.GrupoCliente_msc
			Me.GrupoFornecedor_msc = objMascaraPlcEmpInfo.GrupoFornecedor_msc
			Me.UsrCad_msc = objMascaraPlcEmpInfo.UsrCad_msc
			Me.DataCad_msc = objMascaraPlcEmpInfo.DataCad_msc
			' Only this column and NivelContaSPED_msc carry null through: a null in the Info
			' becomes a null in the row instead of the Info's default value. The other columns are
			' copied directly.
			If objMascaraPlcEmpInfo.IsColumnNull(objMascaraPlcEmpInfo.ColumnNames().TipoReferencial_msc) Then
				Me.SetColumnNull(objMascaraPlcEmpInfo.ColumnNames().TipoReferencial_msc)
			Else

				Me.TipoReferencial_msc = objMascaraPlcEmpInfo.TipoReferencial_msc
			End If

			Me.Descr_msc = objMascaraPlcEmpInfo.Descr_msc
			Me.MostrarContaReduzida_msc = objMascaraPlcEmpInfo.MostrarContaReduzida_msc
			If objMascaraPlcEmpInfo.IsColumnNull(objMascaraPlcEmpInfo.ColumnNames().NivelContaSPED_msc) Then
				Me.SetColumnNull(objMascaraPlcEmpInfo.ColumnNames().NivelContaSPED_msc)
			Else

				Me.NivelContaSPED_msc = objMascaraPlcEmpInfo.NivelContaSPED_msc
			End If

		Catch
			Throw
		End Try
	End Sub
#End Region

#Region "Insert"
	''' <summary>
	''' Validation comes before the base insert, so an Info missing a required value throws before
	''' MyBase.Insert is called.
	''' </summary>
	Public Sub Insert(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Try
			'Validações 
			'-----------------------------------------------------------
			ValidaDados(objMascaraPlcEmpInfo)

			MyBase.Insert(objMascaraPlcEmpInfo)
		Catch
			Throw
		End Try
	End Sub
#End Region

#Region "Alter"
	''' <summary>
	''' Runs the same validation as Insert, then passes the whole Info to MyBase.Alter.
	''' </summary>
	Public Sub Alter(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Try
			'Validações 
			'-----------------------------------------------------------
			ValidaDados(objMascaraPlcEmpInfo)

			MyBase.Alter(objMascaraPlcEmpInfo)
		Catch
			Throw
		End Try
	End Sub

#End Region

#Region "Delete"

	''' <summary>
	''' Builds an Info holding only the two key values and delegates to the Info overload. That
	''' overload reads only the key values in this class before passing the Info to MyBase.Delete.
	''' </summary>
	Public Sub Delete(Ano_msc As Short, Num_msc As Short)
		Try
			'Validações 
			'-----------------------------------------------------------
			ValidaDELETE(Ano_msc, Num_msc)

			Dim objMascaraPlcEmpInfo As New MascaraPlcEmpInfo()
			objMascaraPlcEmpInfo.Num_msc = Num_msc
			objMascaraPlcEmpInfo.Ano_msc = Ano_msc
			Delete(objMascaraPlcEmpInfo)
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' After the base delete, also removes the matching row from the loaded set. The current
	''' position and filter are saved, the row is found by key, deleted from DefaultView and its
	''' change accepted, and then the position and filter are restored. All of this is skipped when
	''' no rows are loaded.
	''' </summary>
	Public Sub Delete(objMascaraPlcEmpInfo As MascaraPlcEmpInfo)
		Dim objMascaraPlcEmp As New MascaraPlcEmp()
		Try
			'Validações 
			'-----------------------------------------------------------
			ValidaDELETE(objMascaraPlcEmpInfo.Ano_msc, objMascaraPlcEmpInfo.Num_msc)

			MyBase.Delete(objMascaraPlcEmpInfo)

			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()
				Dim Info As New MascaraPlcEmpInfo()
				Info.Num_msc = objMascaraPlcEmpInfo.Num_msc
				Info.Ano_msc = objMascaraPlcEmpInfo.Ano_msc

				MyBase.FindByPrimaryKey(Info)
				If Not (DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the row was found, so the caller's position and filter come
				' back either way, unless an exception skips this line on its way to the Catch.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch
			Throw
		End Try
	End Sub
#End Region

	''' <summary>
	''' Copies the current row into a new Info, the reverse of AddNew. Columns that cannot be null
	''' go through the typed getters; the two nullable ones are copied only when they are not null.
	''' </summary>
	Public Function GetInfoData() As MascaraPlcEmpInfo
		Dim objInfo As New MascaraPlcEmpInfo()
		' The Info stays empty when there is no current row, that is, when the view is at
		' BOF or EOF.
		If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
			objInfo.Num_msc = Num_msc
			objInfo.Ano_msc = Ano_msc
			objInfo.Mascara_msc = Mascara_msc
			objInfo.GrupoCliente_msc = GrupoCliente_msc
			objInfo.GrupoFornecedor_msc = GrupoFornecedor_msc
			objInfo.UsrCad_msc = UsrCad_msc
			objInfo.DataCad_msc = DataCad_msc
			' For a null column, the Info's TipoReferencial_msc keeps its default value
			' because nothing is copied to it.
			If Not Me.IsColumnNull("TipoReferencial_msc") Then
				objInfo.TipoReferencial_msc = TipoReferencial_msc
			End If

			objInfo.Descr_msc = Descr_msc
			objInfo.MostrarContaReduzida_msc = MostrarContaReduzida_msc
			If Not Me.IsColumnNull("NivelContaSPED_msc") Then
				objInfo.NivelContaSPED_msc = NivelContaSPED_msc
			End If

		End If
		Return objInfo
	End Function

End Class
