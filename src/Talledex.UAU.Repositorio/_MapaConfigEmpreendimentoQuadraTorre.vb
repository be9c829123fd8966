' Maps one database table, named by QuerySource, onto a row-set entity. Typed properties read and
' write the fields of the current row, LoadAll and LoadByPrimaryKey fill the set, and the
' generated INSERT, UPDATE and DELETE commands are built from the parameter objects in the
' Parameters class. Query building goes through three lazily created helpers, Where, Aggregate and
' Joins, and each of them registers column conditions on the Query object of the base entity. Row
' data moves to and from a separate info object: AddNew, Insert and Alter take one in after
' ValidaDados checks it, and GetInfoData copies the current row out. The ColumnNames constants are
' the strings every part of the class uses as keys.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Encapsulates the 'MapaConfigEmpreendimentoQuadraTorre' table 
''' </summary>
Public MustInherit Class _MapaConfigEmpreendimentoQuadraTorre
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes the matching slot to GetField
	''' together with the column name, so each entity instance keeps its own set of slots.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the generated INSERT
		' and DELETE, and as the source passed with every where condition. Changing it here
		' redirects all of them at once.
		Me.QuerySource = "MapaConfigEmpreendimentoQuadraTorre"
	End Sub

	Public Overrides Sub AddNew()
		' Plain pass-through to the base. The overload that takes an info object, further down,
		' calls the base AddNew itself, and only when no loaded row has the same key.
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters on this table's columns. Each column property hands out one cached
	''' WhereParameter, while TearOff hands out a new one on every access. In both cases the
	''' parameter is registered on the entity's Query when it is created, so merely reading a
	''' property already adds a condition to the query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Creates and registers an uncached WhereParameter on every property read. Reading
		''' TearOff.TotalUnidades_mceqt twice therefore puts two separate conditions on that column
		''' in the query. The cached properties of WhereClause take their first parameter from here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mceqt() As WhereParameter
				Get
					' Every condition starts with the Equal operand. It also starts with the
					' column's Parameters entry, which fixes its SQL type and size, and with the
					' ColumnNames constant as its column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mceqt, Parameters.Num_mceqt, WhereParameter.Operand.Equal)
					' Registration happens here, at read time, with QuerySource as the table. Only
					' WhereClauseReset, by flushing the query, takes it out again.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumConfigEmpreendimento_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumConfigEmpreendimento_mceqt, Parameters.NumConfigEmpreendimento_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUso_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodUso_mceqt, Parameters.CodUso_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_mceqt, Parameters.Identificador_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevista_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtHabitesePrevista_mceqt, Parameters.DtHabitesePrevista_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtHabitesePrevistaPrazo_mceqt, Parameters.DtHabitesePrevistaPrazo_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabiteseReal_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtHabiteseReal_mceqt, Parameters.DtHabiteseReal_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtLancamento_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtLancamento_mceqt, Parameters.DtLancamento_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentEvolucaoObra_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PercentEvolucaoObra_mceqt, Parameters.PercentEvolucaoObra_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalUnidades_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalUnidades_mceqt, Parameters.TotalUnidades_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalPavimentos_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalPavimentos_mceqt, Parameters.TotalPavimentos_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataBaseEvolucaoObra_mceqt, Parameters.DataBaseEvolucaoObra_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DetalharEvolucaoObra_mceqt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DetalharEvolucaoObra_mceqt, Parameters.DetalharEvolucaoObra_mceqt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning clause. It is reached only to get at its entity's Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_mceqt() As WhereParameter
			Get
				' The first read creates and registers the parameter through TearOff. Later reads
				' return that same object and add nothing, so repeated use of Where.Num_mceqt
				' keeps a single condition on the column.
				If _Num_mceqt_W Is Nothing Then
					_Num_mceqt_W = TearOff.Num_mceqt
				End If
				Return _Num_mceqt_W
			End Get
		End Property

		''' <summary>
		''' Same caching rule as Num_mceqt. This also holds for every column property below: one
		''' registered condition per column until the next reset.
		''' </summary>
		Public ReadOnly Property NumConfigEmpreendimento_mceqt() As WhereParameter
			Get
				If _NumConfigEmpreendimento_mceqt_W Is Nothing Then
					_NumConfigEmpreendimento_mceqt_W = TearOff.NumConfigEmpreendimento_mceqt
				End If
				Return _NumConfigEmpreendimento_mceqt_W
			End Get
		End Property

		Public ReadOnly Property CodUso_mceqt() As WhereParameter
			Get
				If _CodUso_mceqt_W Is Nothing Then
					_CodUso_mceqt_W = TearOff.CodUso_mceqt
				End If
				Return _CodUso_mceqt_W
			End Get
		End Property

		Public ReadOnly Property Identificador_mceqt() As WhereParameter
			Get
				If _Identificador_mceqt_W Is Nothing Then
					_Identificador_mceqt_W = TearOff.Identificador_mceqt
				End If
				Return _Identificador_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevista_mceqt() As WhereParameter
			Get
				If _DtHabitesePrevista_mceqt_W Is Nothing Then
					_DtHabitesePrevista_mceqt_W = TearOff.DtHabitesePrevista_mceqt
				End If
				Return _DtHabitesePrevista_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As WhereParameter
			Get
				If _DtHabitesePrevistaPrazo_mceqt_W Is Nothing Then
					_DtHabitesePrevistaPrazo_mceqt_W = TearOff.DtHabitesePrevistaPrazo_mceqt
				End If
				Return _DtHabitesePrevistaPrazo_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabiteseReal_mceqt() As WhereParameter
			Get
				If _DtHabiteseReal_mceqt_W Is Nothing Then
					_DtHabiteseReal_mceqt_W = TearOff.DtHabiteseReal_mceqt
				End If
				Return _DtHabiteseReal_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtLancamento_mceqt() As WhereParameter
			Get
				If _DtLancamento_mceqt_W Is Nothing Then
					_DtLancamento_mceqt_W = TearOff.DtLancamento_mceqt
				End If
				Return _DtLancamento_mceqt_W
			End Get
		End Property

		Public ReadOnly Property PercentEvolucaoObra_mceqt() As WhereParameter
			Get
				If _PercentEvolucaoObra_mceqt_W Is Nothing Then
					_PercentEvolucaoObra_mceqt_W = TearOff.PercentEvolucaoObra_mceqt
				End If
				Return _PercentEvolucaoObra_mceqt_W
			End Get
		End Property

		Public ReadOnly Property TotalUnidades_mceqt() As WhereParameter
			Get
				If _TotalUnidades_mceqt_W Is Nothing Then
					_TotalUnidades_mceqt_W = TearOff.TotalUnidades_mceqt
				End If
				Return _TotalUnidades_mceqt_W
			End Get
		End Property

		Public ReadOnly Property TotalPavimentos_mceqt() As WhereParameter
			Get
				If _TotalPavimentos_mceqt_W Is Nothing Then
					_TotalPavimentos_mceqt_W = TearOff.TotalPavimentos_mceqt
				End If
				Return _TotalPavimentos_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As WhereParameter
			Get
				If _DataBaseEvolucaoObra_mceqt_W Is Nothing Then
					_DataBaseEvolucaoObra_mceqt_W = TearOff.DataBaseEvolucaoObra_mceqt
				End If
				Return _DataBaseEvolucaoObra_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DetalharEvolucaoObra_mceqt() As WhereParameter
			Get
				If _DetalharEvolucaoObra_mceqt_W Is Nothing Then
					_DetalharEvolucaoObra_mceqt_W = TearOff.DetalharEvolucaoObra_mceqt
				End If
				Return _DetalharEvolucaoObra_mceqt_W
			End Get
		End Property

		''' <summary>
		''' Per-column cache for the properties above. Nothing means that no condition for that
		''' column has been registered through this clause since the last reset.
		''' </summary>
		Private _Num_mceqt_W As WhereParameter = Nothing
		Private _NumConfigEmpreendimento_mceqt_W As WhereParameter = Nothing
		Private _CodUso_mceqt_W As WhereParameter = Nothing
		Private _Identificador_mceqt_W As WhereParameter = Nothing
		Private _DtHabitesePrevista_mceqt_W As WhereParameter = Nothing
		Private _DtHabitesePrevistaPrazo_mceqt_W As WhereParameter = Nothing
		Private _DtHabiteseReal_mceqt_W As WhereParameter = Nothing
		Private _DtLancamento_mceqt_W As WhereParameter = Nothing
		Private _PercentEvolucaoObra_mceqt_W As WhereParameter = Nothing
		Private _TotalUnidades_mceqt_W As WhereParameter = Nothing
		Private _TotalPavimentos_mceqt_W As WhereParameter = Nothing
		Private _DataBaseEvolucaoObra_mceqt_W As WhereParameter = Nothing
		Private _DetalharEvolucaoObra_mceqt_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the cache would leave the old conditions in the
		''' query. Flushing only the query would leave cached parameters that no longer belong to
		''' it, and a later Where read would hand back a parameter that filters nothing.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_mceqt_W = Nothing
			_NumConfigEmpreendimento_mceqt_W = Nothing
			_CodUso_mceqt_W = Nothing
			_Identificador_mceqt_W = Nothing
			_DtHabitesePrevista_mceqt_W = Nothing
			_DtHabitesePrevistaPrazo_mceqt_W = Nothing
			_DtHabiteseReal_mceqt_W = Nothing
			_DtLancamento_mceqt_W = Nothing
			_PercentEvolucaoObra_mceqt_W = Nothing
			_TotalUnidades_mceqt_W = Nothing
			_TotalPavimentos_mceqt_W = Nothing
			_DataBaseEvolucaoObra_mceqt_W = Nothing
			_DetalharEvolucaoObra_mceqt_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity given here is the one whose Query receives every condition made through this
		''' clause and its TearOff.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created once per clause and shared by all the cached column properties. Because
				' of this, a direct TearOff read and a cached read both register on the same
				' Query.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Used to query the 'MapaConfigEmpreendimentoQuadraTorre' table.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' One WhereClause per entity, created on first use. Its cache and the entity's Query
			' stay in step until WhereClauseReset clears both.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause, for aggregate selections. TearOff creates and registers a new
	''' AggregateParameter on every read, the column properties keep the first one, and
	''' AggregateClauseReset clears both the cache and the query's aggregate list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Created once per clause, so every cached aggregate property registers through
				' the same tear-off and therefore on the same Query.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds an AggregateParameter from the column name and its Parameters entry,
		''' then adds it to the query straight away. Two reads give two aggregate entries.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mceqt() As AggregateParameter
				Get
					' Unlike a where condition, an aggregate is added without the table name.
					' AddAggregateParameter receives only the parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mceqt, Parameters.Num_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumConfigEmpreendimento_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumConfigEmpreendimento_mceqt, Parameters.NumConfigEmpreendimento_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUso_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodUso_mceqt, Parameters.CodUso_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_mceqt, Parameters.Identificador_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevista_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtHabitesePrevista_mceqt, Parameters.DtHabitesePrevista_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtHabitesePrevistaPrazo_mceqt, Parameters.DtHabitesePrevistaPrazo_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabiteseReal_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtHabiteseReal_mceqt, Parameters.DtHabiteseReal_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtLancamento_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtLancamento_mceqt, Parameters.DtLancamento_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentEvolucaoObra_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PercentEvolucaoObra_mceqt, Parameters.PercentEvolucaoObra_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalUnidades_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalUnidades_mceqt, Parameters.TotalUnidades_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalPavimentos_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalPavimentos_mceqt, Parameters.TotalPavimentos_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataBaseEvolucaoObra_mceqt, Parameters.DataBaseEvolucaoObra_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DetalharEvolucaoObra_mceqt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DetalharEvolucaoObra_mceqt, Parameters.DetalharEvolucaoObra_mceqt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Num_mceqt() As AggregateParameter
			Get
				' Only the first read registers an aggregate for the column. Later reads return it
				' without adding another, so one cached aggregate exists per column until
				' AggregateClauseReset.
				If _Num_mceqt_W Is Nothing Then
					_Num_mceqt_W = TearOff.Num_mceqt
				End If
				Return _Num_mceqt_W
			End Get
		End Property

		Public ReadOnly Property NumConfigEmpreendimento_mceqt() As AggregateParameter
			Get
				If _NumConfigEmpreendimento_mceqt_W Is Nothing Then
					_NumConfigEmpreendimento_mceqt_W = TearOff.NumConfigEmpreendimento_mceqt
				End If
				Return _NumConfigEmpreendimento_mceqt_W
			End Get
		End Property

		Public ReadOnly Property CodUso_mceqt() As AggregateParameter
			Get
				If _CodUso_mceqt_W Is Nothing Then
					_CodUso_mceqt_W = TearOff.CodUso_mceqt
				End If
				Return _CodUso_mceqt_W
			End Get
		End Property

		Public ReadOnly Property Identificador_mceqt() As AggregateParameter
			Get
				If _Identificador_mceqt_W Is Nothing Then
					_Identificador_mceqt_W = TearOff.Identificador_mceqt
				End If
				Return _Identificador_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevista_mceqt() As AggregateParameter
			Get
				If _DtHabitesePrevista_mceqt_W Is Nothing Then
					_DtHabitesePrevista_mceqt_W = TearOff.DtHabitesePrevista_mceqt
				End If
				Return _DtHabitesePrevista_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As AggregateParameter
			Get
				If _DtHabitesePrevistaPrazo_mceqt_W Is Nothing Then
					_DtHabitesePrevistaPrazo_mceqt_W = TearOff.DtHabitesePrevistaPrazo_mceqt
				End If
				Return _DtHabitesePrevistaPrazo_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtHabiteseReal_mceqt() As AggregateParameter
			Get
				If _DtHabiteseReal_mceqt_W Is Nothing Then
					_DtHabiteseReal_mceqt_W = TearOff.DtHabiteseReal_mceqt
				End If
				Return _DtHabiteseReal_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DtLancamento_mceqt() As AggregateParameter
			Get
				If _DtLancamento_mceqt_W Is Nothing Then
					_DtLancamento_mceqt_W = TearOff.DtLancamento_mceqt
				End If
				Return _DtLancamento_mceqt_W
			End Get
		End Property

		Public ReadOnly Property PercentEvolucaoObra_mceqt() As AggregateParameter
			Get
				If _PercentEvolucaoObra_mceqt_W Is Nothing Then
					_PercentEvolucaoObra_mceqt_W = TearOff.PercentEvolucaoObra_mceqt
				End If
				Return _PercentEvolucaoObra_mceqt_W
			End Get
		End Property

		Public ReadOnly Property TotalUnidades_mceqt() As AggregateParameter
			Get
				If _TotalUnidades_mceqt_W Is Nothing Then
					_TotalUnidades_mceqt_W = TearOff.TotalUnidades_mceqt
				End If
				Return _TotalUnidades_mceqt_W
			End Get
		End Property

		Public ReadOnly Property TotalPavimentos_mceqt() As AggregateParameter
			Get
				If _TotalPavimentos_mceqt_W Is Nothing Then
					_TotalPavimentos_mceqt_W = TearOff.TotalPavimentos_mceqt
				End If
				Return _TotalPavimentos_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As AggregateParameter
			Get
				If _DataBaseEvolucaoObra_mceqt_W Is Nothing Then
					_DataBaseEvolucaoObra_mceqt_W = TearOff.DataBaseEvolucaoObra_mceqt
				End If
				Return _DataBaseEvolucaoObra_mceqt_W
			End Get
		End Property

		Public ReadOnly Property DetalharEvolucaoObra_mceqt() As AggregateParameter
			Get
				If _DetalharEvolucaoObra_mceqt_W Is Nothing Then
					_DetalharEvolucaoObra_mceqt_W = TearOff.DetalharEvolucaoObra_mceqt
				End If
				Return _DetalharEvolucaoObra_mceqt_W
			End Get
		End Property


		''' <summary>
		''' Aggregate cache, one slot per column. Nothing means no aggregate for that column has
		''' been taken through this clause since the last reset.
		''' </summary>
		Private _Num_mceqt_W As AggregateParameter = Nothing
		Private _NumConfigEmpreendimento_mceqt_W As AggregateParameter = Nothing
		Private _CodUso_mceqt_W As AggregateParameter = Nothing
		Private _Identificador_mceqt_W As AggregateParameter = Nothing
		Private _DtHabitesePrevista_mceqt_W As AggregateParameter = Nothing
		Private _DtHabitesePrevistaPrazo_mceqt_W As AggregateParameter = Nothing
		Private _DtHabiteseReal_mceqt_W As AggregateParameter = Nothing
		Private _DtLancamento_mceqt_W As AggregateParameter = Nothing
		Private _PercentEvolucaoObra_mceqt_W As AggregateParameter = Nothing
		Private _TotalUnidades_mceqt_W As AggregateParameter = Nothing
		Private _TotalPavimentos_mceqt_W As AggregateParameter = Nothing
		Private _DataBaseEvolucaoObra_mceqt_W As AggregateParameter = Nothing
		Private _DetalharEvolucaoObra_mceqt_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregates together, for the same reason as
		''' WhereClauseReset: otherwise the cache and the query would disagree.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_mceqt_W = Nothing
			_NumConfigEmpreendimento_mceqt_W = Nothing
			_CodUso_mceqt_W = Nothing
			_Identificador_mceqt_W = Nothing
			_DtHabitesePrevista_mceqt_W = Nothing
			_DtHabitesePrevistaPrazo_mceqt_W = Nothing
			_DtHabiteseReal_mceqt_W = Nothing
			_DtLancamento_mceqt_W = Nothing
			_PercentEvolucaoObra_mceqt_W = Nothing
			_TotalUnidades_mceqt_W = Nothing
			_TotalPavimentos_mceqt_W = Nothing
			_DataBaseEvolucaoObra_mceqt_W = Nothing
			_DetalharEvolucaoObra_mceqt_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _tearOff As TearOffAggregateParameter
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Used to query the 'MapaConfigEmpreendimentoQuadraTorre' table for aggregates 
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' One AggregateClause per entity, created on first use and bound to this entity's
			' Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Join Clause"
	''' <summary>
	''' Classe de Apoio para a MapaConfigEmpreendimentoQuadraTorre para JOINs
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
#Region "JoinClause TearOff's"

		''' <summary>
		''' Wraps the JoinParameter itself, not the JoinClause, so its lookups go straight to that
		''' parameter's JoinConditions dictionary, which is keyed by column name. A read returns the
		''' condition already stored under the column name, or creates one, adds it and returns it.
		''' Two reads of the same column therefore share one condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' This lookup is what keeps each column to a single join condition per
					' JoinParameter, even across different JoinClause wrappers.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.Num_mceqt)
					Else
						' The column name here doubles as the dictionary key tested above, so the
						' test only finds conditions that were added under exactly this name. The
						' last argument names this table for the condition.
						where = New JoinCondition(ColumnNames.Num_mceqt, Parameters.Num_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumConfigEmpreendimento_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumConfigEmpreendimento_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.NumConfigEmpreendimento_mceqt)
					Else
						where = New JoinCondition(ColumnNames.NumConfigEmpreendimento_mceqt, Parameters.NumConfigEmpreendimento_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodUso_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodUso_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.CodUso_mceqt)
					Else
						where = New JoinCondition(ColumnNames.CodUso_mceqt, Parameters.CodUso_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Identificador_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.Identificador_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.Identificador_mceqt)
					Else
						where = New JoinCondition(ColumnNames.Identificador_mceqt, Parameters.Identificador_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevista_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtHabitesePrevista_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DtHabitesePrevista_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DtHabitesePrevista_mceqt, Parameters.DtHabitesePrevista_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtHabitesePrevistaPrazo_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DtHabitesePrevistaPrazo_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DtHabitesePrevistaPrazo_mceqt, Parameters.DtHabitesePrevistaPrazo_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtHabiteseReal_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtHabiteseReal_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DtHabiteseReal_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DtHabiteseReal_mceqt, Parameters.DtHabiteseReal_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtLancamento_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtLancamento_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DtLancamento_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DtLancamento_mceqt, Parameters.DtLancamento_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property PercentEvolucaoObra_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.PercentEvolucaoObra_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.PercentEvolucaoObra_mceqt)
					Else
						where = New JoinCondition(ColumnNames.PercentEvolucaoObra_mceqt, Parameters.PercentEvolucaoObra_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalUnidades_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.TotalUnidades_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.TotalUnidades_mceqt)
					Else
						where = New JoinCondition(ColumnNames.TotalUnidades_mceqt, Parameters.TotalUnidades_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TotalPavimentos_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.TotalPavimentos_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.TotalPavimentos_mceqt)
					Else
						where = New JoinCondition(ColumnNames.TotalPavimentos_mceqt, Parameters.TotalPavimentos_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataBaseEvolucaoObra_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DataBaseEvolucaoObra_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DataBaseEvolucaoObra_mceqt, Parameters.DataBaseEvolucaoObra_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DetalharEvolucaoObra_mceqt() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If _clause.JoinConditions.ContainsKey(ColumnNames.DetalharEvolucaoObra_mceqt) Then
						where = _clause.JoinConditions(ColumnNames.DetalharEvolucaoObra_mceqt)
					Else
						where = New JoinCondition(ColumnNames.DetalharEvolucaoObra_mceqt, Parameters.DetalharEvolucaoObra_mceqt, "", WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoQuadraTorre")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter whose condition dictionary all lookups read and extend.
			''' </summary>
			Private _clause As JoinParameter
		End Class
#End Region

		''' <summary>
		''' Each JoinClause wraps one JoinParameter. JoinsProxy builds a new JoinClause on every
		''' lookup, so the cached fields here last only as long as the caller holds this wrapper,
		''' while the conditions themselves stay in the JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' One tear-off per wrapper, built over the same JoinParameter.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are stored on the JoinParameter rather than here, so they outlive this
		''' wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Also acts on the JoinParameter, so the cleared list is seen through any other wrapper of
		''' it.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the JoinParameter's dictionary and this wrapper's cached conditions together. A
		''' later column read then creates and adds a new condition instead of returning one that is
		''' no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_mceqt_J = Nothing
			_NumConfigEmpreendimento_mceqt_J = Nothing
			_CodUso_mceqt_J = Nothing
			_Identificador_mceqt_J = Nothing
			_DtHabitesePrevista_mceqt_J = Nothing
			_DtHabitesePrevistaPrazo_mceqt_J = Nothing
			_DtHabiteseReal_mceqt_J = Nothing
			_DtLancamento_mceqt_J = Nothing
			_PercentEvolucaoObra_mceqt_J = Nothing
			_TotalUnidades_mceqt_J = Nothing
			_TotalPavimentos_mceqt_J = Nothing
			_DataBaseEvolucaoObra_mceqt_J = Nothing
			_DetalharEvolucaoObra_mceqt_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim StrParameterName As String
			If FromJoinClause Is Nothing Then
				StrParameterName = ColumnParameter.Name.Replace("@", "")
			Else
				StrParameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			Dim JCondition As JoinCondition
			' When the key is already present, the stored condition is returned and the Operand
			' argument plays no part. A second call therefore cannot replace the first call's
			' operand.
			If _joinparameter.JoinConditions.ContainsKey(StrParameterName) Then
				JCondition = _joinparameter.JoinConditions(StrParameterName)
			Else
				' Unlike the column properties of the tear-off, this passes Nothing as the table
				' name and uses the built key as the condition's column.
				JCondition = New JoinCondition(StrParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JCondition)
			End If

			Return JCondition
		End Function

		Public ReadOnly Property Num_mceqt() As JoinCondition
			Get
				' The first read goes through the tear-off, which either finds or adds the
				' dictionary entry. Later reads on this wrapper return the cached object.
				If _Num_mceqt_J Is Nothing Then
					_Num_mceqt_J = TearOff.Num_mceqt
				End If
				Return _Num_mceqt_J
			End Get
		End Property

		Public ReadOnly Property NumConfigEmpreendimento_mceqt() As JoinCondition
			Get
				If _NumConfigEmpreendimento_mceqt_J Is Nothing Then
					_NumConfigEmpreendimento_mceqt_J = TearOff.NumConfigEmpreendimento_mceqt
				End If
				Return _NumConfigEmpreendimento_mceqt_J
			End Get
		End Property

		Public ReadOnly Property CodUso_mceqt() As JoinCondition
			Get
				If _CodUso_mceqt_J Is Nothing Then
					_CodUso_mceqt_J = TearOff.CodUso_mceqt
				End If
				Return _CodUso_mceqt_J
			End Get
		End Property

		Public ReadOnly Property Identificador_mceqt() As JoinCondition
			Get
				If _Identificador_mceqt_J Is Nothing Then
					_Identificador_mceqt_J = TearOff.Identificador_mceqt
				End If
				Return _Identificador_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevista_mceqt() As JoinCondition
			Get
				If _DtHabitesePrevista_mceqt_J Is Nothing Then
					_DtHabitesePrevista_mceqt_J = TearOff.DtHabitesePrevista_mceqt
				End If
				Return _DtHabitesePrevista_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As JoinCondition
			Get
				If _DtHabitesePrevistaPrazo_mceqt_J Is Nothing Then
					_DtHabitesePrevistaPrazo_mceqt_J = TearOff.DtHabitesePrevistaPrazo_mceqt
				End If
				Return _DtHabitesePrevistaPrazo_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DtHabiteseReal_mceqt() As JoinCondition
			Get
				If _DtHabiteseReal_mceqt_J Is Nothing Then
					_DtHabiteseReal_mceqt_J = TearOff.DtHabiteseReal_mceqt
				End If
				Return _DtHabiteseReal_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DtLancamento_mceqt() As JoinCondition
			Get
				If _DtLancamento_mceqt_J Is Nothing Then
					_DtLancamento_mceqt_J = TearOff.DtLancamento_mceqt
				End If
				Return _DtLancamento_mceqt_J
			End Get
		End Property

		Public ReadOnly Property PercentEvolucaoObra_mceqt() As JoinCondition
			Get
				If _PercentEvolucaoObra_mceqt_J Is Nothing Then
					_PercentEvolucaoObra_mceqt_J = TearOff.PercentEvolucaoObra_mceqt
				End If
				Return _PercentEvolucaoObra_mceqt_J
			End Get
		End Property

		Public ReadOnly Property TotalUnidades_mceqt() As JoinCondition
			Get
				If _TotalUnidades_mceqt_J Is Nothing Then
					_TotalUnidades_mceqt_J = TearOff.TotalUnidades_mceqt
				End If
				Return _TotalUnidades_mceqt_J
			End Get
		End Property

		Public ReadOnly Property TotalPavimentos_mceqt() As JoinCondition
			Get
				If _TotalPavimentos_mceqt_J Is Nothing Then
					_TotalPavimentos_mceqt_J = TearOff.TotalPavimentos_mceqt
				End If
				Return _TotalPavimentos_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As JoinCondition
			Get
				If _DataBaseEvolucaoObra_mceqt_J Is Nothing Then
					_DataBaseEvolucaoObra_mceqt_J = TearOff.DataBaseEvolucaoObra_mceqt
				End If
				Return _DataBaseEvolucaoObra_mceqt_J
			End Get
		End Property

		Public ReadOnly Property DetalharEvolucaoObra_mceqt() As JoinCondition
			Get
				If _DetalharEvolucaoObra_mceqt_J Is Nothing Then
					_DetalharEvolucaoObra_mceqt_J = TearOff.DetalharEvolucaoObra_mceqt
				End If
				Return _DetalharEvolucaoObra_mceqt_J
			End Get
		End Property

		''' <summary>
		''' Join cache, one slot per column, kept only in this wrapper. ClearJoinConditions resets
		''' all of them together with the dictionary.
		''' </summary>
		Private _Num_mceqt_J As JoinCondition = Nothing
		Private _NumConfigEmpreendimento_mceqt_J As JoinCondition = Nothing
		Private _CodUso_mceqt_J As JoinCondition = Nothing
		Private _Identificador_mceqt_J As JoinCondition = Nothing
		Private _DtHabitesePrevista_mceqt_J As JoinCondition = Nothing
		Private _DtHabitesePrevistaPrazo_mceqt_J As JoinCondition = Nothing
		Private _DtHabiteseReal_mceqt_J As JoinCondition = Nothing
		Private _DtLancamento_mceqt_J As JoinCondition = Nothing
		Private _PercentEvolucaoObra_mceqt_J As JoinCondition = Nothing
		Private _TotalUnidades_mceqt_J As JoinCondition = Nothing
		Private _TotalPavimentos_mceqt_J As JoinCondition = Nothing
		Private _DataBaseEvolucaoObra_mceqt_J As JoinCondition = Nothing
		Private _DetalharEvolucaoObra_mceqt_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

#Region "List Joins Property"
	''' <summary>
	''' Retorna um objeto para criar conexoes entre Tabelas
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause wrapper on every lookup, or Nothing for an alias that is not in
		''' the list. The result must be checked for Nothing before use.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created once and handed to Query.SetJoins only at that moment. After
			' that, the query and this property share the same list object.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region

#End Region

#Region "MapaConfigEmpreendimentoQuadraTorreColumnNames COM Names for VB component"
	''' <summary>
	''' Used to query the 'MapaConfigEmpreendimentoQuadraTorre' table. for VB COM Names
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class MapaConfigEmpreendimentoQuadraTorreColumnNames

		''' <summary>
		''' Each property returns the matching ColumnNames constant. This exposes the same strings
		''' to COM callers, since the constants class is marked ComVisible(False).
		''' </summary>
		Public ReadOnly Property Num_mceqt() As String
			Get
				Return ColumnNames.Num_mceqt
			End Get
		End Property

		Public ReadOnly Property NumConfigEmpreendimento_mceqt() As String
			Get
				Return ColumnNames.NumConfigEmpreendimento_mceqt
			End Get
		End Property

		Public ReadOnly Property CodUso_mceqt() As String
			Get
				Return ColumnNames.CodUso_mceqt
			End Get
		End Property

		Public ReadOnly Property Identificador_mceqt() As String
			Get
				Return ColumnNames.Identificador_mceqt
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevista_mceqt() As String
			Get
				Return ColumnNames.DtHabitesePrevista_mceqt
			End Get
		End Property

		Public ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As String
			Get
				Return ColumnNames.DtHabitesePrevistaPrazo_mceqt
			End Get
		End Property

		Public ReadOnly Property DtHabiteseReal_mceqt() As String
			Get
				Return ColumnNames.DtHabiteseReal_mceqt
			End Get
		End Property

		Public ReadOnly Property DtLancamento_mceqt() As String
			Get
				Return ColumnNames.DtLancamento_mceqt
			End Get
		End Property

		Public ReadOnly Property PercentEvolucaoObra_mceqt() As String
			Get
				Return ColumnNames.PercentEvolucaoObra_mceqt
			End Get
		End Property

		Public ReadOnly Property TotalUnidades_mceqt() As String
			Get
				Return ColumnNames.TotalUnidades_mceqt
			End Get
		End Property

		Public ReadOnly Property TotalPavimentos_mceqt() As String
			Get
				Return ColumnNames.TotalPavimentos_mceqt
			End Get
		End Property

		Public ReadOnly Property DataBaseEvolucaoObra_mceqt() As String
			Get
				Return ColumnNames.DataBaseEvolucaoObra_mceqt
			End Get
		End Property

		Public ReadOnly Property DetalharEvolucaoObra_mceqt() As String
			Get
				Return ColumnNames.DetalharEvolucaoObra_mceqt
			End Get
		End Property


	End Class
#End Region

#Region "MapaConfigEmpreendimentoQuadraTorreColumnNames"
	''' <summary>
	''' Used to query the 'MapaConfigEmpreendimentoQuadraTorre' table. 
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' These strings are the keys used throughout the class: column lookups in GetField and
		''' IsColumnNull, join dictionary keys, where and aggregate columns, and the names in
		''' GetPrimaryKeyFields and GetIdentityField.
		''' </summary>
		Public Const Num_mceqt As String = "Num_mceqt"
		Public Const NumConfigEmpreendimento_mceqt As String = "NumConfigEmpreendimento_mceqt"
		Public Const CodUso_mceqt As String = "CodUso_mceqt"
		Public Const Identificador_mceqt As String = "Identificador_mceqt"
		Public Const DtHabitesePrevista_mceqt As String = "DtHabitesePrevista_mceqt"
		Public Const DtHabitesePrevistaPrazo_mceqt As String = "DtHabitesePrevistaPrazo_mceqt"
		Public Const DtHabiteseReal_mceqt As String = "DtHabiteseReal_mceqt"
		Public Const DtLancamento_mceqt As String = "DtLancamento_mceqt"
		Public Const PercentEvolucaoObra_mceqt As String = "PercentEvolucaoObra_mceqt"
		Public Const TotalUnidades_mceqt As String = "TotalUnidades_mceqt"
		Public Const TotalPavimentos_mceqt As String = "TotalPavimentos_mceqt"
		Public Const DataBaseEvolucaoObra_mceqt As String = "DataBaseEvolucaoObra_mceqt"
		Public Const DetalharEvolucaoObra_mceqt As String = "DetalharEvolucaoObra_mceqt"
	End Class
#End Region

#Region "Parameters"
	''' <summary>
	''' Used to represent the parameters for the .All Dynamic Functions 
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Num_mceqt() As UAUADODB.Parameter
			Get
				' Each read calls the factory again instead of returning a stored object. The name
				' carries the leading @ that GetInsertCommand and AddJoinCondition strip to get
				' back to the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mceqt", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumConfigEmpreendimento_mceqt() As UAUADODB.Parameter
			Get
				' Int64 on the .NET side, to match the typed NumConfigEmpreendimento_mceqt
				' property and its GetLong and SetLong calls.
				Return UAUADODBUtil.CriaADODBAParameter("@NumConfigEmpreendimento_mceqt", SqlDbType.BigInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodUso_mceqt() As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte property CodUso_mceqt, so values are limited to the
				' range 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@CodUso_mceqt", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Identificador_mceqt() As UAUADODB.Parameter
			Get
				' Size 500 here, while the integer and date entries pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_mceqt", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property DtHabitesePrevista_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtHabitesePrevista_mceqt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtHabitesePrevistaPrazo_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtHabitesePrevistaPrazo_mceqt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtHabiteseReal_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtHabiteseReal_mceqt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtLancamento_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtLancamento_mceqt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PercentEvolucaoObra_mceqt() As UAUADODB.Parameter
			Get
				' This is the only entry built from a DataTypeEnum value with four arguments,
				' instead of an SqlDbType with three.
				Return UAUADODBUtil.CriaADODBAParameter("@PercentEvolucaoObra_mceqt", UAUADODB.DataTypeEnum.adDouble, 18, 15)
			End Get
		End Property

		Public Shared ReadOnly Property TotalUnidades_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TotalUnidades_mceqt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TotalPavimentos_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TotalPavimentos_mceqt", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataBaseEvolucaoObra_mceqt() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataBaseEvolucaoObra_mceqt", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DetalharEvolucaoObra_mceqt() As UAUADODB.Parameter
			Get
				' The size 2147483647 is Int32.MaxValue.
				Return UAUADODBUtil.CriaADODBAParameter("@DetalharEvolucaoObra_mceqt", SqlDbType.Text, 2147483647)
			End Get
		End Property

	End Class
#End Region

#Region "Properties"
	''' <summary>
	''' Reads every row of QuerySource as a plain text command. Nothing is passed as the parameter
	''' list, since the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Builds a parameter declaration from the single key value and appends a SELECT whose WHERE
	''' text comes from GetWherePrimaryKey. The Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_mceqt As Int64) As Boolean
		Dim parms As ListDictionary = New ListDictionary()
		Dim w As New System.Text.StringBuilder(128)

		' The dictionary maps the Parameters entry to its value. CriaDeclaracaoParametros turns
		' that mapping into the declaration text placed before the SELECT.
		parms.Add(Parameters.Num_mceqt, Num_mceqt)

		Dim sqlParmsDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		w.Length = 0
		w.Append(sqlParmsDeclaration)
		' The table name is bracketed, and the key condition is appended straight after WHERE with
		' no further filter.
		w.Append("SELECT * FROM [" & Me.QuerySource & "] WHERE ")
		w.Append(Me.GetWherePrimaryKey())

		Return MyBase.LoadFromSql(w.ToString(), parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#Region "COM Table Column Names"

	Private acm As MapaConfigEmpreendimentoQuadraTorreColumnNames
	Public Function ColumnNamesCOM() As MapaConfigEmpreendimentoQuadraTorreColumnNames
		' One column-name object per entity, created on first call and returned on every call
		' after that.
		If acm Is Nothing Then
			acm = New MapaConfigEmpreendimentoQuadraTorreColumnNames()
		End If

		Return acm
	End Function

#End Region


	''' <summary>
	''' Every typed property goes through GetField with the slot from fields and the column name,
	''' then converts with the Get or Set helper that matches the column type. Int64 is used for the
	''' two key columns, and Byte, String, DateTime, Double or Int32 for the rest.
	''' </summary>
	Public Overridable Property Num_mceqt As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.Num_mceqt, ColumnNames.Num_mceqt))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.Num_mceqt, ColumnNames.Num_mceqt), Value)
		End Set
	End Property

	Public Overridable Property NumConfigEmpreendimento_mceqt As Int64
		Get
			Return MyBase.GetLong(MyBase.GetField(fields.NumConfigEmpreendimento_mceqt, ColumnNames.NumConfigEmpreendimento_mceqt))
		End Get
		Set(ByVal Value As Int64)
			MyBase.SetLong(MyBase.GetField(fields.NumConfigEmpreendimento_mceqt, ColumnNames.NumConfigEmpreendimento_mceqt), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter of this column.
	''' </summary>
	Public Overridable Property CodUso_mceqt As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.CodUso_mceqt, ColumnNames.CodUso_mceqt))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.CodUso_mceqt, ColumnNames.CodUso_mceqt), Value)
		End Set
	End Property

	Public Overridable Property Identificador_mceqt As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Identificador_mceqt, ColumnNames.Identificador_mceqt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Identificador_mceqt, ColumnNames.Identificador_mceqt), Value)
		End Set
	End Property

	''' <summary>
	''' The typed getter returns a DateTime even for a null column. Use s_DtHabitesePrevista_mceqt
	''' or IsColumnNull to tell a null column apart.
	''' </summary>
	Public Overridable Property DtHabitesePrevista_mceqt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtHabitesePrevista_mceqt, ColumnNames.DtHabitesePrevista_mceqt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtHabitesePrevista_mceqt, ColumnNames.DtHabitesePrevista_mceqt), Value)
		End Set
	End Property

	Public Overridable Property DtHabitesePrevistaPrazo_mceqt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtHabitesePrevistaPrazo_mceqt, ColumnNames.DtHabitesePrevistaPrazo_mceqt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtHabitesePrevistaPrazo_mceqt, ColumnNames.DtHabitesePrevistaPrazo_mceqt), Value)
		End Set
	End Property

	Public Overridable Property DtHabiteseReal_mceqt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtHabiteseReal_mceqt, ColumnNames.DtHabiteseReal_mceqt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtHabiteseReal_mceqt, ColumnNames.DtHabiteseReal_mceqt), Value)
		End Set
	End Property

	Public Overridable Property DtLancamento_mceqt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtLancamento_mceqt, ColumnNames.DtLancamento_mceqt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtLancamento_mceqt, ColumnNames.DtLancamento_mceqt), Value)
		End Set
	End Property

	''' <summary>
	''' Double matches the adDouble parameter of this column.
	''' </summary>
	Public Overridable Property PercentEvolucaoObra_mceqt As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PercentEvolucaoObra_mceqt, ColumnNames.PercentEvolucaoObra_mceqt))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.PercentEvolucaoObra_mceqt, ColumnNames.PercentEvolucaoObra_mceqt), Value)
		End Set
	End Property

	''' <summary>
	''' Int32 matches the Int parameter of this column. TotalPavimentos_mceqt below is read the same
	''' way.
	''' </summary>
	Public Overridable Property TotalUnidades_mceqt As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.TotalUnidades_mceqt, ColumnNames.TotalUnidades_mceqt))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.TotalUnidades_mceqt, ColumnNames.TotalUnidades_mceqt), Value)
		End Set
	End Property

	Public Overridable Property TotalPavimentos_mceqt As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.TotalPavimentos_mceqt, ColumnNames.TotalPavimentos_mceqt))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.TotalPavimentos_mceqt, ColumnNames.TotalPavimentos_mceqt), Value)
		End Set
	End Property

	Public Overridable Property DataBaseEvolucaoObra_mceqt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataBaseEvolucaoObra_mceqt, ColumnNames.DataBaseEvolucaoObra_mceqt))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataBaseEvolucaoObra_mceqt, ColumnNames.DataBaseEvolucaoObra_mceqt), Value)
		End Set
	End Property

	Public Overridable Property DetalharEvolucaoObra_mceqt As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DetalharEvolucaoObra_mceqt, ColumnNames.DetalharEvolucaoObra_mceqt))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DetalharEvolucaoObra_mceqt, ColumnNames.DetalharEvolucaoObra_mceqt), Value)
		End Set
	End Property


#Region "String Properties"

	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and writing String.Empty
	''' stores null instead of a value.
	''' </summary>
	Public Overridable Property s_Num_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_mceqt, ColumnNames.Num_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also sets the
			' column to null.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_mceqt)
			Else
				' Non-empty text is converted by SetLongAsString and then written through the
				' typed property, so it reaches the row by the same GetField path.
				Me.Num_mceqt = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumConfigEmpreendimento_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.NumConfigEmpreendimento_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.NumConfigEmpreendimento_mceqt, ColumnNames.NumConfigEmpreendimento_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumConfigEmpreendimento_mceqt)
			Else
				Me.NumConfigEmpreendimento_mceqt = MyBase.SetLongAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null-to-empty mapping. Non-empty text goes through SetByteAsString into the Byte
	''' property, which can only hold 0 to 255.
	''' </summary>
	Public Overridable Property s_CodUso_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.CodUso_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.CodUso_mceqt, ColumnNames.CodUso_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodUso_mceqt)
			Else
				Me.CodUso_mceqt = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For a string column this view only adds the null mapping: an empty string can never be
	''' stored, because it always becomes null.
	''' </summary>
	Public Overridable Property s_Identificador_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.Identificador_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_mceqt, ColumnNames.Identificador_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Identificador_mceqt)
			Else
				Me.Identificador_mceqt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates round-trip as text through GetDateTimeAsString and SetDateTimeAsString. An empty
	''' string means null, as with the other s_ properties.
	''' </summary>
	Public Overridable Property s_DtHabitesePrevista_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DtHabitesePrevista_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtHabitesePrevista_mceqt, ColumnNames.DtHabitesePrevista_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtHabitesePrevista_mceqt)
			Else
				Me.DtHabitesePrevista_mceqt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtHabitesePrevistaPrazo_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DtHabitesePrevistaPrazo_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtHabitesePrevistaPrazo_mceqt, ColumnNames.DtHabitesePrevistaPrazo_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtHabitesePrevistaPrazo_mceqt)
			Else
				Me.DtHabitesePrevistaPrazo_mceqt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtHabiteseReal_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DtHabiteseReal_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtHabiteseReal_mceqt, ColumnNames.DtHabiteseReal_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtHabiteseReal_mceqt)
			Else
				Me.DtHabiteseReal_mceqt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtLancamento_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DtLancamento_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtLancamento_mceqt, ColumnNames.DtLancamento_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DtLancamento_mceqt)
			Else
				Me.DtLancamento_mceqt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Double column goes through GetDoubleAsString and SetDoubleAsString, with the same rule
	''' that empty text means null.
	''' </summary>
	Public Overridable Property s_PercentEvolucaoObra_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.PercentEvolucaoObra_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PercentEvolucaoObra_mceqt, ColumnNames.PercentEvolucaoObra_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.PercentEvolucaoObra_mceqt)
			Else
				Me.PercentEvolucaoObra_mceqt = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TotalUnidades_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.TotalUnidades_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TotalUnidades_mceqt, ColumnNames.TotalUnidades_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TotalUnidades_mceqt)
			Else
				Me.TotalUnidades_mceqt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TotalPavimentos_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.TotalPavimentos_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TotalPavimentos_mceqt, ColumnNames.TotalPavimentos_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TotalPavimentos_mceqt)
			Else
				Me.TotalPavimentos_mceqt = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataBaseEvolucaoObra_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DataBaseEvolucaoObra_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataBaseEvolucaoObra_mceqt, ColumnNames.DataBaseEvolucaoObra_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataBaseEvolucaoObra_mceqt)
			Else
				Me.DataBaseEvolucaoObra_mceqt = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same as s_Identificador_mceqt, so an empty detail text is stored as null rather than as an
	''' empty value.
	''' </summary>
	Public Overridable Property s_DetalharEvolucaoObra_mceqt As String
		Get
			If Me.IsColumnNull(ColumnNames.DetalharEvolucaoObra_mceqt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DetalharEvolucaoObra_mceqt, ColumnNames.DetalharEvolucaoObra_mceqt))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DetalharEvolucaoObra_mceqt)
			Else
				Me.DetalharEvolucaoObra_mceqt = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region

#End Region

	''' <summary>
	''' Builds the INSERT from the parameter list made by CreateParameters. Every parameter except
	''' Num_mceqt becomes a bracketed column and a ? placeholder. Num_mceqt, appended last, becomes
	''' an output that receives SCOPE_IDENTITY() after the insert.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim params As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Placeholders are positional, so the column list and the ? list follow the order of
		' CreateParameters. For example, the first three parameters give
		' "[NumConfigEmpreendimento_mceqt],[CodUso_mceqt],[Identificador_mceqt]," and "?,?,?,".
		' All twelve non-key parameters give twelve of each.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_mceqt.Name Then
				params.Append("[")
				params.Append(p.Name.Replace("@", ""))
				params.Append("],")
				values.Append("?,")
			End If
		Next

		Dim p1 As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' The key parameter is taken from the command by name and marked as output. The identity
		' value chosen by the database then comes back through the last ? placeholder.
		p1 = cmd.Parameters(Parameters.Num_mceqt.Name)
		p1.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from both lists. The final ? after
		' SELECT binds to Num_mceqt because that is the last parameter in the command.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, params.ToString(0, params.Length - 1), values.ToString(0, values.Length - 1), "?"})

		Return cmd
	End Function

	''' <summary>
	''' Uses the same thirteen parameters, with the key last, and leaves the statement text to
	''' GetSQLUpdate, which receives the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Needs only the key parameter. The command text is its declaration followed by a DELETE whose
	''' WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim where As System.Text.StringBuilder = New System.Text.StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_mceqt)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order here is the order of the INSERT columns and placeholders. Num_mceqt must stay
	''' last, because GetInsertCommand binds the final ? of its SELECT to it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.NumConfigEmpreendimento_mceqt)
		cmd.Parameters.Append(Parameters.CodUso_mceqt)
		cmd.Parameters.Append(Parameters.Identificador_mceqt)
		cmd.Parameters.Append(Parameters.DtHabitesePrevista_mceqt)
		cmd.Parameters.Append(Parameters.DtHabitesePrevistaPrazo_mceqt)
		cmd.Parameters.Append(Parameters.DtHabiteseReal_mceqt)
		cmd.Parameters.Append(Parameters.DtLancamento_mceqt)
		cmd.Parameters.Append(Parameters.PercentEvolucaoObra_mceqt)
		cmd.Parameters.Append(Parameters.TotalUnidades_mceqt)
		cmd.Parameters.Append(Parameters.TotalPavimentos_mceqt)
		cmd.Parameters.Append(Parameters.DataBaseEvolucaoObra_mceqt)
		cmd.Parameters.Append(Parameters.DetalharEvolucaoObra_mceqt)
		cmd.Parameters.Append(Parameters.Num_mceqt)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_mceqt alone is the primary key, and the next function names the same column as the
		' identity field.
		Return New String() {ColumnNames.Num_mceqt}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_mceqt
	End Function

	''' <summary>
	''' Positions the row cursor on a zero-based Index by rewinding and stepping forward, clamped to
	''' the first and last rows.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' Example with RowCount 3. Item(1) rewinds and steps once, to the second row. Item(3)
		' or higher steps twice, to the last row.
		' Item(0) or a negative index stays on the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0, any Index of 0 or more takes this branch, and the loop body never
			' runs.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				' Counts steps from the first row. For Index 2 the loop runs twice and stops on
				' the third row.
				For i = 0 To Index - 1
					Me.MoveNext()
				Next
			End If
		End If
	End Sub

#Region "Validação dos Dados"

	''' <summary>
	''' Valida Dados para o INSERT
	''' </summary>
	Private Sub ValidaDados(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo)
		' Runs only the not-null checks. Any exception from them passes up unchanged, with its
		' original stack, because Throw is used without an argument.
		Try

			ValidaDadosNotNull(objMapaConfigEmpreendimentoQuadraTorreInfo)

		Catch exception As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Valida Dados para o DELETE
	''' </summary>
	Private Sub ValidaDELETE(ByVal Num_mceqt As Int64)
	End Sub

	''' <summary>
	'''  Verifica os campos Not Null
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo)

		' Names of failing fields gather here, each followed by a comma. For example, a missing
		' Identificador_mceqt plus a failing DataBaseEvolucaoObra_mceqt gives
		' "Identificador_mceqt,DataBaseEvolucaoObra_mceqt,".
		Dim msgErro As String = ""
		Try
			' Four fields are checked: the identifier against Nothing, and three dates against the
			' literal below. An identifier that is empty but not Nothing passes, and the remaining
			' columns are not checked here.
			If objMapaConfigEmpreendimentoQuadraTorreInfo.Identificador_mceqt Is Nothing Then
				msgErro += "Identificador_mceqt,"
			End If

			' A date that compares equal to this literal counts as unset and is added to the list.
			If objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevista_mceqt = "#12:00:00 AM#" Then
				msgErro += "DtHabitesePrevista_mceqt,"
			End If

			If objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevistaPrazo_mceqt = "#12:00:00 AM#" Then
				msgErro += "DtHabitesePrevistaPrazo_mceqt,"
			End If

			If objMapaConfigEmpreendimentoQuadraTorreInfo.DataBaseEvolucaoObra_mceqt = "#12:00:00 AM#" Then
				msgErro += "DataBaseEvolucaoObra_mceqt,"
			End If

			' A single exception lists every failing field at once, so the caller sees all of them
			' rather than only the first.
			If msgErro <> "" Then
				Throw New ExceptionValoresInvalidos("", msgErro)
			End If

		Catch exception As Exception
			Throw
		End Try
	End Sub

#End Region

	''' <summary>
	''' Adiciona uma nova linha no DataTable
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo)
		' Works as an upsert on the loaded rows. With rows present, it searches by the info's key
		' and writes into the row it finds, adding a new row only when the search ends at EOF.
		' With no rows loaded, it always adds one.
		Try
			Me.ValidaDados(objMapaConfigEmpreendimentoQuadraTorreInfo)

			If MyBase.RowCount <> 0 Then
				' The search moves the current row, and the assignments that follow then write
				' into whichever row is current, the found one or the new one.
				Me.FindByPrimaryKey(objMapaConfigEmpreendimentoQuadraTorreInfo)
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_mceqt is not copied from the info, so an existing row keeps its key and a new
			' row gets no key value from here.
			Me.NumConfigEmpreendimento_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.NumConfigEmpreendimento_mceqt
			Me.CodUso_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.CodUso_mceqt
			Me.Identificador_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.Identificador_mceqt
			Me.DtHabitesePrevista_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevista_mceqt
			Me.DtHabitesePrevistaPrazo_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevistaPrazo_mceqt
			' Four columns, DtHabiteseReal, DtLancamento, TotalPavimentos and
			' DetalharEvolucaoObra, are set to null when the info marks them null. The other
			' columns are copied as values without a null check.
			If objMapaConfigEmpreendimentoQuadraTorreInfo.IsColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DtHabiteseReal_mceqt) Then
				MyBase.SetColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DtHabiteseReal_mceqt)
			Else
				Me.DtHabiteseReal_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabiteseReal_mceqt
			End If
			If objMapaConfigEmpreendimentoQuadraTorreInfo.IsColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DtLancamento_mceqt) Then
				MyBase.SetColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DtLancamento_mceqt)
			Else
				Me.DtLancamento_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DtLancamento_mceqt
			End If
			Me.PercentEvolucaoObra_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.PercentEvolucaoObra_mceqt
			Me.TotalUnidades_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.TotalUnidades_mceqt
			If objMapaConfigEmpreendimentoQuadraTorreInfo.IsColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().TotalPavimentos_mceqt) Then
				MyBase.SetColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().TotalPavimentos_mceqt)
			Else
				Me.TotalPavimentos_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.TotalPavimentos_mceqt
			End If
			Me.DataBaseEvolucaoObra_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DataBaseEvolucaoObra_mceqt
			If objMapaConfigEmpreendimentoQuadraTorreInfo.IsColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DetalharEvolucaoObra_mceqt) Then
				MyBase.SetColumnNull(objMapaConfigEmpreendimentoQuadraTorreInfo.ColumnNames().DetalharEvolucaoObra_mceqt)
			Else
				Me.DetalharEvolucaoObra_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.DetalharEvolucaoObra_mceqt
			End If
		Catch exception As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere uma nova linha na tabela MapaConfigEmpreendimentoQuadraTorre
	''' </summary>
	''' <param name="objMapaConfigEmpreendimentoQuadraTorreInfo">Objeto do Tipo MapaConfigEmpreendimentoQuadraTorreInfo</param>
	''' <returns>Int32</returns>
	Public Function Insert(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo) As Int32

		' Validates, lets the base Insert do the write, then returns the info's Num_mceqt narrowed
		' with CInt. CInt raises OverflowException for a key outside the Int32 range.
		Try
			ValidaDados(objMapaConfigEmpreendimentoQuadraTorreInfo)
			MyBase.Insert(objMapaConfigEmpreendimentoQuadraTorreInfo)
			Return CInt(objMapaConfigEmpreendimentoQuadraTorreInfo.Num_mceqt)
		Catch exception As Exception
			Throw
		End Try
	End Function

	''' <summary>
	''' Altera uma linha na tabela MapaConfigEmpreendimentoQuadraTorre
	''' </summary>
	''' <param name="objMapaConfigEmpreendimentoQuadraTorreInfo">Objeto do Tipo MapaConfigEmpreendimentoQuadraTorreInfo que será alterado</param>
	Public Sub Alter(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo)
		Try
			' Validation runs before the base Alter, so an invalid info is rejected before any
			' write is attempted.
			Me.ValidaDados(objMapaConfigEmpreendimentoQuadraTorreInfo)
			MyBase.Alter(objMapaConfigEmpreendimentoQuadraTorreInfo)
		Catch exception As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Num_mceqt As Int64)
		Try
			ValidaDELETE(Num_mceqt)
			' Wraps the key in a new info and calls the overload below, so both delete paths share
			' the same steps.
			Dim objMapaConfigEmpreendimentoQuadraTorreInfo As New MapaConfigEmpreendimentoQuadraTorreInfo

			objMapaConfigEmpreendimentoQuadraTorreInfo.Num_mceqt = Num_mceqt

			Me.Delete(objMapaConfigEmpreendimentoQuadraTorreInfo)
		Catch exception As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Apaga uma linha na tabela MapaConfigEmpreendimentoQuadraTorre 
	''' </summary>
	Public Sub Delete(ByVal objMapaConfigEmpreendimentoQuadraTorreInfo As MapaConfigEmpreendimentoQuadraTorreInfo)
		Dim objMapaConfigEmpreendimentoQuadraTorre As New MapaConfigEmpreendimentoQuadraTorre
		Try
			Me.ValidaDELETE(objMapaConfigEmpreendimentoQuadraTorreInfo.Num_mceqt)
			' After the base delete, the same row is also removed from the loaded set, so the
			' in-memory rows match the table.
			MyBase.Delete(objMapaConfigEmpreendimentoQuadraTorreInfo)
			If (MyBase.RowCount <> 0) Then
				' Position and filter are stored before the search and restored after it, because
				' the search moves the current row. The caller's place in the set survives the
				' delete.
				MyBase.ArmazenarPosicaoEFiltro()
				' A separate info carrying only the key is what the search receives.
				Dim objMapaConfigEmpreendimentoQuadraTorreInfo1 As New MapaConfigEmpreendimentoQuadraTorreInfo
				objMapaConfigEmpreendimentoQuadraTorreInfo1.Num_mceqt = objMapaConfigEmpreendimentoQuadraTorreInfo.Num_mceqt
				Me.FindByPrimaryKey(objMapaConfigEmpreendimentoQuadraTorreInfo1)
				If Not DefaultView.EOF Then
					' Deletes only the current record and accepts that one change, leaving other
					' pending edits in the set as they were.
					DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch exception As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Retorna um objeto MapaConfigEmpreendimentoQuadraTorreInfo que contém os dados da TabelaMapaConfigEmpreendimentoQuadraTorre
	''' </summary>
	''' <returns>MapaConfigEmpreendimentoQuadraTorreInfo</returns>
	Public Function GetInfoData() As MapaConfigEmpreendimentoQuadraTorreInfo
		Dim objMapaConfigEmpreendimentoQuadraTorreInfo As New MapaConfigEmpreendimentoQuadraTorreInfo
		' This is false when BOF or EOF is set, that is, when there is no current row. The
		' info is then returned with only its own initial values.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			objMapaConfigEmpreendimentoQuadraTorreInfo.Num_mceqt = Me.Num_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.NumConfigEmpreendimento_mceqt = Me.NumConfigEmpreendimento_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.CodUso_mceqt = Me.CodUso_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.Identificador_mceqt = Me.Identificador_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevista_mceqt = Me.DtHabitesePrevista_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabitesePrevistaPrazo_mceqt = Me.DtHabitesePrevistaPrazo_mceqt
			' The four nullable columns are copied only when not null, and otherwise keep the
			' info's own default. This mirrors the null handling in AddNew, and the literal names
			' equal the ColumnNames constants.
			If Not Me.IsColumnNull("DtHabiteseReal_mceqt") Then
				objMapaConfigEmpreendimentoQuadraTorreInfo.DtHabiteseReal_mceqt = Me.DtHabiteseReal_mceqt
			End If
			If Not Me.IsColumnNull("DtLancamento_mceqt") Then
				objMapaConfigEmpreendimentoQuadraTorreInfo.DtLancamento_mceqt = Me.DtLancamento_mceqt
			End If
			objMapaConfigEmpreendimentoQuadraTorreInfo.PercentEvolucaoObra_mceqt = Me.PercentEvolucaoObra_mceqt
			objMapaConfigEmpreendimentoQuadraTorreInfo.TotalUnidades_mceqt = Me.TotalUnidades_mceqt
			If Not Me.IsColumnNull("TotalPavimentos_mceqt") Then
				objMapaConfigEmpreendimentoQuadraTorreInfo.TotalPavimentos_mceqt = Me.TotalPavimentos_mceqt
			End If
			objMapaConfigEmpreendimentoQuadraTorreInfo.DataBaseEvolucaoObra_mceqt = Me.DataBaseEvolucaoObra_mceqt
			If Not Me.IsColumnNull("DetalharEvolucaoObra_mceqt") Then
				objMapaConfigEmpreendimentoQuadraTorreInfo.DetalharEvolucaoObra_mceqt = Me.DetalharEvolucaoObra_mceqt
			End If
		End If

		Return objMapaConfigEmpreendimentoQuadraTorreInfo

	End Function

	''' <summary>
	''' Holds one Field reference per column, reached through the fields instance by the typed
	''' properties. It has no logic of its own, only a getter and a setter for each slot.
	''' </summary>
	Private Class MyFields
		Private _Num_mceqt As UAUADODB.Field
		Private _NumConfigEmpreendimento_mceqt As UAUADODB.Field
		Private _CodUso_mceqt As UAUADODB.Field
		Private _Identificador_mceqt As UAUADODB.Field
		Private _DtHabitesePrevista_mceqt As UAUADODB.Field
		Private _DtHabitesePrevistaPrazo_mceqt As UAUADODB.Field
		Private _DtHabiteseReal_mceqt As UAUADODB.Field
		Private _DtLancamento_mceqt As UAUADODB.Field
		Private _PercentEvolucaoObra_mceqt As UAUADODB.Field
		Private _TotalUnidades_mceqt As UAUADODB.Field
		Private _TotalPavimentos_mceqt As UAUADODB.Field
		Private _DataBaseEvolucaoObra_mceqt As UAUADODB.Field
		Private _DetalharEvolucaoObra_mceqt As UAUADODB.Field

		Public Property Num_mceqt() As UAUADODB.Field
			Get
				Return _Num_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_mceqt = Value
			End Set
		End Property

		Public Property NumConfigEmpreendimento_mceqt() As UAUADODB.Field
			Get
				Return _NumConfigEmpreendimento_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumConfigEmpreendimento_mceqt = Value
			End Set
		End Property

		Public Property CodUso_mceqt() As UAUADODB.Field
			Get
				Return _CodUso_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodUso_mceqt = Value
			End Set
		End Property

		Public Property Identificador_mceqt() As UAUADODB.Field
			Get
				Return _Identificador_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Identificador_mceqt = Value
			End Set
		End Property

		Public Property DtHabitesePrevista_mceqt() As UAUADODB.Field
			Get
				Return _DtHabitesePrevista_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtHabitesePrevista_mceqt = Value
			End Set
		End Property

		Public Property DtHabitesePrevistaPrazo_mceqt() As UAUADODB.Field
			Get
				Return _DtHabitesePrevistaPrazo_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtHabitesePrevistaPrazo_mceqt = Value
			End Set
		End Property

		Public Property DtHabiteseReal_mceqt() As UAUADODB.Field
			Get
				Return _DtHabiteseReal_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtHabiteseReal_mceqt = Value
			End Set
		End Property

		Public Property DtLancamento_mceqt() As UAUADODB.Field
			Get
				Return _DtLancamento_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtLancamento_mceqt = Value
			End Set
		End Property

		Public Property PercentEvolucaoObra_mceqt() As UAUADODB.Field
			Get
				Return _PercentEvolucaoObra_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PercentEvolucaoObra_mceqt = Value
			End Set
		End Property

		Public Property TotalUnidades_mceqt() As UAUADODB.Field
			Get
				Return _TotalUnidades_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TotalUnidades_mceqt = Value
			End Set
		End Property

		Public Property TotalPavimentos_mceqt() As UAUADODB.Field
			Get
				Return _TotalPavimentos_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TotalPavimentos_mceqt = Value
			End Set
		End Property

		Public Property DataBaseEvolucaoObra_mceqt() As UAUADODB.Field
			Get
				Return _DataBaseEvolucaoObra_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataBaseEvolucaoObra_mceqt = Value
			End Set
		End Property

		Public Property DetalharEvolucaoObra_mceqt() As UAUADODB.Field
			Get
				Return _DetalharEvolucaoObra_mceqt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DetalharEvolucaoObra_mceqt = Value
			End Set
		End Property
	End Class

End Class
