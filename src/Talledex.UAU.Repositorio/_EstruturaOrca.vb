' Maps rows of the EstruturaOrca table onto a typed entity built on the UAUADODB recordset base,
' and builds the statements and commands that read and write those rows. Typed properties read and
' write columns of the current row through GetField, and the s_ variants turn a null column into
' an empty string. Parameters builds an ADO parameter per column, and these feed LoadByPrimaryKey
' and the insert, update and delete commands. Where and Aggregate each keep one clause object per
' entity, and Joins keeps one proxy; their members add conditions to the shared base Query, where
' the conditions accumulate until the matching reset runs. The EstruturaOrcaInfo methods check the
' four string keys and then copy between the info object and the current row; AddNew and Item move
' the cursor, while Delete restores it after its lookup.
Imports System
Imports UAUADODB
Imports System.Data
Imports System.Text
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL


''' <summary>
''' Entity for the EstruturaOrca table. Its key is six columns (Empresa_eo, Obra_eo, NumOrca_eo,
''' Item_eo, Serv_eo, Sequencia_eo); the other seven columns are data. Column names, property
''' names and parameter names must stay identical apart from the leading "@" on parameters,
''' because the insert and join code derive column names by stripping that prefix.
''' </summary>
Public MustInherit Class _EstruturaOrca
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, kept for the life of the instance. Every typed property below
	''' passes the slot for its column to GetField together with the column name from ColumnNames,
	''' so a column's getter and setter always go through the same slot.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' The base constructor runs before any code in a derived class, so QuerySource is already set
	''' when a derived constructor or any later call builds SQL. Every statement below reads
	''' QuerySource.
	''' </summary>
	Public Sub New()
		' Table name used in every statement built by this class, so it must match the table
		' exactly.
		Me.QuerySource = "EstruturaOrca"
	End Sub

	''' <summary>
	''' Only adds a row, with no copying. The AddNew overload that takes an EstruturaOrcaInfo calls
	''' MyBase.AddNew directly, so overriding this method in a derived class does not change what
	''' that overload does.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on the entity's query. The first read of a property registers
	''' its WhereParameter with the query, and later reads return that same object. Reading a
	''' property twice therefore adds one condition, not two.
	''' </summary>
	<ComVisible(false)> Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties of WhereClause, every read here creates and registers a
		''' new WhereParameter. The same column can then carry more than one condition, such as
		''' two bounds on Dini_eo.
		''' </summary>
		<ComVisible(false)> Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps only the owning clause and holds no conditions of its own, which is why
			''' WhereClauseReset has nothing to clear here.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_eo() As WhereParameter
				Get
					' The first argument is the bare column text, and Parameters.Empresa_eo
					' supplies a parameter named "@Empresa_eo". The operand starts as Equal for
					' every column in this tear-off.
					Dim where As WhereParameter = New WhereParameter("Empresa_eo", Parameters.Empresa_eo, WhereParameter.Operand.Equal)
					' Registered together with the entity's QuerySource, which the constructor
					' sets to "EstruturaOrca", so each condition made here is tied to that table
					' name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_eo", Parameters.Obra_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumOrca_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumOrca_eo", Parameters.NumOrca_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Item_eo", Parameters.Item_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Serv_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Serv_eo", Parameters.Serv_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Sequencia_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Sequencia_eo", Parameters.Sequencia_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_eo() As WhereParameter
				Get
					' The Tipo_eo parameter is TinyInt, so a value used with this condition has to
					' fit the Byte range of the Tipo_eo property, 0 to 255.
					Dim where As WhereParameter = New WhereParameter("Tipo_eo", Parameters.Tipo_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodItem_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodItem_eo", Parameters.CodItem_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Qtde_eo", Parameters.Qtde_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Valor_eo", Parameters.Valor_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Usuario_eo", Parameters.Usuario_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dini_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Dini_eo", Parameters.Dini_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dfim_eo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Dfim_eo", Parameters.Dfim_eo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause. The getters reach the entity through its
			''' private _entity field, which a nested class is allowed to read.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created once per clause and reused.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Reading Where.Empresa_eo twice gives one condition on Empresa_eo. A later read of
		''' Where.TearOff.Empresa_eo adds a second one, and this property still returns the first.
		''' </summary>
		Public ReadOnly Property Empresa_eo() As WhereParameter 
			Get
				' Nothing marks a column with no condition yet. WhereClauseReset puts the field
				' back to Nothing, so the next read registers a new condition.
				If _Empresa_eo_W Is Nothing Then
					_Empresa_eo_W = TearOff.Empresa_eo
				End If
				Return _Empresa_eo_W
			End Get
		End Property

		Public ReadOnly Property Obra_eo() As WhereParameter 
			Get
				If _Obra_eo_W Is Nothing Then
					_Obra_eo_W = TearOff.Obra_eo
				End If
				Return _Obra_eo_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_eo() As WhereParameter 
			Get
				If _NumOrca_eo_W Is Nothing Then
					_NumOrca_eo_W = TearOff.NumOrca_eo
				End If
				Return _NumOrca_eo_W
			End Get
		End Property

		Public ReadOnly Property Item_eo() As WhereParameter 
			Get
				If _Item_eo_W Is Nothing Then
					_Item_eo_W = TearOff.Item_eo
				End If
				Return _Item_eo_W
			End Get
		End Property

		Public ReadOnly Property Serv_eo() As WhereParameter 
			Get
				If _Serv_eo_W Is Nothing Then
					_Serv_eo_W = TearOff.Serv_eo
				End If
				Return _Serv_eo_W
			End Get
		End Property

		''' <summary>
		''' Sequencia_eo is a key column whose parameter is VarChar of size 20, so its filter value
		''' is a string.
		''' </summary>
		Public ReadOnly Property Sequencia_eo() As WhereParameter 
			Get
				If _Sequencia_eo_W Is Nothing Then
					_Sequencia_eo_W = TearOff.Sequencia_eo
				End If
				Return _Sequencia_eo_W
			End Get
		End Property

		Public ReadOnly Property Tipo_eo() As WhereParameter 
			Get
				If _Tipo_eo_W Is Nothing Then
					_Tipo_eo_W = TearOff.Tipo_eo
				End If
				Return _Tipo_eo_W
			End Get
		End Property

		Public ReadOnly Property CodItem_eo() As WhereParameter 
			Get
				If _CodItem_eo_W Is Nothing Then
					_CodItem_eo_W = TearOff.CodItem_eo
				End If
				Return _CodItem_eo_W
			End Get
		End Property

		Public ReadOnly Property Qtde_eo() As WhereParameter 
			Get
				If _Qtde_eo_W Is Nothing Then
					_Qtde_eo_W = TearOff.Qtde_eo
				End If
				Return _Qtde_eo_W
			End Get
		End Property

		Public ReadOnly Property Valor_eo() As WhereParameter 
			Get
				If _Valor_eo_W Is Nothing Then
					_Valor_eo_W = TearOff.Valor_eo
				End If
				Return _Valor_eo_W
			End Get
		End Property

		Public ReadOnly Property Usuario_eo() As WhereParameter 
			Get
				If _Usuario_eo_W Is Nothing Then
					_Usuario_eo_W = TearOff.Usuario_eo
				End If
				Return _Usuario_eo_W
			End Get
		End Property

		''' <summary>
		''' For a range on Dini_eo, this cached condition can serve as one bound and TearOff.Dini_eo
		''' as the other, because the tear-off read registers a separate object.
		''' </summary>
		Public ReadOnly Property Dini_eo() As WhereParameter 
			Get
				If _Dini_eo_W Is Nothing Then
					_Dini_eo_W = TearOff.Dini_eo
				End If
				Return _Dini_eo_W
			End Get
		End Property

		Public ReadOnly Property Dfim_eo() As WhereParameter 
			Get
				If _Dfim_eo_W Is Nothing Then
					_Dfim_eo_W = TearOff.Dfim_eo
				End If
				Return _Dfim_eo_W
			End Get
		End Property

		''' <summary>
		''' Clears both the cached parameters and those already registered on the query.
		''' Resetting only one side would leave cached properties pointing at conditions no
		''' longer in the query, or leave conditions in the query that are unreachable from
		''' here.
		''' </summary>
		Public Sub WhereClauseReset()

			' Only the cached references are cleared here. _tearOff is kept because it holds
			' nothing but the link back to this clause.
			_Empresa_eo_W = nothing
			_Obra_eo_W = nothing
			_NumOrca_eo_W = nothing
			_Item_eo_W = nothing
			_Serv_eo_W = nothing
			_Sequencia_eo_W = nothing
			_Tipo_eo_W = nothing
			_CodItem_eo_W = nothing
			_Qtde_eo_W = nothing
			_Valor_eo_W = nothing
			_Usuario_eo_W = nothing
			_Dini_eo_W = nothing
			_Dfim_eo_W = nothing
				' Because the query itself is flushed, conditions added through TearOff are
				' removed as well, even though no cached field refers to them.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' Where passes the entity itself, and the reference is never replaced. Each condition
		''' therefore goes to the Query that the entity holds at the moment a property is read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' Nothing means "not yet registered". Each getter above tests for it before it goes to the
		''' tear-off.
		''' </summary>
		Private _Empresa_eo_W As WhereParameter = Nothing
		Private _Obra_eo_W As WhereParameter = Nothing
		Private _NumOrca_eo_W As WhereParameter = Nothing
		Private _Item_eo_W As WhereParameter = Nothing
		Private _Serv_eo_W As WhereParameter = Nothing
		Private _Sequencia_eo_W As WhereParameter = Nothing
		Private _Tipo_eo_W As WhereParameter = Nothing
		Private _CodItem_eo_W As WhereParameter = Nothing
		Private _Qtde_eo_W As WhereParameter = Nothing
		Private _Valor_eo_W As WhereParameter = Nothing
		Private _Usuario_eo_W As WhereParameter = Nothing
		Private _Dini_eo_W As WhereParameter = Nothing
		Private _Dfim_eo_W As WhereParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	
	End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching as WhereClause, for aggregates. The first read of a property registers an
	''' AggregateParameter, and later reads return it.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

		''' <summary>
		''' Aggregate passes the entity. Aggregates reach its Query through AddAggregateParameter in
		''' the tear-off below.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	

		''' <summary>
		''' Aggregate.Empresa_eo read twice yields one aggregate on Empresa_eo. Two reads of
		''' Aggregate.TearOff.Empresa_eo yield two, because only this property caches.
		''' </summary>
		Public ReadOnly Property Empresa_eo() As AggregateParameter 
			Get
				If _Empresa_eo_W Is Nothing Then
					_Empresa_eo_W = TearOff.Empresa_eo
				End If
				Return _Empresa_eo_W
			End Get
		End Property

		Public ReadOnly Property Obra_eo() As AggregateParameter 
			Get
				If _Obra_eo_W Is Nothing Then
					_Obra_eo_W = TearOff.Obra_eo
				End If
				Return _Obra_eo_W
			End Get
		End Property

		Public ReadOnly Property NumOrca_eo() As AggregateParameter 
			Get
				If _NumOrca_eo_W Is Nothing Then
					_NumOrca_eo_W = TearOff.NumOrca_eo
				End If
				Return _NumOrca_eo_W
			End Get
		End Property

		Public ReadOnly Property Item_eo() As AggregateParameter 
			Get
				If _Item_eo_W Is Nothing Then
					_Item_eo_W = TearOff.Item_eo
				End If
				Return _Item_eo_W
			End Get
		End Property

		Public ReadOnly Property Serv_eo() As AggregateParameter 
			Get
				If _Serv_eo_W Is Nothing Then
					_Serv_eo_W = TearOff.Serv_eo
				End If
				Return _Serv_eo_W
			End Get
		End Property

		Public ReadOnly Property Sequencia_eo() As AggregateParameter 
			Get
				If _Sequencia_eo_W Is Nothing Then
					_Sequencia_eo_W = TearOff.Sequencia_eo
				End If
				Return _Sequencia_eo_W
			End Get
		End Property

		Public ReadOnly Property Tipo_eo() As AggregateParameter 
			Get
				If _Tipo_eo_W Is Nothing Then
					_Tipo_eo_W = TearOff.Tipo_eo
				End If
				Return _Tipo_eo_W
			End Get
		End Property

		Public ReadOnly Property CodItem_eo() As AggregateParameter 
			Get
				If _CodItem_eo_W Is Nothing Then
					_CodItem_eo_W = TearOff.CodItem_eo
				End If
				Return _CodItem_eo_W
			End Get
		End Property

		Public ReadOnly Property Qtde_eo() As AggregateParameter 
			Get
				If _Qtde_eo_W Is Nothing Then
					_Qtde_eo_W = TearOff.Qtde_eo
				End If
				Return _Qtde_eo_W
			End Get
		End Property

		Public ReadOnly Property Valor_eo() As AggregateParameter 
			Get
				If _Valor_eo_W Is Nothing Then
					_Valor_eo_W = TearOff.Valor_eo
				End If
				Return _Valor_eo_W
			End Get
		End Property

		Public ReadOnly Property Usuario_eo() As AggregateParameter 
			Get
				If _Usuario_eo_W Is Nothing Then
					_Usuario_eo_W = TearOff.Usuario_eo
				End If
				Return _Usuario_eo_W
			End Get
		End Property

		Public ReadOnly Property Dini_eo() As AggregateParameter 
			Get
				If _Dini_eo_W Is Nothing Then
					_Dini_eo_W = TearOff.Dini_eo
				End If
				Return _Dini_eo_W
			End Get
		End Property

		Public ReadOnly Property Dfim_eo() As AggregateParameter 
			Get
				If _Dfim_eo_W Is Nothing Then
					_Dfim_eo_W = TearOff.Dfim_eo
				End If
				Return _Dfim_eo_W
			End Get
		End Property

		''' <summary>
		''' Same two-sided reset as WhereClauseReset, flushing the query's aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		' The cached references are dropped before the query's aggregate list is flushed. As in
		' WhereClauseReset, the tear-off is kept.
		_Empresa_eo_W = nothing
		_Obra_eo_W = nothing
		_NumOrca_eo_W = nothing
		_Item_eo_W = nothing
		_Serv_eo_W = nothing
		_Sequencia_eo_W = nothing
		_Tipo_eo_W = nothing
		_CodItem_eo_W = nothing
		_Qtde_eo_W = nothing
		_Valor_eo_W = nothing
		_Usuario_eo_W = nothing
		_Dini_eo_W = nothing
		_Dfim_eo_W = nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Nothing means not yet registered. AggregateClauseReset sets every one of these fields
		''' back to Nothing.
		''' </summary>
		Private _Empresa_eo_W As AggregateParameter = Nothing
		Private _Obra_eo_W As AggregateParameter = Nothing
		Private _NumOrca_eo_W As AggregateParameter = Nothing
		Private _Item_eo_W As AggregateParameter = Nothing
		Private _Serv_eo_W As AggregateParameter = Nothing
		Private _Sequencia_eo_W As AggregateParameter = Nothing
		Private _Tipo_eo_W As AggregateParameter = Nothing
		Private _CodItem_eo_W As AggregateParameter = Nothing
		Private _Qtde_eo_W As AggregateParameter = Nothing
		Private _Valor_eo_W As AggregateParameter = Nothing
		Private _Usuario_eo_W As AggregateParameter = Nothing
		Private _Dini_eo_W As AggregateParameter = Nothing
		Private _Dfim_eo_W As AggregateParameter = Nothing

		''' <summary>
		''' Set once by the constructor. The nested tear-off reads it to reach the entity's Query.
		''' </summary>
		Private _entity As BusinessEntity

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Every read adds a new AggregateParameter, so one column can appear in several
		''' aggregates. Unlike the where tear-off, no query source is passed.
		''' </summary>
		<ComVisible(false)> Public Class TearOffAggregateParameter

			''' <summary>
			''' Holds the owning AggregateClause rather than the entity, so it uses the same _entity
			''' as the cached properties.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
				Public ReadOnly Property Empresa_eo() As AggregateParameter
					Get
						' Only the column name and a newly built parameter are passed. No operand
						' is set here, whereas the where tear-off sets Equal.
						Dim where As AggregateParameter = New AggregateParameter("Empresa_eo", Parameters.Empresa_eo)
						' AddAggregateParameter receives no table name, unlike AddWhereParemeter,
						' which is given QuerySource.
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obra_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Obra_eo", Parameters.Obra_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumOrca_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("NumOrca_eo", Parameters.NumOrca_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Item_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Item_eo", Parameters.Item_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Serv_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Serv_eo", Parameters.Serv_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Sequencia_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Sequencia_eo", Parameters.Sequencia_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Tipo_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Tipo_eo", Parameters.Tipo_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodItem_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("CodItem_eo", Parameters.CodItem_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Qtde_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Qtde_eo", Parameters.Qtde_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Valor_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Valor_eo", Parameters.Valor_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Usuario_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Usuario_eo", Parameters.Usuario_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Dini_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Dini_eo", Parameters.Dini_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Dfim_eo() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter("Dfim_eo", Parameters.Dfim_eo)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Private _clause as AggregateClause
		End Class
#End Region	

		''' <summary>
		''' One tear-off per aggregate clause. Aggregate keeps one clause per entity, so a single
		''' tear-off serves the whole entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

	End Class	
#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter taken from Joins. JoinsProxy returns a new JoinClause on every
	''' lookup, so the cached _J fields last only as long as this wrapper. Conditions are still
	''' not duplicated, because each is looked up by name in JoinConditions first.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause

''' <summary>
''' Wraps an existing JoinParameter. JoinsProxy passes the one it finds by alias, so several
''' wrappers can share one parameter.
''' </summary>
Public Sub New(ByVal JParameter As JoinParameter)
	Me._joinparameter = JParameter
End Sub
	
''' <summary>
''' The column name is forwarded unchanged to the joined table's result list. No brackets or alias
''' are added here.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName As String)
	Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub
	
''' <summary>
''' Clears only the result columns; join conditions stay until ClearJoinConditions runs.
''' </summary>
Public Sub ClearResultColumn()
	Me._joinparameter.ClearResultColumnFromJoinedTable()
End Sub
	
''' <summary>
''' Protected, so only derived join clauses can call it. It empties the shared JoinConditions and
''' this wrapper's cache, but another JoinClause over the same JoinParameter still holds its own _J
''' references to the removed conditions.
''' </summary>
protected Sub ClearJoinConditions()
	Me._joinparameter.JoinConditions.Clear()
	Me._Empresa_eo_J = Nothing
	Me._Obra_eo_J = Nothing
	Me._NumOrca_eo_J = Nothing
	Me._Item_eo_J = Nothing
	Me._Serv_eo_J = Nothing
	Me._Sequencia_eo_J = Nothing
	Me._Tipo_eo_J = Nothing
	Me._CodItem_eo_J = Nothing
	Me._Qtde_eo_J = Nothing
	Me._Valor_eo_J = Nothing
	Me._Usuario_eo_J = Nothing
	Me._Dini_eo_J = Nothing
	Me._Dfim_eo_J = Nothing
End Sub
	
	
   ''' <summary>
   ''' The key is the origin column. With FromJoinClause Nothing and Parameters.Obra_eo the key is
   ''' "Obra_eo"; with a clause whose JoinedAlias is "O" it is "[O].[Obra_eo]". If the key already
   ''' exists, the stored condition is returned and Operand is ignored, so the first operand given
   ''' for a key is the one kept.
   ''' </summary>
   Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	Dim ColumnNameFromOrigin As String

	If FromJoinClause Is Nothing Then
		' The bare name is the same key the tear-off uses. AddJoinCondition(Nothing,
		' Parameters.Obra_eo) after a read of Obra_eo therefore returns the tear-off's condition
		' instead of adding another.
		ColumnNameFromOrigin = ColumnParameter.Name.Replace("@", "")
	Else
		' Both the alias and the column are wrapped in square brackets, the SQL Server quoting for
		' names, and joined with a dot.
		ColumnNameFromOrigin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
       End If

	Dim Join As JoinCondition
	' Looking the key up before adding keeps one condition per origin key in JoinConditions.
	If Me._joinparameter.JoinConditions.ContainsKey(ColumnNameFromOrigin) Then
		Join = Me._joinparameter.JoinConditions.Item(ColumnNameFromOrigin)
	Else
			' Unlike the tear-off, which passes "EstruturaOrca", this passes Nothing as the last
			' argument.
			Join = New JoinCondition(ColumnNameFromOrigin, ColumnParameter, "", Operand, False, Nothing, Nothing)
		Me._joinparameter.AddJoinCondition(Join)
	End If
	Return Join
   End Function

		Public ReadOnly Property Empresa_eo() As JoinCondition 
		Get
			If _Empresa_eo_J Is Nothing Then
				_Empresa_eo_J = TearOff.Empresa_eo
			End If
			Return _Empresa_eo_J
		End Get
		End Property

		Public ReadOnly Property Obra_eo() As JoinCondition 
		Get
			If _Obra_eo_J Is Nothing Then
				_Obra_eo_J = TearOff.Obra_eo
			End If
			Return _Obra_eo_J
		End Get
		End Property

		Public ReadOnly Property NumOrca_eo() As JoinCondition 
		Get
			If _NumOrca_eo_J Is Nothing Then
				_NumOrca_eo_J = TearOff.NumOrca_eo
			End If
			Return _NumOrca_eo_J
		End Get
		End Property

		Public ReadOnly Property Item_eo() As JoinCondition 
		Get
			If _Item_eo_J Is Nothing Then
				_Item_eo_J = TearOff.Item_eo
			End If
			Return _Item_eo_J
		End Get
		End Property

		Public ReadOnly Property Serv_eo() As JoinCondition 
		Get
			If _Serv_eo_J Is Nothing Then
				_Serv_eo_J = TearOff.Serv_eo
			End If
			Return _Serv_eo_J
		End Get
		End Property

		Public ReadOnly Property Sequencia_eo() As JoinCondition 
		Get
			If _Sequencia_eo_J Is Nothing Then
				_Sequencia_eo_J = TearOff.Sequencia_eo
			End If
			Return _Sequencia_eo_J
		End Get
		End Property

		Public ReadOnly Property Tipo_eo() As JoinCondition 
		Get
			If _Tipo_eo_J Is Nothing Then
				_Tipo_eo_J = TearOff.Tipo_eo
			End If
			Return _Tipo_eo_J
		End Get
		End Property

		Public ReadOnly Property CodItem_eo() As JoinCondition 
		Get
			If _CodItem_eo_J Is Nothing Then
				_CodItem_eo_J = TearOff.CodItem_eo
			End If
			Return _CodItem_eo_J
		End Get
		End Property

		Public ReadOnly Property Qtde_eo() As JoinCondition 
		Get
			If _Qtde_eo_J Is Nothing Then
				_Qtde_eo_J = TearOff.Qtde_eo
			End If
			Return _Qtde_eo_J
		End Get
		End Property

		Public ReadOnly Property Valor_eo() As JoinCondition 
		Get
			If _Valor_eo_J Is Nothing Then
				_Valor_eo_J = TearOff.Valor_eo
			End If
			Return _Valor_eo_J
		End Get
		End Property

		Public ReadOnly Property Usuario_eo() As JoinCondition 
		Get
			If _Usuario_eo_J Is Nothing Then
				_Usuario_eo_J = TearOff.Usuario_eo
			End If
			Return _Usuario_eo_J
		End Get
		End Property

		Public ReadOnly Property Dini_eo() As JoinCondition 
		Get
			If _Dini_eo_J Is Nothing Then
				_Dini_eo_J = TearOff.Dini_eo
			End If
			Return _Dini_eo_J
		End Get
		End Property

		Public ReadOnly Property Dfim_eo() As JoinCondition 
		Get
			If _Dfim_eo_J Is Nothing Then
				_Dfim_eo_J = TearOff.Dfim_eo
			End If
			Return _Dfim_eo_J
		End Get
		End Property

#Region "JoinConditions TearOff's"
		''' <summary>
		''' Creates one condition per column on first read, keyed by the bare column name and
		''' tied to the EstruturaOrca table. A later read finds the existing entry instead of
		''' adding another.
		''' </summary>
		<ComVisible(false)> Public Class TearOffJoinParameter

	''' <summary>
	''' Receives _joinparameter from the TearOff property. Nothing in the tear-off refers back to a
	''' particular JoinClause.
	''' </summary>
	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub
	
		Public ReadOnly Property Empresa_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			' The key is the bare column name, the same key AddJoinCondition builds when
			' FromJoinClause is Nothing.
			If _clause.JoinConditions.ContainsKey("Empresa_eo") Then
				where = _clause.JoinConditions.Item("Empresa_eo")
			Else
				' The table is the literal "EstruturaOrca" rather than QuerySource, so it stays
				' the same even if QuerySource is later set to another value.
				where = new JoinCondition("Empresa_eo", Parameters.Empresa_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Obra_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Obra_eo") Then
				where = _clause.JoinConditions.Item("Obra_eo")
			Else
				where = new JoinCondition("Obra_eo", Parameters.Obra_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property NumOrca_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("NumOrca_eo") Then
				where = _clause.JoinConditions.Item("NumOrca_eo")
			Else
				where = new JoinCondition("NumOrca_eo", Parameters.NumOrca_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Item_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Item_eo") Then
				where = _clause.JoinConditions.Item("Item_eo")
			Else
				where = new JoinCondition("Item_eo", Parameters.Item_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Serv_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Serv_eo") Then
				where = _clause.JoinConditions.Item("Serv_eo")
			Else
				where = new JoinCondition("Serv_eo", Parameters.Serv_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Sequencia_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Sequencia_eo") Then
				where = _clause.JoinConditions.Item("Sequencia_eo")
			Else
				where = new JoinCondition("Sequencia_eo", Parameters.Sequencia_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Tipo_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Tipo_eo") Then
				where = _clause.JoinConditions.Item("Tipo_eo")
			Else
				where = new JoinCondition("Tipo_eo", Parameters.Tipo_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property CodItem_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("CodItem_eo") Then
				where = _clause.JoinConditions.Item("CodItem_eo")
			Else
				where = new JoinCondition("CodItem_eo", Parameters.CodItem_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Qtde_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Qtde_eo") Then
				where = _clause.JoinConditions.Item("Qtde_eo")
			Else
				where = new JoinCondition("Qtde_eo", Parameters.Qtde_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Valor_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Valor_eo") Then
				where = _clause.JoinConditions.Item("Valor_eo")
			Else
				where = new JoinCondition("Valor_eo", Parameters.Valor_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Usuario_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Usuario_eo") Then
				where = _clause.JoinConditions.Item("Usuario_eo")
			Else
				where = new JoinCondition("Usuario_eo", Parameters.Usuario_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Dini_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Dini_eo") Then
				where = _clause.JoinConditions.Item("Dini_eo")
			Else
				where = new JoinCondition("Dini_eo", Parameters.Dini_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property

		Public ReadOnly Property Dfim_eo() As JoinCondition
		Get
			Dim where As JoinCondition
			If _clause.JoinConditions.ContainsKey("Dfim_eo") Then
				where = _clause.JoinConditions.Item("Dfim_eo")
			Else
				where = new JoinCondition("Dfim_eo", Parameters.Dfim_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrca")
				_clause.AddJoinCondition( where )	
			End If

			Return where
		End Get
		End Property


	Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Built on _joinparameter rather than on this clause, so conditions land in the
		''' JoinParameter shared by every JoinClause that wraps it.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Each wrapper creates its tear-off on first use. Each new JoinClause from
				' JoinsProxy therefore builds its own tear-off over the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Nothing until the first read. ClearJoinConditions sets every one of these fields back to
		''' Nothing.
		''' </summary>
		Private _Empresa_eo_J As JoinCondition = Nothing
		Private _Obra_eo_J As JoinCondition = Nothing
		Private _NumOrca_eo_J As JoinCondition = Nothing
		Private _Item_eo_J As JoinCondition = Nothing
		Private _Serv_eo_J As JoinCondition = Nothing
		Private _Sequencia_eo_J As JoinCondition = Nothing
		Private _Tipo_eo_J As JoinCondition = Nothing
		Private _CodItem_eo_J As JoinCondition = Nothing
		Private _Qtde_eo_J As JoinCondition = Nothing
		Private _Valor_eo_J As JoinCondition = Nothing
		Private _Usuario_eo_J As JoinCondition = Nothing
		Private _Dini_eo_J As JoinCondition = Nothing
		Private _Dfim_eo_J As JoinCondition = Nothing
		
		''' <summary>
		''' Set only by the constructor; every member of this wrapper works on it.
		''' </summary>
		Private _joinparameter As JoinParameter			

End Class
#End Region	

#Region "MyFields Class"
	''' <summary>
	''' Holds one Field per column for this instance; each is passed to GetField together with
	''' the column name.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_eo() As Field
			Get
				Return _Empresa_eo
			End Get
			Set(ByVal Value As Field) 
					_Empresa_eo = Value
			End Set
		End Property

		Public Property Obra_eo() As Field
			Get
				Return _Obra_eo
			End Get
			Set(ByVal Value As Field) 
					_Obra_eo = Value
			End Set
		End Property

		Public Property NumOrca_eo() As Field
			Get
				Return _NumOrca_eo
			End Get
			Set(ByVal Value As Field) 
					_NumOrca_eo = Value
			End Set
		End Property

		Public Property Item_eo() As Field
			Get
				Return _Item_eo
			End Get
			Set(ByVal Value As Field) 
					_Item_eo = Value
			End Set
		End Property

		Public Property Serv_eo() As Field
			Get
				Return _Serv_eo
			End Get
			Set(ByVal Value As Field) 
					_Serv_eo = Value
			End Set
		End Property

		Public Property Sequencia_eo() As Field
			Get
				Return _Sequencia_eo
			End Get
			Set(ByVal Value As Field) 
					_Sequencia_eo = Value
			End Set
		End Property

		Public Property Tipo_eo() As Field
			Get
				Return _Tipo_eo
			End Get
			Set(ByVal Value As Field) 
					_Tipo_eo = Value
			End Set
		End Property

		Public Property CodItem_eo() As Field
			Get
				Return _CodItem_eo
			End Get
			Set(ByVal Value As Field) 
					_CodItem_eo = Value
			End Set
		End Property

		Public Property Qtde_eo() As Field
			Get
				Return _Qtde_eo
			End Get
			Set(ByVal Value As Field) 
					_Qtde_eo = Value
			End Set
		End Property

		Public Property Valor_eo() As Field
			Get
				Return _Valor_eo
			End Get
			Set(ByVal Value As Field) 
					_Valor_eo = Value
			End Set
		End Property

		Public Property Usuario_eo() As Field
			Get
				Return _Usuario_eo
			End Get
			Set(ByVal Value As Field) 
					_Usuario_eo = Value
			End Set
		End Property

		Public Property Dini_eo() As Field
			Get
				Return _Dini_eo
			End Get
			Set(ByVal Value As Field) 
					_Dini_eo = Value
			End Set
		End Property

		Public Property Dfim_eo() As Field
			Get
				Return _Dfim_eo
			End Get
			Set(ByVal Value As Field) 
					_Dfim_eo = Value
			End Set
		End Property


		''' <summary>
		''' These start as Nothing and are only ever passed to GetField by the typed properties.
		''' </summary>
		Private _Empresa_eo As Field
		Private _Obra_eo As Field
		Private _NumOrca_eo As Field
		Private _Item_eo As Field
		Private _Serv_eo As Field
		Private _Sequencia_eo As Field
		Private _Tipo_eo As Field
		Private _CodItem_eo As Field
		Private _Qtde_eo As Field
		Private _Valor_eo As Field
		Private _Usuario_eo As Field
		Private _Dini_eo As Field
		Private _Dfim_eo As Field
	End Class
#End Region	

#Region "Where Functions"
   ''' <summary>
   ''' Loads every row of the table with no filter and no parameters.
   ''' </summary>
   Public Function LoadAll() As Boolean
   ' Nothing is passed as the parameter list because the statement below binds no parameters.
   Dim Params As ListDictionary = Nothing

   ' The function result is whatever LoadFromSql returns. Here the table name is not bracketed,
   ' while LoadByPrimaryKey and the commands below put it in square brackets.
   LoadAll = MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Params, CommandTypeEnum.adCmdText)
   End Function

   ''' <summary>
   ''' Loads the rows matching the six key values. The arguments follow the alphabetical order of
   ''' GetPrimaryKeyFields, while Params is filled in table order; ListDictionary keeps insertion
   ''' order.
   ''' </summary>
   Public Overridable Function LoadByPrimaryKey(ByVal Empresa_eo As Int16, ByVal Item_eo As String, ByVal NumOrca_eo As Int32, ByVal Obra_eo As String, ByVal Sequencia_eo As String, ByVal Serv_eo As String) As Boolean
   Dim Params As ListDictionary = New ListDictionary()
   Dim strWhere As String = ""

       ' Added in table order: Empresa, Obra, NumOrca, Item, Serv, Sequencia.
       ' CriaDeclaracaoParametros receives them in this order.
       Params.Add(Parameters.Empresa_eo, Empresa_eo)
       Params.Add(Parameters.Obra_eo, Obra_eo)
       Params.Add(Parameters.NumOrca_eo, NumOrca_eo)
       Params.Add(Parameters.Item_eo, Item_eo)
       Params.Add(Parameters.Serv_eo, Serv_eo)
       Params.Add(Parameters.Sequencia_eo, Sequencia_eo)

       ' The declaration text is built from Params, so it follows the order of the Add calls
       ' above.
       Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(Params)
       ' strWhere is still empty at this point, so the text ends in "WHERE ". The key condition is
       ' appended in the LoadFromSql call below.
       strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
       ' GetWherePrimaryKey comes from the base class. GetDeleteCommand uses the same call for its
       ' condition.
       strWhere = GetWherePrimaryKey()

       ' The final statement is the parameter declarations, then the SELECT text, then the key
       ' condition from GetWherePrimaryKey.
       LoadByPrimaryKey = MyBase.LoadFromSql(strSQL + strWhere, Params, CommandTypeEnum.adCmdText)
   End Function
#End Region	

   ''' <summary>
   ''' Static keeps one EstruturaOrcaColumnNames per entity instance, created on the first call and
   ''' returned on later calls.
   ''' </summary>
   Public Function ColumnNamesCOM() As EstruturaOrcaColumnNames
       Static rm As EstruturaOrcaColumnNames
       If rm Is Nothing Then
           rm = New EstruturaOrcaColumnNames
       End If
       Return rm
   End Function

   ''' <summary>
   ''' COM-visible copy of the column names. ColumnNames below holds the same strings as constants
   ''' but is hidden from COM, so the two lists must be kept in step.
   ''' </summary>
   <ComClass()> Public Class EstruturaOrcaColumnNames
       ''' <summary>
       ''' Each property returns the literal column name. This is the same text as the matching
       ''' ColumnNames constant and as the parameter name without its "@".
       ''' </summary>
       Public ReadOnly Property Empresa_eo As String
           Get
               Return "Empresa_eo"
           End Get
       End Property
       Public ReadOnly Property Obra_eo As String
           Get
               Return "Obra_eo"
           End Get
       End Property
       Public ReadOnly Property NumOrca_eo As String
           Get
               Return "NumOrca_eo"
           End Get
       End Property
       Public ReadOnly Property Item_eo As String
           Get
               Return "Item_eo"
           End Get
       End Property
       Public ReadOnly Property Serv_eo As String
           Get
               Return "Serv_eo"
           End Get
       End Property
       Public ReadOnly Property Sequencia_eo As String
           Get
               Return "Sequencia_eo"
           End Get
       End Property
       Public ReadOnly Property Tipo_eo As String
           Get
               Return "Tipo_eo"
           End Get
       End Property
       Public ReadOnly Property CodItem_eo As String
           Get
               Return "CodItem_eo"
           End Get
       End Property
       Public ReadOnly Property Qtde_eo As String
           Get
               Return "Qtde_eo"
           End Get
       End Property
       Public ReadOnly Property Valor_eo As String
           Get
               Return "Valor_eo"
           End Get
       End Property
       Public ReadOnly Property Usuario_eo As String
           Get
               Return "Usuario_eo"
           End Get
       End Property
       Public ReadOnly Property Dini_eo As String
           Get
               Return "Dini_eo"
           End Get
       End Property
       Public ReadOnly Property Dfim_eo As String
           Get
               Return "Dfim_eo"
           End Get
       End Property
   End Class

   ''' <summary>
   ''' Const values are copied into the calling code at compile time. Changing one here also means
   ''' rebuilding every assembly that uses it.
   ''' </summary>
   <ComVisible(false)> Public Class ColumnNames
       ''' <summary>
       ''' These names are what GetField, IsColumnNull and SetColumnNull receive. They must equal
       ''' the names in Parameters with the "@" removed.
       ''' </summary>
       Public Const Empresa_eo As String = "Empresa_eo"
       Public Const Obra_eo As String = "Obra_eo"
       Public Const NumOrca_eo As String = "NumOrca_eo"
       Public Const Item_eo As String = "Item_eo"
       Public Const Serv_eo As String = "Serv_eo"
       Public Const Sequencia_eo As String = "Sequencia_eo"
       Public Const Tipo_eo As String = "Tipo_eo"
       Public Const CodItem_eo As String = "CodItem_eo"
       Public Const Qtde_eo As String = "Qtde_eo"
       Public Const Valor_eo As String = "Valor_eo"
       Public Const Usuario_eo As String = "Usuario_eo"
       Public Const Dini_eo As String = "Dini_eo"
       Public Const Dfim_eo As String = "Dfim_eo"
   End Class

   ''' <summary>
   ''' Every read calls CriaADODBAParameter again rather than returning a stored parameter. String
   ''' parameters are declared with sizes of 5 (Obra_eo), 50 (Item_eo), 10 (Serv_eo), 20
   ''' (Sequencia_eo), 30 (CodItem_eo) and 8 (Usuario_eo).
   ''' </summary>
   <ComVisible(false)> Public Class Parameters
       ''' <summary>
       ''' Shared, and each read returns the result of a new CriaADODBAParameter call. Size 0 goes
       ''' with fixed-size types (SmallInt, Int, TinyInt, DateTime); only the VarChar parameters
       ''' give a length.
       ''' </summary>
       Public Shared ReadOnly Property Empresa_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Empresa_eo", SqlDbType.SmallInt,0)
           End Get
       End Property
       Public Shared ReadOnly Property Obra_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Obra_eo", SqlDbType.VarChar,5)
           End Get
       End Property
       Public Shared ReadOnly Property NumOrca_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumOrca_eo", SqlDbType.Int,0)
           End Get
       End Property
       Public Shared ReadOnly Property Item_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Item_eo", SqlDbType.VarChar,50)
           End Get
       End Property
       Public Shared ReadOnly Property Serv_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Serv_eo", SqlDbType.VarChar,10)
           End Get
       End Property
       Public Shared ReadOnly Property Sequencia_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Sequencia_eo", SqlDbType.VarChar,20)
           End Get
       End Property
       Public Shared ReadOnly Property Tipo_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Tipo_eo", SqlDbType.TinyInt,0)
           End Get
       End Property
       Public Shared ReadOnly Property CodItem_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@CodItem_eo", SqlDbType.VarChar,30)
           End Get
       End Property
       Public Shared ReadOnly Property Qtde_eo As Parameter
           Get
               ' Unlike the other parameters, which pass SqlDbType, this one and Valor_eo pass
               ' DataTypeEnum.adDouble with two size arguments.
               Return UAUADODBUtil.CriaADODBAParameter("@Qtde_eo", DataTypeEnum.adDouble,18,6)
           End Get
       End Property
       Public Shared ReadOnly Property Valor_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Valor_eo", DataTypeEnum.adDouble,18,6)
           End Get
       End Property
       Public Shared ReadOnly Property Usuario_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Usuario_eo", SqlDbType.VarChar,8)
           End Get
       End Property
       Public Shared ReadOnly Property Dini_eo As Parameter
           Get
               ' DateTime with size 0, matching the Date type of the Dini_eo and Dfim_eo
               ' properties.
               Return UAUADODBUtil.CriaADODBAParameter("@Dini_eo", SqlDbType.DateTime,0)
           End Get
       End Property
       Public Shared ReadOnly Property Dfim_eo As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Dfim_eo", SqlDbType.DateTime,0)
           End Get
       End Property
   End Class

#Region "Properties Functions"
       ''' <summary>
       ''' Int16 matches the SmallInt parameter for this column.
       ''' </summary>
       Public Overridable Property Empresa_eo As Int16
           Get
               ' The value comes from the row the cursor is on. GetInfoData shows the check on EOF
               ' and BOF that is needed before reading any typed property.
               Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_eo, ColumnNames.Empresa_eo))
           End Get
           Set(ByVal Value As Int16)
                   ' Writes into the current row. AddNew relies on this after it positions on
                   ' either a found row or a new one.
                   MyBase.SetShort( MyBase.GetField(Me.fields.Empresa_eo, ColumnNames.Empresa_eo), Value)
           End Set
       End Property

       Public Overridable Property Obra_eo As String
           Get
               ' No null test is made here. To tell a null column apart, check IsColumnNull first
               ' or read s_Obra_eo, which does so.
               Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_eo, ColumnNames.Obra_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.Obra_eo, ColumnNames.Obra_eo), Value)
           End Set
       End Property

       Public Overridable Property NumOrca_eo As Int32
           Get
               Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumOrca_eo, ColumnNames.NumOrca_eo))
           End Get
           Set(ByVal Value As Int32)
                   MyBase.SetInteger( MyBase.GetField(Me.fields.NumOrca_eo, ColumnNames.NumOrca_eo), Value)
           End Set
       End Property

       Public Overridable Property Item_eo As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Item_eo, ColumnNames.Item_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.Item_eo, ColumnNames.Item_eo), Value)
           End Set
       End Property

       Public Overridable Property Serv_eo As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_eo, ColumnNames.Serv_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.Serv_eo, ColumnNames.Serv_eo), Value)
           End Set
       End Property

       Public Overridable Property Sequencia_eo As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_eo, ColumnNames.Sequencia_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.Sequencia_eo, ColumnNames.Sequencia_eo), Value)
           End Set
       End Property

       ''' <summary>
       ''' Byte holds 0 to 255, matching the TinyInt parameter.
       ''' </summary>
       Public Overridable Property Tipo_eo As Byte
           Get
               Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_eo, ColumnNames.Tipo_eo))
           End Get
           Set(ByVal Value As Byte)
                   MyBase.SetByte( MyBase.GetField(Me.fields.Tipo_eo, ColumnNames.Tipo_eo), Value)
           End Set
       End Property

       Public Overridable Property CodItem_eo As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.CodItem_eo, ColumnNames.CodItem_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.CodItem_eo, ColumnNames.CodItem_eo), Value)
           End Set
       End Property

       Public Overridable Property Qtde_eo As Double
           Get
               ' Double matches the adDouble parameter used for Qtde_eo and Valor_eo.
               Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_eo, ColumnNames.Qtde_eo))
           End Get
           Set(ByVal Value As Double)
                   MyBase.SetDouble( MyBase.GetField(Me.fields.Qtde_eo, ColumnNames.Qtde_eo), Value)
           End Set
       End Property

       Public Overridable Property Valor_eo As Double
           Get
               Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_eo, ColumnNames.Valor_eo))
           End Get
           Set(ByVal Value As Double)
                   MyBase.SetDouble( MyBase.GetField(Me.fields.Valor_eo, ColumnNames.Valor_eo), Value)
           End Set
       End Property

       Public Overridable Property Usuario_eo As String
           Get
               Return MyBase.GetString(MyBase.GetField(Me.fields.Usuario_eo, ColumnNames.Usuario_eo))
           End Get
           Set(ByVal Value As String)
                   MyBase.SetString( MyBase.GetField(Me.fields.Usuario_eo, ColumnNames.Usuario_eo), Value)
           End Set
       End Property

       Public Overridable Property Dini_eo As Date
           Get
               Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dini_eo, ColumnNames.Dini_eo))
           End Get
           Set(ByVal Value As Date)
                   MyBase.SetDateTime( MyBase.GetField(Me.fields.Dini_eo, ColumnNames.Dini_eo), Value)
           End Set
       End Property

       Public Overridable Property Dfim_eo As Date
           Get
               Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Dfim_eo, ColumnNames.Dfim_eo))
           End Get
           Set(ByVal Value As Date)
                   MyBase.SetDateTime( MyBase.GetField(Me.fields.Dfim_eo, ColumnNames.Dfim_eo), Value)
           End Set
       End Property


       ''' <summary>
       ''' A null column reads back as String.Empty. Setting "" stores null rather than an empty
       ''' value, and so does Nothing, since VB's = treats Nothing as equal to String.Empty. An
       ''' empty value and null therefore cannot be told apart through the s_ properties.
       ''' </summary>
       Public Overridable Property s_Empresa_eo As String
           Get
               ' IsColumnNull is checked before any typed read, so the conversion call never
               ' receives a null column.
               If Me.IsColumnNull(ColumnNames.Empresa_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_eo, ColumnNames.Empresa_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Empresa_eo)
               Else
                  ' SetShortAsString turns the text into Int16, and the result is written through
                  ' the Overridable Empresa_eo setter, so a derived override of that setter also
                  ' runs. Every s_ setter follows this pattern.
                  Me.Empresa_eo = MyBase.SetShortAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Obra_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Obra_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_eo, ColumnNames.Obra_eo))
               End If
           End Get
           Set(ByVal Value As String)
               ' For string columns this means an empty Obra_eo can never be stored through
               ' s_Obra_eo; it becomes null.
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Obra_eo)
               Else
                  Me.Obra_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_NumOrca_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.NumOrca_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumOrca_eo, ColumnNames.NumOrca_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.NumOrca_eo)
               Else
                  Me.NumOrca_eo = MyBase.SetIntegerAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Item_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Item_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_eo, ColumnNames.Item_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Item_eo)
               Else
                  Me.Item_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Serv_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Serv_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_eo, ColumnNames.Serv_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Serv_eo)
               Else
                  Me.Serv_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Sequencia_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Sequencia_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_eo, ColumnNames.Sequencia_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Sequencia_eo)
               Else
                  Me.Sequencia_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Tipo_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Tipo_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_eo, ColumnNames.Tipo_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Tipo_eo)
               Else
                  Me.Tipo_eo = MyBase.SetByteAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_CodItem_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.CodItem_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodItem_eo, ColumnNames.CodItem_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.CodItem_eo)
               Else
                  Me.CodItem_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Qtde_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Qtde_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_eo, ColumnNames.Qtde_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Qtde_eo)
               Else
                  Me.Qtde_eo = MyBase.SetDoubleAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Valor_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Valor_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_eo, ColumnNames.Valor_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Valor_eo)
               Else
                  Me.Valor_eo = MyBase.SetDoubleAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Usuario_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Usuario_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Usuario_eo, ColumnNames.Usuario_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Usuario_eo)
               Else
                  Me.Usuario_eo = MyBase.SetStringAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Dini_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Dini_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dini_eo, ColumnNames.Dini_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Dini_eo)
               Else
                  Me.Dini_eo = MyBase.SetDateTimeAsString( Value)
               End If
           End Set
       End Property

       Public Overridable Property s_Dfim_eo As String
           Get
               If Me.IsColumnNull(ColumnNames.Dfim_eo) Then
                   Return String.Empty
               Else
                   Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Dfim_eo, ColumnNames.Dfim_eo))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
                   Me.SetColumnNull(ColumnNames.Dfim_eo)
               Else
                  Me.Dfim_eo = MyBase.SetDateTimeAsString( Value)
               End If
           End Set
       End Property

#End Region	

#Region "Where Clause"	
    ''' <summary>
    ''' Created on first use and kept for the life of the entity. Conditions therefore
    ''' accumulate across reads until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
   ''' <summary>
   ''' Created on first read with Me as its entity. Every later read, including from a derived
   ''' class, returns the same clause object.
   ''' </summary>
   Public ReadOnly Property Where() As WhereClause
       Get
           If _whereClause Is Nothing Then
               _whereClause = New WhereClause(Me)
           End If
           Return _whereClause
       End Get
   End Property

	Private _aggregateClause As AggregateClause = Nothing
   ''' <summary>
   ''' Created on first use and kept for the life of the entity, like Where.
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

   ''' <summary>
   ''' Inserts all thirteen columns. The column list and the "?" placeholders are both generated
   ''' from cmd.Parameters, so values bind by position and the order in CreateParameters is the
   ''' column order. With thirteen parameters this gives "[Empresa_eo],[Obra_eo],...,[Dfim_eo]" and
   ''' thirteen "?".
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As Command

       Dim cmd As Command = New CommandClass
       Dim strField As StringBuilder = New StringBuilder()
       Dim strValue As StringBuilder = New StringBuilder()
       Dim insertSQL As String = ""

       ' A text command: the statement below is literal SQL with "?" placeholders.
       cmd.CommandType = CommandTypeEnum.adCmdText

       ' After this call cmd holds thirteen parameters, in the order CreateParameters appends
       ' them.
       CreateParameters(cmd)


       ' On the first pass, "@Empresa_eo" adds "[Empresa_eo]," to strField and "?," to strValue.
       ' After thirteen passes each builder ends with one comma too many.
       For Each Param As Parameter In cmd.Parameters
           strField.Append("[")
           ' Parameter names carry a leading "@"; the column name is the same text without it.
           strField.Append(Param.Name.Replace("@", ""))
           strField.Append("],")

           strValue.Append("?,")
       Next

       ' Length - 1 drops the trailing comma after the last column and the last placeholder.
       ' CreateParameters always appends thirteen parameters, so neither builder is empty here;
       ' an empty one would make Length - 1 negative.
       insertSQL = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                   strField.ToString(0, strField.Length - 1), _
                                   strValue.ToString(0, strValue.Length - 1))
       cmd.CommandText = insertSQL

       GetInsertCommand = cmd

   End Function

   ''' <summary>
   ''' Uses the same thirteen parameters as insert; the statement text comes from GetSQLUpdate over
   ''' them.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As Command

       Dim cmd As Command = New CommandClass()
       cmd.CommandType = CommandTypeEnum.adCmdText


       ' Update receives the same thirteen parameters, in the same order as insert.
       CreateParameters(cmd)

       ' GetSQLUpdate builds its text from the parameters just appended, so it must run after
       ' CreateParameters.
       cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

       GetUpdateCommand = cmd
   End Function

   ''' <summary>
   ''' Binds only the six key parameters. The statement is their declarations followed by DELETE
   ''' with the key condition from GetWherePrimaryKey.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As Command

       Dim sb As StringBuilder = New StringBuilder()
       Dim cmd As Command = New CommandClass()
       cmd.CommandType = CommandTypeEnum.adCmdText

       ' The key parameters are appended in table order, not in the alphabetical order of
       ' GetPrimaryKeyFields.
       cmd.Parameters.Append(Parameters.Empresa_eo)
       cmd.Parameters.Append(Parameters.Obra_eo)
       cmd.Parameters.Append(Parameters.NumOrca_eo)
       cmd.Parameters.Append(Parameters.Item_eo)
       cmd.Parameters.Append(Parameters.Serv_eo)
       cmd.Parameters.Append(Parameters.Sequencia_eo)

       ' The declarations are built from cmd's own parameter list, so they follow the six Append
       ' calls above.
       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
       cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

       GetDeleteCommand = cmd

   End Function

   ''' <summary>
   ''' This order sets the column order of the INSERT and the parameter order handed to
   ''' GetSQLUpdate: key columns first, then data columns.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As Command)

       cmd.Parameters.Append(Parameters.Empresa_eo)
       cmd.Parameters.Append(Parameters.Obra_eo)
       cmd.Parameters.Append(Parameters.NumOrca_eo)
       cmd.Parameters.Append(Parameters.Item_eo)
       cmd.Parameters.Append(Parameters.Serv_eo)
       cmd.Parameters.Append(Parameters.Sequencia_eo)
       ' Data columns start here. The six appends above are the key columns, the same ones
       ' GetDeleteCommand uses alone.
       cmd.Parameters.Append(Parameters.Tipo_eo)
       cmd.Parameters.Append(Parameters.CodItem_eo)
       cmd.Parameters.Append(Parameters.Qtde_eo)
       cmd.Parameters.Append(Parameters.Valor_eo)
       cmd.Parameters.Append(Parameters.Usuario_eo)
       cmd.Parameters.Append(Parameters.Dini_eo)
       cmd.Parameters.Append(Parameters.Dfim_eo)
   End Sub


   ''' <summary>
   ''' Key columns in alphabetical order, which differs from the table order used in
   ''' CreateParameters and GetDeleteCommand. Code that pairs key values with these names has to
   ''' follow this order.
   ''' </summary>
   Protected Overrides Function GetPrimaryKeyFields() As String()
       Return New String() {ColumnNames.Empresa_eo, ColumnNames.Item_eo, ColumnNames.NumOrca_eo, ColumnNames.Obra_eo, ColumnNames.Sequencia_eo, ColumnNames.Serv_eo}
   End Function

#Region "FindByPrimaryKey"

   ''' <summary>
   ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so each call
   ''' costs up to Index moves. Index 3 lands on the fourth row. An Index of 0 or less stays on the
   ''' first row.
   ''' </summary>
   Public Sub Item(ByVal Index As Int32)

       ' An Index past the end is clamped to the last row. With RowCount 0 and Index 0 this branch
       ' also runs: Rewind is called and the loop from 0 to -2 does not run.
       If Index >= Me.RowCount Then

           Me.Rewind()

           ' Steps RowCount - 1 times from the first row, which leaves the cursor on the last
           ' row. With 5 rows and Index 9, this makes 4 moves and ends on the fifth row.
           For I As Int32 = 0 To Me.RowCount - 2
               Me.MoveNext()
           Next

           Exit Sub

       End If

       ' Negative values land here too. Index -3 ends on the first row, the same as Index 0.
       If Index <= 0 Then

           Me.Rewind()
           Exit Sub

       End If

       Dim c As Int32

       ' Rewinding first makes the number of moves equal to Index, wherever the cursor was. Index
       ' 1 gives one MoveNext and ends on the second row.
       Me.Rewind()
       For c = 0 To Index - 1
           Me.MoveNext()
       Next

   End Sub


#End Region

	''' <summary>
	''' Created and handed to the query only once; later reads return the same proxy.
	''' </summary>
	Public Overloads ReadOnly Property Joins() As JoinsProxy
           Get
			' The proxy is handed to the query in the same step that creates it, so the query and
			' this property refer to one list.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

Private _joins As JoinsProxy = Nothing

<ComVisible(false)> Public Class JoinsProxy
	Inherits DynamicQuery.ListJoinsParameter

	''' <summary>
	''' Returns Nothing for an alias not in the list. For an alias that is present, it returns a
	''' new JoinClause wrapper on each lookup.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			' Contains is tested first, so an unknown alias gives Nothing and MyBase.Item is not
			' called.
			If Me.Contains(JoinedAlias) Then
				' A new wrapper each time. Its cached _J fields start empty, but its tear-off
				' finds the conditions already held in the JoinParameter.
				Return New JoinClause(MyBase.Item(JoinedAlias))
			Else
				Return Nothing
			End If
		End Get
	End Property
End Class

#Region "Custom Functions"
   ''' <summary>
   ''' The single validation step shared by AddNew, Insert and Alter. At present it runs only the
   ''' not-null check.
   ''' </summary>
   Private Sub ValidaDados(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
       Try
           ValidaDadosNotNull(objEstruturaOrcaInfo)
       Catch ex As Exception
           ' Throw without an argument rethrows with the original stack trace.
           Throw
       End Try
   End Sub

   Private Sub ValidaDELETE(ByVal Empresa_eo As System.Int16, ByVal Item_eo As System.String, ByVal NumOrca_eo As System.Int32, ByVal Obra_eo As System.String, ByVal Sequencia_eo As System.String, ByVal Serv_eo As System.String)
   End Sub

   ''' <summary>
   ''' Checks only the four string key columns for Nothing. Empresa_eo and NumOrca_eo are value
   ''' types and always hold a value, and an empty string passes. All missing names are collected
   ''' before throwing: missing Obra_eo and Serv_eo give "Obra_eo,Serv_eo,".
   ''' </summary>
   Private Sub ValidaDadosNotNull(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
       ' Each failing name is added with a trailing comma. If the string is still empty after the
       ' four checks, every check passed.
       Dim strError As String = ""
       Try

           ' objEstruturaOrcaInfo must not be Nothing. Reading Obra_eo from Nothing raises
           ' NullReferenceException, which the Catch passes on unchanged.
           If (objEstruturaOrcaInfo.Obra_eo Is Nothing) Then
               strError += "Obra_eo,"
           End If

           If (objEstruturaOrcaInfo.Item_eo Is Nothing) Then
               strError += "Item_eo,"
           End If

           If (objEstruturaOrcaInfo.Serv_eo Is Nothing) Then
               strError += "Serv_eo,"
           End If

           If (objEstruturaOrcaInfo.Sequencia_eo Is Nothing) Then
               strError += "Sequencia_eo,"
           End If

           If (strError) <> "" Then
               ' The collected list, trailing comma included, goes as the second argument; the
               ' first argument is an empty string.
               Throw New ExceptionValoresInvalidos("", strError)
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' When rows are loaded and one matches the key, that row becomes current and is overwritten.
   ''' Otherwise a new row is added. With no rows loaded, no lookup is made.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
   ' Validation runs before any row is added or moved to, so an info object that fails it leaves
   ' the recordset and cursor as they were.
   Try             
	   'Verifica se ja existe o registro, caso exista atualiza o mesmo e interrompe o INSERT
           ValidaDados(objEstruturaOrcaInfo)
  
           ' A lookup is made only when rows are loaded. With RowCount 0, a new row is added
           ' straight away.
           If Not (Me.RowCount = 0) Then
               ' FindByPrimaryKey receives the whole info object. When it finds nothing, the view
               ' is at EOF, which the next test checks.
               MyBase.FindByPrimaryKey(objEstruturaOrcaInfo)


               If Me.DefaultView.EOF Then
                   MyBase.AddNew()

               End If

           Else
               ' With no rows loaded, the new row is added at once, and the key and data copies
               ' below fill it.
               MyBase.AddNew()


           End If

           ' Key values are always copied. ValidaDados has already thrown if any string key is
           ' Nothing.
           Me.Empresa_eo = objEstruturaOrcaInfo.Empresa_eo
           Me.Obra_eo = objEstruturaOrcaInfo.Obra_eo
           Me.NumOrca_eo = objEstruturaOrcaInfo.NumOrca_eo
           Me.Item_eo = objEstruturaOrcaInfo.Item_eo
           Me.Serv_eo = objEstruturaOrcaInfo.Serv_eo
           Me.Sequencia_eo = objEstruturaOrcaInfo.Sequencia_eo

           ' Null data columns in the info object are written as null. Overwriting an existing
           ' row therefore clears those columns instead of keeping their old values.
           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Tipo_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Tipo_eo)
           Else
               Me.Tipo_eo = objEstruturaOrcaInfo.Tipo_eo
           End If

           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().CodItem_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().CodItem_eo)
           Else
               Me.CodItem_eo = objEstruturaOrcaInfo.CodItem_eo
           End If

           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Qtde_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Qtde_eo)
           Else
               Me.Qtde_eo = objEstruturaOrcaInfo.Qtde_eo
           End If

           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Valor_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Valor_eo)
           Else
               Me.Valor_eo = objEstruturaOrcaInfo.Valor_eo
           End If

           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Usuario_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Usuario_eo)
           Else
               Me.Usuario_eo = objEstruturaOrcaInfo.Usuario_eo
           End If

           ' Dates follow the same rule: a null Dini_eo or Dfim_eo in the info object clears that
           ' date in the row.
           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Dini_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Dini_eo)
           Else
               Me.Dini_eo = objEstruturaOrcaInfo.Dini_eo
           End If

           If objEstruturaOrcaInfo.IsColumnNull(objEstruturaOrcaInfo.ColumnNames().Dfim_eo) Then
               MyBase.SetColumnNull(objEstruturaOrcaInfo.ColumnNames().Dfim_eo)
           Else
               Me.Dfim_eo = objEstruturaOrcaInfo.Dfim_eo
           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Validates first, so a missing key string raises ExceptionValoresInvalidos before
   ''' MyBase.Insert runs.
   ''' </summary>
   Public Sub Insert(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
       Try             
           ValidaDados(objEstruturaOrcaInfo)
           ' Unlike AddNew, the info object is handed to the base class here instead of being
           ' copied into the current row.
           MyBase.Insert(objEstruturaOrcaInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   Public Sub Alter(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
       Try
           ' Same validation as Insert, before MyBase.Alter runs.
           ValidaDados(objEstruturaOrcaInfo)
           ' After validation the info object goes straight to the base class. No lookup or column
           ' copy is done here for Alter.
           MyBase.Alter(objEstruturaOrcaInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Builds an info object holding only the six key values and passes it to the other Delete
   ''' overload.
   ''' </summary>
   Public Sub Delete(ByVal Empresa_eo As System.Int16, ByVal Item_eo As System.String, ByVal NumOrca_eo As System.Int32, ByVal Obra_eo As System.String, ByVal Sequencia_eo As System.String, ByVal Serv_eo As System.String)
       ' The arguments follow the alphabetical key order of GetPrimaryKeyFields, and the object
       ' below is filled in table order. Names, not positions, pair the two, so the orders do not
       ' clash.
       Try  
           ValidaDELETE(Empresa_eo, Item_eo, NumOrca_eo, Obra_eo, Sequencia_eo, Serv_eo)
           Dim objEstruturaOrcaInfo As EstruturaOrcaInfo
           ' Only the six key columns are set. The data columns stay as a new EstruturaOrcaInfo
           ' holds them.
           objEstruturaOrcaInfo = New EstruturaOrcaInfo()
           objEstruturaOrcaInfo.Empresa_eo = Empresa_eo
           objEstruturaOrcaInfo.Obra_eo = Obra_eo
           objEstruturaOrcaInfo.NumOrca_eo = NumOrca_eo
           objEstruturaOrcaInfo.Item_eo = Item_eo
           objEstruturaOrcaInfo.Serv_eo = Serv_eo
           objEstruturaOrcaInfo.Sequencia_eo = Sequencia_eo

           ' Resolves to the overload that takes an EstruturaOrcaInfo, so MyBase.Delete and the
           ' local removal both run there.
           Me.Delete(objEstruturaOrcaInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Deletes through MyBase.Delete. If any rows are loaded, it then also removes the matching row
   ''' from the loaded recordset.
   ''' </summary>
   Public Sub Delete(ByVal objEstruturaOrcaInfo As EstruturaOrcaInfo)
       Dim Abstract As New EstruturaOrca()
       Try
           ValidaDELETE(objEstruturaOrcaInfo.Empresa_eo, objEstruturaOrcaInfo.Item_eo, objEstruturaOrcaInfo.NumOrca_eo, objEstruturaOrcaInfo.Obra_eo, objEstruturaOrcaInfo.Sequencia_eo, objEstruturaOrcaInfo.Serv_eo)
           ' MyBase.Delete runs first. The local row is looked up only after it, and only when
           ' rows are loaded.
           MyBase.Delete(objEstruturaOrcaInfo)
           If Not (Me.RowCount = 0) Then

               ' FindByPrimaryKey moves the current row. Keep it between ArmazenarPosicaoEFiltro
               ' and RestaurarPosicaoFiltro, which are called as a pair.
               MyBase.ArmazenarPosicaoEFiltro()

               ' A fresh object with only the key columns set is used for the lookup.
               Dim objEstruturaOrcaInfoPK As EstruturaOrcaInfo = New EstruturaOrcaInfo()
               objEstruturaOrcaInfoPK.Empresa_eo = objEstruturaOrcaInfo.Empresa_eo
               objEstruturaOrcaInfoPK.Obra_eo = objEstruturaOrcaInfo.Obra_eo
               objEstruturaOrcaInfoPK.NumOrca_eo = objEstruturaOrcaInfo.NumOrca_eo
               objEstruturaOrcaInfoPK.Item_eo = objEstruturaOrcaInfo.Item_eo
               objEstruturaOrcaInfoPK.Serv_eo = objEstruturaOrcaInfo.Serv_eo
               objEstruturaOrcaInfoPK.Sequencia_eo = objEstruturaOrcaInfo.Sequencia_eo

               ' The lookup uses the copy that holds only the key, not the caller's object.
               MyBase.FindByPrimaryKey(objEstruturaOrcaInfoPK)

               ' EOF here means the key is not among the loaded rows, and nothing is removed
               ' locally.
               If Not Me.DefaultView.EOF Then
                   ' Removes the row that FindByPrimaryKey positioned on in DefaultView.
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   ' adAffectCurrent limits AcceptChanges to the current row.
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)
               End If

               ' Runs on both outcomes of the EOF test, so the saved position and filter come back
               ' whether or not a row was removed.
               MyBase.RestaurarPosicaoFiltro()

           End If

       Catch ex As Exception
           Throw
       End Try
   End Sub

 ''' <summary>
 ''' Copies the current row into a new info object. The copy happens only when BOF and EOF are
 ''' both false, so a recordset at either end returns an object with no values set. Null data
 ''' columns are left unset on the returned object.
 ''' </summary>
 Public Function GetInfoData() As EstruturaOrcaInfo
       ' Created before the position test, so the caller always gets an object and never Nothing.
       Dim objEstruturaOrcaInfo As EstruturaOrcaInfo = New EstruturaOrcaInfo()
       ' AndAlso stops at EOF, so BOF is read only when the view is not at EOF.
       If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then

       ' Key columns are copied with no null test, unlike the data columns below.
       objEstruturaOrcaInfo.Empresa_eo = Me.Empresa_eo 
       objEstruturaOrcaInfo.Obra_eo = Me.Obra_eo 
       objEstruturaOrcaInfo.NumOrca_eo = Me.NumOrca_eo 
       objEstruturaOrcaInfo.Item_eo = Me.Item_eo 
       objEstruturaOrcaInfo.Serv_eo = Me.Serv_eo 
       objEstruturaOrcaInfo.Sequencia_eo = Me.Sequencia_eo 

       ' Column names here are string literals rather than ColumnNames constants, and they must
       ' stay equal to them.
       If Not MyBase.IsColumnNull("Tipo_eo") Then
       objEstruturaOrcaInfo.Tipo_eo = Me.Tipo_eo 
       End If


       If Not MyBase.IsColumnNull("CodItem_eo") Then
       objEstruturaOrcaInfo.CodItem_eo = Me.CodItem_eo 
       End If


       If Not MyBase.IsColumnNull("Qtde_eo") Then
       objEstruturaOrcaInfo.Qtde_eo = Me.Qtde_eo 
       End If


       If Not MyBase.IsColumnNull("Valor_eo") Then
       objEstruturaOrcaInfo.Valor_eo = Me.Valor_eo 
       End If


       If Not MyBase.IsColumnNull("Usuario_eo") Then
       objEstruturaOrcaInfo.Usuario_eo = Me.Usuario_eo 
       End If


       If Not MyBase.IsColumnNull("Dini_eo") Then
       objEstruturaOrcaInfo.Dini_eo = Me.Dini_eo 
       End If


       If Not MyBase.IsColumnNull("Dfim_eo") Then
       objEstruturaOrcaInfo.Dfim_eo = Me.Dfim_eo 
       End If

       End If

       Return objEstruturaOrcaInfo
End Function
#End Region	

End Class
