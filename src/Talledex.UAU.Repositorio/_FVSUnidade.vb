' Maps one table, named FVSUnidade by the constructor's QuerySource, onto an ADO recordset-backed
' entity with thirteen columns. Typed properties read and write the current row through the base
' GetField, and the s_ properties convert those values to and from strings, where an empty string
' means database null. The Where, Aggregate and Joins objects are created lazily and register
' their parameters in the base Query object. INSERT, UPDATE and DELETE commands are built from the
' Parameters class in a fixed column order. The FVSUnidadeInfo-based AddNew, Insert and Alter
' methods run the not-null checks before touching the row or calling the base class, and both
' Delete overloads call ValidaDELETE first.
#If Not PocketPC Then

Option Strict On
Option Explicit On

#Region "Using directives"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Abstract base for the table entity; FVSUnidade is the concrete class built on it, and Delete
''' creates one of those.
''' </summary>
Public MustInherit Class _FVSUnidade
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Each property hands out one WhereParameter per column and caches it. The first read also
	''' adds that parameter to the owning entity's Query, so setting its value afterwards filters
	''' the next load.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the outer WhereClause, each property read here builds a new WhereParameter and
		''' adds it to the query. Two reads therefore add two conditions on the same column, which
		''' is why the outer properties read each one only once.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			''' <summary>
			''' The condition compares with Equal. It is keyed by the column name and carries the
			''' Parameters definition for that column, and the same pattern repeats for every column
			''' below.
			''' </summary>
			Public ReadOnly Property Empresa_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_FvsUn, Parameters.Empresa_FvsUn, WhereParameter.Operand.Equal)
					' The parameter is registered against QuerySource, the table name set in the
					' constructor, through the nested class's reference to the clause's private
					' entity field.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_FvsUn, Parameters.Obra_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServico_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServico_FvsUn, Parameters.CodServico_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumContServ_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumContServ_FvsUn, Parameters.NumContServ_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_FvsUn, Parameters.Prod_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPer_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPer_FvsUn, Parameters.NumPer_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_FvsUn, Parameters.Anexos_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_FvsUn, Parameters.UsrAlt_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_FvsUn, Parameters.DataAlt_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_FvsUn, Parameters.Origem_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovada_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovada_FvsUn, Parameters.Aprovada_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_FvsUn, Parameters.UsrAprov_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_FvsUn() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_FvsUn, Parameters.DataAprov_FvsUn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the WhereClause that created this object; the property getters
			''' reach the entity's Query only through it.
			''' </summary>
			Private _clause as WhereClause
		End Class




		''' <summary>
		''' Created on first use and then kept, so there is one tear-off per WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
#End Region
		''' <summary>
		''' The entity is kept for the tear-off properties and for WhereClauseReset, which both work
		''' on its Query.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' The first read creates the parameter and registers it in the query; later reads return
		''' the same object and add nothing. For example, reading Where.Empresa_FvsUn twice adds one
		''' Empresa_FvsUn condition.
		''' </summary>
		Public ReadOnly Property Empresa_FvsUn() As WhereParameter
			Get
				If _Empresa_FvsUn_W Is Nothing Then
					_Empresa_FvsUn_W = TearOff.Empresa_FvsUn
				End If
				Return _Empresa_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Obra_FvsUn() As WhereParameter
			Get
				If _Obra_FvsUn_W Is Nothing Then
					_Obra_FvsUn_W = TearOff.Obra_FvsUn
				End If
				Return _Obra_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property CodServico_FvsUn() As WhereParameter
			Get
				If _CodServico_FvsUn_W Is Nothing Then
					_CodServico_FvsUn_W = TearOff.CodServico_FvsUn
				End If
				Return _CodServico_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property NumContServ_FvsUn() As WhereParameter
			Get
				If _NumContServ_FvsUn_W Is Nothing Then
					_NumContServ_FvsUn_W = TearOff.NumContServ_FvsUn
				End If
				Return _NumContServ_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Prod_FvsUn() As WhereParameter
			Get
				If _Prod_FvsUn_W Is Nothing Then
					_Prod_FvsUn_W = TearOff.Prod_FvsUn
				End If
				Return _Prod_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property NumPer_FvsUn() As WhereParameter
			Get
				If _NumPer_FvsUn_W Is Nothing Then
					_NumPer_FvsUn_W = TearOff.NumPer_FvsUn
				End If
				Return _NumPer_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Anexos_FvsUn() As WhereParameter
			Get
				If _Anexos_FvsUn_W Is Nothing Then
					_Anexos_FvsUn_W = TearOff.Anexos_FvsUn
				End If
				Return _Anexos_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FvsUn() As WhereParameter
			Get
				If _UsrAlt_FvsUn_W Is Nothing Then
					_UsrAlt_FvsUn_W = TearOff.UsrAlt_FvsUn
				End If
				Return _UsrAlt_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FvsUn() As WhereParameter
			Get
				If _DataAlt_FvsUn_W Is Nothing Then
					_DataAlt_FvsUn_W = TearOff.DataAlt_FvsUn
				End If
				Return _DataAlt_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Origem_FvsUn() As WhereParameter
			Get
				If _Origem_FvsUn_W Is Nothing Then
					_Origem_FvsUn_W = TearOff.Origem_FvsUn
				End If
				Return _Origem_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_FvsUn() As WhereParameter
			Get
				If _Aprovada_FvsUn_W Is Nothing Then
					_Aprovada_FvsUn_W = TearOff.Aprovada_FvsUn
				End If
				Return _Aprovada_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_FvsUn() As WhereParameter
			Get
				If _UsrAprov_FvsUn_W Is Nothing Then
					_UsrAprov_FvsUn_W = TearOff.UsrAprov_FvsUn
				End If
				Return _UsrAprov_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_FvsUn() As WhereParameter
			Get
				If _DataAprov_FvsUn_W Is Nothing Then
					_DataAprov_FvsUn_W = TearOff.DataAprov_FvsUn
				End If
				Return _DataAprov_FvsUn_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches, Nothing until the matching property is first read and again after
		''' WhereClauseReset.
		''' </summary>
		Private _Empresa_FvsUn_W As WhereParameter = Nothing
		Private _Obra_FvsUn_W As WhereParameter = Nothing
		Private _CodServico_FvsUn_W As WhereParameter = Nothing
		Private _NumContServ_FvsUn_W As WhereParameter = Nothing
		Private _Prod_FvsUn_W As WhereParameter = Nothing
		Private _NumPer_FvsUn_W As WhereParameter = Nothing
		Private _Anexos_FvsUn_W As WhereParameter = Nothing
		Private _UsrAlt_FvsUn_W As WhereParameter = Nothing
		Private _DataAlt_FvsUn_W As WhereParameter = Nothing
		Private _Origem_FvsUn_W As WhereParameter = Nothing
		Private _Aprovada_FvsUn_W As WhereParameter = Nothing
		Private _UsrAprov_FvsUn_W As WhereParameter = Nothing
		Private _DataAprov_FvsUn_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed together. Clearing only the caches would leave the old conditions
		''' in the query, and flushing only the query would let the properties return parameters
		''' that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_FvsUn_W = Nothing
		_Obra_FvsUn_W = Nothing
		_CodServico_FvsUn_W = Nothing
		_NumContServ_FvsUn_W = Nothing
		_Prod_FvsUn_W = Nothing
		_NumPer_FvsUn_W = Nothing
		_Anexos_FvsUn_W = Nothing
		_UsrAlt_FvsUn_W = Nothing
		_DataAlt_FvsUn_W = Nothing
		_Origem_FvsUn_W = Nothing
		_Aprovada_FvsUn_W = Nothing
		_UsrAprov_FvsUn_W = Nothing
		_DataAprov_FvsUn_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
	
	''' <summary>
	''' One WhereClause per entity, created on first use. Its cached parameters stay in effect
	''' across loads until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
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
	''' Same lazy, cache-once pattern as WhereClause, but the objects are AggregateParameters added
	''' with AddAggregateParameter, and no table name is passed.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Every property read here adds a new AggregateParameter to the query; the outer
	''' AggregateClause caches the result so each column is added once.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

	''' <summary>
	''' Builds the aggregate entry from the column name and its Parameters definition, then
	''' registers it. The remaining columns follow the same steps.
	''' </summary>
	Public ReadOnly Property Empresa_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_FvsUn, Parameters.Empresa_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Obra_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_FvsUn, Parameters.Obra_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodServico_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServico_FvsUn, Parameters.CodServico_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumContServ_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumContServ_FvsUn, Parameters.NumContServ_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Prod_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_FvsUn, Parameters.Prod_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property NumPer_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_FvsUn, Parameters.NumPer_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Anexos_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_FvsUn, Parameters.Anexos_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_FvsUn, Parameters.UsrAlt_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_FvsUn, Parameters.DataAlt_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Origem_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_FvsUn, Parameters.Origem_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Aprovada_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovada_FvsUn, Parameters.Aprovada_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAprov_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_FvsUn, Parameters.UsrAprov_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAprov_FvsUn() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_FvsUn, Parameters.DataAprov_FvsUn)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		''' <summary>
		''' Back-reference through which the getters reach the entity's Query.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	
	''' <summary>
	''' Created on first read and reused for the lifetime of this AggregateClause.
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
#End Region

		''' <summary>
		''' The entity is used by the tear-off getters and by AggregateClauseReset.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		''' <summary>
		''' The first read creates and registers the aggregate parameter, and later reads return the
		''' cached one, so each column appears at most once until reset.
		''' </summary>
		Public ReadOnly Property Empresa_FvsUn() As AggregateParameter
			Get
				If _Empresa_FvsUn_W Is Nothing Then
					_Empresa_FvsUn_W = TearOff.Empresa_FvsUn
				End If
				Return _Empresa_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Obra_FvsUn() As AggregateParameter
			Get
				If _Obra_FvsUn_W Is Nothing Then
					_Obra_FvsUn_W = TearOff.Obra_FvsUn
				End If
				Return _Obra_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property CodServico_FvsUn() As AggregateParameter
			Get
				If _CodServico_FvsUn_W Is Nothing Then
					_CodServico_FvsUn_W = TearOff.CodServico_FvsUn
				End If
				Return _CodServico_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property NumContServ_FvsUn() As AggregateParameter
			Get
				If _NumContServ_FvsUn_W Is Nothing Then
					_NumContServ_FvsUn_W = TearOff.NumContServ_FvsUn
				End If
				Return _NumContServ_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Prod_FvsUn() As AggregateParameter
			Get
				If _Prod_FvsUn_W Is Nothing Then
					_Prod_FvsUn_W = TearOff.Prod_FvsUn
				End If
				Return _Prod_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property NumPer_FvsUn() As AggregateParameter
			Get
				If _NumPer_FvsUn_W Is Nothing Then
					_NumPer_FvsUn_W = TearOff.NumPer_FvsUn
				End If
				Return _NumPer_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Anexos_FvsUn() As AggregateParameter
			Get
				If _Anexos_FvsUn_W Is Nothing Then
					_Anexos_FvsUn_W = TearOff.Anexos_FvsUn
				End If
				Return _Anexos_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FvsUn() As AggregateParameter
			Get
				If _UsrAlt_FvsUn_W Is Nothing Then
					_UsrAlt_FvsUn_W = TearOff.UsrAlt_FvsUn
				End If
				Return _UsrAlt_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FvsUn() As AggregateParameter
			Get
				If _DataAlt_FvsUn_W Is Nothing Then
					_DataAlt_FvsUn_W = TearOff.DataAlt_FvsUn
				End If
				Return _DataAlt_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Origem_FvsUn() As AggregateParameter
			Get
				If _Origem_FvsUn_W Is Nothing Then
					_Origem_FvsUn_W = TearOff.Origem_FvsUn
				End If
				Return _Origem_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_FvsUn() As AggregateParameter
			Get
				If _Aprovada_FvsUn_W Is Nothing Then
					_Aprovada_FvsUn_W = TearOff.Aprovada_FvsUn
				End If
				Return _Aprovada_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_FvsUn() As AggregateParameter
			Get
				If _UsrAprov_FvsUn_W Is Nothing Then
					_UsrAprov_FvsUn_W = TearOff.UsrAprov_FvsUn
				End If
				Return _UsrAprov_FvsUn_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_FvsUn() As AggregateParameter
			Get
				If _DataAprov_FvsUn_W Is Nothing Then
					_DataAprov_FvsUn_W = TearOff.DataAprov_FvsUn
				End If
				Return _DataAprov_FvsUn_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the aggregate parameters, Nothing until first read or after
		''' AggregateClauseReset.
		''' </summary>
		Private _Empresa_FvsUn_W As AggregateParameter = Nothing
		Private _Obra_FvsUn_W As AggregateParameter = Nothing
		Private _CodServico_FvsUn_W As AggregateParameter = Nothing
		Private _NumContServ_FvsUn_W As AggregateParameter = Nothing
		Private _Prod_FvsUn_W As AggregateParameter = Nothing
		Private _NumPer_FvsUn_W As AggregateParameter = Nothing
		Private _Anexos_FvsUn_W As AggregateParameter = Nothing
		Private _UsrAlt_FvsUn_W As AggregateParameter = Nothing
		Private _DataAlt_FvsUn_W As AggregateParameter = Nothing
		Private _Origem_FvsUn_W As AggregateParameter = Nothing
		Private _Aprovada_FvsUn_W As AggregateParameter = Nothing
		Private _UsrAprov_FvsUn_W As AggregateParameter = Nothing
		Private _DataAprov_FvsUn_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate parameter and then flushes them from the query, so the
		''' next property read registers afresh.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Empresa_FvsUn_W = Nothing
	_Obra_FvsUn_W = Nothing
	_CodServico_FvsUn_W = Nothing
	_NumContServ_FvsUn_W = Nothing
	_Prod_FvsUn_W = Nothing
	_NumPer_FvsUn_W = Nothing
	_Anexos_FvsUn_W = Nothing
	_UsrAlt_FvsUn_W = Nothing
	_DataAlt_FvsUn_W = Nothing
	_Origem_FvsUn_W = Nothing
	_Aprovada_FvsUn_W = Nothing
	_UsrAprov_FvsUn_W = Nothing
	_DataAprov_FvsUn_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
	
	''' <summary>
	''' One AggregateClause per entity, built on first access.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT. The column list and the placeholders come from the same
	''' parameter collection, so their order always matches. With the thirteen columns from
	''' CreateParameters this gives INSERT INTO [FVSUnidade] ([Empresa_FvsUn],...,[DataAprov_FvsUn])
	''' VALUES (?,...,?) with thirteen question marks.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strColumns As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The parameters must be appended before the loop, because the loop reads them to build
		' the column list.
		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' Each parameter name loses its @ and is bracketed, so @Obra_FvsUn becomes
			' [Obra_FvsUn], followed by a comma.
			strColumns.Append("[" & p.Name.Replace("@", "") & "],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. For example,
		' "[A],[B]," becomes "[A],[B]" and "?,?," becomes "?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' The UPDATE carries all thirteen parameters in CreateParameters order, and its text comes
	''' from the base GetSQLUpdate, which receives that same collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Only the six key parameters are appended, in the order Empresa, Obra, CodServico,
	''' NumContServ, Prod, NumPer. That differs from the alphabetical order returned by
	''' GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim strSQL As StringBuilder = New StringBuilder()

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_FvsUn)
		cmd.Parameters.Append(Parameters.Obra_FvsUn)
		cmd.Parameters.Append(Parameters.CodServico_FvsUn)
		cmd.Parameters.Append(Parameters.NumContServ_FvsUn)
		cmd.Parameters.Append(Parameters.Prod_FvsUn)
		cmd.Parameters.Append(Parameters.NumPer_FvsUn)

		' The text returned by CriaDeclaracaoParametros for these parameters is placed ahead of
		' the DELETE statement. The key condition then comes from GetWherePrimaryKey in the base
		' class.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros( cmd )

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Fixes the column order shared by the INSERT and UPDATE commands. Reordering these lines
	''' reorders the INSERT column list and the positional values together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_FvsUn)
		cmd.Parameters.Append(Parameters.Obra_FvsUn)
		cmd.Parameters.Append(Parameters.CodServico_FvsUn)
		cmd.Parameters.Append(Parameters.NumContServ_FvsUn)
		cmd.Parameters.Append(Parameters.Prod_FvsUn)
		cmd.Parameters.Append(Parameters.NumPer_FvsUn)
		cmd.Parameters.Append(Parameters.Anexos_FvsUn)
		cmd.Parameters.Append(Parameters.UsrAlt_FvsUn)
		cmd.Parameters.Append(Parameters.DataAlt_FvsUn)
		cmd.Parameters.Append(Parameters.Origem_FvsUn)
		cmd.Parameters.Append(Parameters.Aprovada_FvsUn)
		cmd.Parameters.Append(Parameters.UsrAprov_FvsUn)
		cmd.Parameters.Append(Parameters.DataAprov_FvsUn)

	End Sub

	''' <summary>
	''' The six key columns listed alphabetically. They are used by the base class; LoadByPrimaryKey
	''' and the by-key Delete take their arguments in this same alphabetical order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() { _
			ColumnNames.CodServico_FvsUn, _
			ColumnNames.Empresa_FvsUn, _
			ColumnNames.NumContServ_FvsUn, _
			ColumnNames.NumPer_FvsUn, _
			ColumnNames.Obra_FvsUn, _
			ColumnNames.Prod_FvsUn}
		
	End Function


#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter anew on every read, passing the @-prefixed name, the
	''' SQL type and a size. The size is 0 for fixed-width types and the declared length for VarChar
	''' columns: 5, 10, 8, 100 and 8.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters
		#Region "Parameters - Campos da Tabela FVSUnidade"

		public Shared ReadOnly Property Empresa_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_FvsUn", SqlDbType.SmallInt, 0)
			End Get
		End Property

		public Shared ReadOnly Property Obra_FvsUn() As Parameter
			Get
				' VarChar of length 5; the work key text must fit this size.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_FvsUn", SqlDbType.VarChar, 5)
			End Get
		End Property

		public Shared ReadOnly Property CodServico_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodServico_FvsUn", SqlDbType.VarChar, 10)
			End Get
		End Property

		public Shared ReadOnly Property NumContServ_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumContServ_FvsUn", SqlDbType.Int, 0)
			End Get
		End Property

		public Shared ReadOnly Property Prod_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_FvsUn", SqlDbType.Int, 0)
			End Get
		End Property

		public Shared ReadOnly Property NumPer_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPer_FvsUn", SqlDbType.Int, 0)
			End Get
		End Property

		public Shared ReadOnly Property Anexos_FvsUn() As Parameter
			Get
				' TinyInt maps to the Byte property Anexos_FvsUn, so values range from 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_FvsUn", SqlDbType.TinyInt, 0)
			End Get
		End Property

		public Shared ReadOnly Property UsrAlt_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_FvsUn", SqlDbType.VarChar, 8)
			End Get
		End Property

		public Shared ReadOnly Property DataAlt_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_FvsUn", SqlDbType.DateTime, 0)
			End Get
		End Property

		public Shared ReadOnly Property Origem_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Origem_FvsUn", SqlDbType.VarChar, 100)
			End Get
		End Property

		public Shared ReadOnly Property Aprovada_FvsUn() As Parameter
			Get
				' Bit pairs with the Boolean property Aprovada_FvsUn.
				Return UAUADODBUtil.CriaADODBAParameter("@Aprovada_FvsUn", SqlDbType.Bit, 0)
			End Get
		End Property

		public Shared ReadOnly Property UsrAprov_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAprov_FvsUn", SqlDbType.VarChar, 8)
			End Get
		End Property

		public Shared ReadOnly Property DataAprov_FvsUn() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAprov_FvsUn", SqlDbType.DateTime, 0)
			End Get
		End Property

		#End Region
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' ColumnNames is marked not COM-visible, so this COM class relays each of its constants
	''' through an instance property. ColumnNamesCOM hands out one cached instance of it.
	''' </summary>
	<ComClass()> _
	Public class FVSUnidadeColumnNames

		#Region "Construtores"
		''' <summary>
		''' A public parameterless constructor, which COM creation of the class relies on.
		''' </summary>
		public Sub New()

		End Sub
		#End Region

		#Region "ColumnNames"
		
		public ReadOnly Property Empresa_FvsUn As String
			Get
				Return ColumnNames.Empresa_FvsUn
			End Get
		End Property

		public ReadOnly Property Obra_FvsUn As String
			Get
				Return ColumnNames.Obra_FvsUn
			End Get
		End Property

		public ReadOnly Property CodServico_FvsUn As String
			Get
				Return ColumnNames.CodServico_FvsUn
			End Get
		End Property

		public ReadOnly Property NumContServ_FvsUn As String
			Get
				Return ColumnNames.NumContServ_FvsUn
			End Get
		End Property

		public ReadOnly Property Prod_FvsUn As String
			Get
				Return ColumnNames.Prod_FvsUn
			End Get
		End Property

		public ReadOnly Property NumPer_FvsUn As String
			Get
				Return ColumnNames.NumPer_FvsUn
			End Get
		End Property

		public ReadOnly Property Anexos_FvsUn As String
			Get
				Return ColumnNames.Anexos_FvsUn
			End Get
		End Property

		public ReadOnly Property UsrAlt_FvsUn As String
			Get
				Return ColumnNames.UsrAlt_FvsUn
			End Get
		End Property

		public ReadOnly Property DataAlt_FvsUn As String
			Get
				Return ColumnNames.DataAlt_FvsUn
			End Get
		End Property

		public ReadOnly Property Origem_FvsUn As String
			Get
				Return ColumnNames.Origem_FvsUn
			End Get
		End Property

		public ReadOnly Property Aprovada_FvsUn As String
			Get
				Return ColumnNames.Aprovada_FvsUn
			End Get
		End Property

		public ReadOnly Property UsrAprov_FvsUn As String
			Get
				Return ColumnNames.UsrAprov_FvsUn
			End Get
		End Property

		public ReadOnly Property DataAprov_FvsUn As String
			Get
				Return ColumnNames.DataAprov_FvsUn
			End Get
		End Property


		#End Region

		End Class

	''' <summary>
	''' The literal column names used as WhereParameter and JoinCondition keys, in IsColumnNull
	''' checks and in GetPrimaryKeyFields. Each name also matches its Parameters name without the @.
	''' </summary>
	<ComVisible(False)> _
	Public class ColumnNames

		Public Const Empresa_FvsUn As String = "Empresa_FvsUn"
		Public Const Obra_FvsUn As String = "Obra_FvsUn"
		Public Const CodServico_FvsUn As String = "CodServico_FvsUn"
		Public Const NumContServ_FvsUn As String = "NumContServ_FvsUn"
		Public Const Prod_FvsUn As String = "Prod_FvsUn"
		Public Const NumPer_FvsUn As String = "NumPer_FvsUn"
		Public Const Anexos_FvsUn As String = "Anexos_FvsUn"
		Public Const UsrAlt_FvsUn As String = "UsrAlt_FvsUn"
		Public Const DataAlt_FvsUn As String = "DataAlt_FvsUn"
		Public Const Origem_FvsUn As String = "Origem_FvsUn"
		Public Const Aprovada_FvsUn As String = "Aprovada_FvsUn"
		Public Const UsrAprov_FvsUn As String = "UsrAprov_FvsUn"
		Public Const DataAprov_FvsUn As String = "DataAprov_FvsUn"

	End Class
#End Region	
	
#Region "Properties"
	''' <summary>
	''' Typed access to the current row. The getter passes this column's slot in fields and its name
	''' to the base GetField, then converts the result with GetShort; the setter writes through
	''' SetShort on the same field.
	''' </summary>
	Public Overridable Property Empresa_FvsUn As Short
		Get
			Return Me.GetShort(MyBase.GetField(fields.Empresa_FvsUn, "Empresa_FvsUn"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(MyBase.GetField(fields.Empresa_FvsUn, "Empresa_FvsUn"), Value)
		End Set
	End Property

	''' <summary>
	''' String columns read and write through GetString and SetString. Length limits come only from
	''' the VarChar sizes in Parameters.
	''' </summary>
	Public Overridable Property Obra_FvsUn As String
		Get
			Return Me.GetString(MyBase.GetField(fields.Obra_FvsUn, "Obra_FvsUn"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.Obra_FvsUn, "Obra_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property CodServico_FvsUn As String
		Get
			Return Me.GetString(MyBase.GetField(fields.CodServico_FvsUn, "CodServico_FvsUn"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.CodServico_FvsUn, "CodServico_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property NumContServ_FvsUn As Integer
		Get
			Return Me.GetInteger(MyBase.GetField(fields.NumContServ_FvsUn, "NumContServ_FvsUn"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(MyBase.GetField(fields.NumContServ_FvsUn, "NumContServ_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property Prod_FvsUn As Integer
		Get
			Return Me.GetInteger(MyBase.GetField(fields.Prod_FvsUn, "Prod_FvsUn"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(MyBase.GetField(fields.Prod_FvsUn, "Prod_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property NumPer_FvsUn As Integer
		Get
			Return Me.GetInteger(MyBase.GetField(fields.NumPer_FvsUn, "NumPer_FvsUn"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(MyBase.GetField(fields.NumPer_FvsUn, "NumPer_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_FvsUn As Byte
		Get
			Return Me.GetByte(MyBase.GetField(fields.Anexos_FvsUn, "Anexos_FvsUn"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(MyBase.GetField(fields.Anexos_FvsUn, "Anexos_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_FvsUn As String
		Get
			Return Me.GetString(MyBase.GetField(fields.UsrAlt_FvsUn, "UsrAlt_FvsUn"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.UsrAlt_FvsUn, "UsrAlt_FvsUn"), Value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime. A null column is reachable as null only
	''' through s_DataAlt_FvsUn.
	''' </summary>
	Public Overridable Property DataAlt_FvsUn As DateTime
		Get
			Return Me.GetDateTime(MyBase.GetField(fields.DataAlt_FvsUn, "DataAlt_FvsUn"))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(MyBase.GetField(fields.DataAlt_FvsUn, "DataAlt_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property Origem_FvsUn As String
		Get
			Return Me.GetString(MyBase.GetField(fields.Origem_FvsUn, "Origem_FvsUn"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.Origem_FvsUn, "Origem_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property Aprovada_FvsUn As Boolean
		Get
			Return Me.GetBoolean(MyBase.GetField(fields.Aprovada_FvsUn, "Aprovada_FvsUn"))
		End Get
		Set(ByVal Value As Boolean)
			Me.SetBoolean(MyBase.GetField(fields.Aprovada_FvsUn, "Aprovada_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property UsrAprov_FvsUn As String
		Get
			Return Me.GetString(MyBase.GetField(fields.UsrAprov_FvsUn, "UsrAprov_FvsUn"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.UsrAprov_FvsUn, "UsrAprov_FvsUn"), Value)
		End Set
	End Property

	Public Overridable Property DataAprov_FvsUn As DateTime
		Get
			Return Me.GetDateTime(MyBase.GetField(fields.DataAprov_FvsUn, "DataAprov_FvsUn"))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(MyBase.GetField(fields.DataAprov_FvsUn, "DataAprov_FvsUn"), Value)
		End Set
	End Property


	''' <summary>
	''' String view of the column. Null reads back as an empty string; an empty string written here
	''' sets the column null, and any other text is converted by SetShortAsString and stored through
	''' the typed property. For example, "" makes the column null and "12" stores 12.
	''' </summary>
	Public Overridable Property s_Empresa_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(fields.Empresa_FvsUn, "Empresa_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB's = operator treats Nothing as equal to an empty string, so assigning Nothing
			' also makes the column null.
			If String.Empty = value Then
				Me.SetColumnNull("Empresa_FvsUn")
				Exit Property
			Else
				' A non-empty value goes through the typed setter, so it lands in the same field
				' that Empresa_FvsUn reads.
				Me.Empresa_FvsUn = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, the only difference between this view and Obra_FvsUn is that an empty
	''' string means null.
	''' </summary>
	Public Overridable Property s_Obra_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Obra_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Obra_FvsUn, "Obra_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Obra_FvsUn")
				Exit Property
			Else
				Me.Obra_FvsUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodServico_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.CodServico_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.CodServico_FvsUn, "CodServico_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("CodServico_FvsUn")
				Exit Property
			Else
				Me.CodServico_FvsUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer key column. Writing "" nulls it in the row even though it is part of the primary
	''' key, and writing "7" stores 7.
	''' </summary>
	Public Overridable Property s_NumContServ_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.NumContServ_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.NumContServ_FvsUn, "NumContServ_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumContServ_FvsUn")
				Exit Property
			Else
				Me.NumContServ_FvsUn = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prod_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Prod_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Prod_FvsUn, "Prod_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Prod_FvsUn")
				Exit Property
			Else
				Me.Prod_FvsUn = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPer_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.NumPer_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.NumPer_FvsUn, "NumPer_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("NumPer_FvsUn")
				Exit Property
			Else
				Me.NumPer_FvsUn = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte conversion through SetByteAsString. The database type is TinyInt.
	''' </summary>
	Public Overridable Property s_Anexos_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(MyBase.GetField(fields.Anexos_FvsUn, "Anexos_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Anexos_FvsUn")
				Exit Property
			Else
				Me.Anexos_FvsUn = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.UsrAlt_FvsUn, "UsrAlt_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAlt_FvsUn")
				Exit Property
			Else
				Me.UsrAlt_FvsUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is parsed by SetDateTimeAsString and written through DataAlt_FvsUn. Reading a null
	''' date gives an empty string, not a default date.
	''' </summary>
	Public Overridable Property s_DataAlt_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_FvsUn, "DataAlt_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAlt_FvsUn")
				Exit Property
			Else
				Me.DataAlt_FvsUn = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Origem_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Origem_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Origem_FvsUn, "Origem_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Origem_FvsUn")
				Exit Property
			Else
				Me.Origem_FvsUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean text is turned into the Bit value by SetBooleanAsString; an empty string makes the
	''' column null.
	''' </summary>
	Public Overridable Property s_Aprovada_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.Aprovada_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetBooleanAsString(MyBase.GetField(fields.Aprovada_FvsUn, "Aprovada_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("Aprovada_FvsUn")
				Exit Property
			Else
				Me.Aprovada_FvsUn = Me.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.UsrAprov_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.UsrAprov_FvsUn, "UsrAprov_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("UsrAprov_FvsUn")
				Exit Property
			Else
				Me.UsrAprov_FvsUn = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same null-as-empty convention for the approval date; GetInfoData and AddNew also handle this
	''' column's null state explicitly.
	''' </summary>
	Public Overridable Property s_DataAprov_FvsUn As String 
		Get
			If Me.IsColumnNull(ColumnNames.DataAprov_FvsUn) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_FvsUn, "DataAprov_FvsUn"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull("DataAprov_FvsUn")
				Exit Property
			Else
				Me.DataAprov_FvsUn = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


#End Region	

#Region "Custom Properties"
#End Region

#Region "Methods"
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, and clamps
	''' out-of-range indexes. When RowCount is 0, any Index of 0 or more takes the first branch,
	''' whose loop from 0 to -2 does not run, so only Rewind happens.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' An index at or past RowCount steps RowCount - 1 times from the first row, which
		' ends on the last row. For example, RowCount 3 and Index 7 make two moves and
		' reach the last row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
			Exit Sub
		End If
		' Zero or negative indexes stop on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		' Index moves forward from the first row. For example, Index 2 with five rows makes two
		' moves and stops on the third row.
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next i
		Exit Sub
	End Sub
#End Region

#Region "Query Logic"
	''' <summary>
	''' Built on first read and handed to the base Query once through SetJoins. Later reads return
	''' the same proxy that the query already holds.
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

	Private _joins As JoinsProxy = Nothing
#End Region	

#Region "JoinsProxy"
	''' <summary>
	''' Looks up joins by alias and wraps each in a JoinClause.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' A new JoinClause is built on every lookup, so its cached conditions do not survive
		''' between lookups. TearOffJoinParameter avoids duplicates by checking the join's own
		''' JoinConditions, so conditions still stay unique. An unknown alias gives Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If (Me.Contains(JoinedAlias)) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region	

#Region "JoinClause"
	<ComVisible(False)> _
	Public Class JoinClause

#Region "JoinParameter TearOff's"
	''' <summary>
	''' Unlike the where and aggregate tear-offs, each getter first looks for a condition already
	''' stored under the column name. Repeated reads, including reads through separate JoinClause
	''' wrappers, therefore return the existing condition instead of adding another.
	''' </summary>
	<ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	

	Public ReadOnly Property Empresa_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Empresa_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				' The new condition is keyed by the plain column name, uses Equal, and names this
				' table, FVSUnidade, as its last argument. It is then stored in the join's
				' JoinConditions.
				jw = New JoinCondition(colName, Parameters.Empresa_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property Obra_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Obra_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.Obra_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property CodServico_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.CodServico_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.CodServico_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property NumContServ_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.NumContServ_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.NumContServ_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property Prod_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Prod_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.Prod_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property NumPer_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.NumPer_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.NumPer_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property Anexos_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Anexos_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.Anexos_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property UsrAlt_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.UsrAlt_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.UsrAlt_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property DataAlt_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.DataAlt_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.DataAlt_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property Origem_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Origem_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.Origem_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property Aprovada_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.Aprovada_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.Aprovada_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property UsrAprov_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.UsrAprov_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.UsrAprov_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property

	Public ReadOnly Property DataAprov_FvsUn() As JoinCondition
		Get
			Dim jw As JoinCondition
			Dim colName As String = ColumnNames.DataAprov_FvsUn
			If (Me._clause.JoinConditions.ContainsKey(colName)) Then
				jw = Me._clause.JoinConditions(colName)
			Else
				jw = New JoinCondition(colName, Parameters.DataAprov_FvsUn, "", WhereParameter.Operand.Equal, False, Nothing, "FVSUnidade")
				Me._clause.AddJoinCondition(jw)
			End If

			Return jw
		End Get
	End Property


		''' <summary>
		''' The join parameter whose JoinConditions dictionary the getters read and fill.
		''' </summary>
		Private _clause as JoinParameter
	End Class
	
	''' <summary>
	''' Created on first use over the wrapped join parameter and reused for this JoinClause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(_joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter
#End Region

		''' <summary>
		''' The wrapped join parameter is shared by the tear-off, the result-column methods and
		''' AddJoinCondition.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
				
		''' <summary>
		''' Caches the condition for this wrapper. The tear-off underneath still returns the stored
		''' condition if another wrapper created it first.
		''' </summary>
		Public ReadOnly Property Empresa_FvsUn() As JoinCondition
			Get
				If _Empresa_FvsUn_J Is Nothing Then
					_Empresa_FvsUn_J = TearOff.Empresa_FvsUn
				End If
				Return _Empresa_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property Obra_FvsUn() As JoinCondition
			Get
				If _Obra_FvsUn_J Is Nothing Then
					_Obra_FvsUn_J = TearOff.Obra_FvsUn
				End If
				Return _Obra_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property CodServico_FvsUn() As JoinCondition
			Get
				If _CodServico_FvsUn_J Is Nothing Then
					_CodServico_FvsUn_J = TearOff.CodServico_FvsUn
				End If
				Return _CodServico_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property NumContServ_FvsUn() As JoinCondition
			Get
				If _NumContServ_FvsUn_J Is Nothing Then
					_NumContServ_FvsUn_J = TearOff.NumContServ_FvsUn
				End If
				Return _NumContServ_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property Prod_FvsUn() As JoinCondition
			Get
				If _Prod_FvsUn_J Is Nothing Then
					_Prod_FvsUn_J = TearOff.Prod_FvsUn
				End If
				Return _Prod_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property NumPer_FvsUn() As JoinCondition
			Get
				If _NumPer_FvsUn_J Is Nothing Then
					_NumPer_FvsUn_J = TearOff.NumPer_FvsUn
				End If
				Return _NumPer_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property Anexos_FvsUn() As JoinCondition
			Get
				If _Anexos_FvsUn_J Is Nothing Then
					_Anexos_FvsUn_J = TearOff.Anexos_FvsUn
				End If
				Return _Anexos_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FvsUn() As JoinCondition
			Get
				If _UsrAlt_FvsUn_J Is Nothing Then
					_UsrAlt_FvsUn_J = TearOff.UsrAlt_FvsUn
				End If
				Return _UsrAlt_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_FvsUn() As JoinCondition
			Get
				If _DataAlt_FvsUn_J Is Nothing Then
					_DataAlt_FvsUn_J = TearOff.DataAlt_FvsUn
				End If
				Return _DataAlt_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property Origem_FvsUn() As JoinCondition
			Get
				If _Origem_FvsUn_J Is Nothing Then
					_Origem_FvsUn_J = TearOff.Origem_FvsUn
				End If
				Return _Origem_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property Aprovada_FvsUn() As JoinCondition
			Get
				If _Aprovada_FvsUn_J Is Nothing Then
					_Aprovada_FvsUn_J = TearOff.Aprovada_FvsUn
				End If
				Return _Aprovada_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_FvsUn() As JoinCondition
			Get
				If _UsrAprov_FvsUn_J Is Nothing Then
					_UsrAprov_FvsUn_J = TearOff.UsrAprov_FvsUn
				End If
				Return _UsrAprov_FvsUn_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_FvsUn() As JoinCondition
			Get
				If _DataAprov_FvsUn_J Is Nothing Then
					_DataAprov_FvsUn_J = TearOff.DataAprov_FvsUn
				End If
				Return _DataAprov_FvsUn_J
			End Get
		End Property

		''' <summary>
		''' Per-column condition caches for this wrapper only, cleared by ClearJoinConditions.
		''' </summary>
		Private _Empresa_FvsUn_J As JoinCondition = Nothing
		Private _Obra_FvsUn_J As JoinCondition = Nothing
		Private _CodServico_FvsUn_J As JoinCondition = Nothing
		Private _NumContServ_FvsUn_J As JoinCondition = Nothing
		Private _Prod_FvsUn_J As JoinCondition = Nothing
		Private _NumPer_FvsUn_J As JoinCondition = Nothing
		Private _Anexos_FvsUn_J As JoinCondition = Nothing
		Private _UsrAlt_FvsUn_J As JoinCondition = Nothing
		Private _DataAlt_FvsUn_J As JoinCondition = Nothing
		Private _Origem_FvsUn_J As JoinCondition = Nothing
		Private _Aprovada_FvsUn_J As JoinCondition = Nothing
		Private _UsrAprov_FvsUn_J As JoinCondition = Nothing
		Private _DataAprov_FvsUn_J As JoinCondition = Nothing

		''' <summary>
		''' Forwards the column name to the join parameter so the joined table's column is included
		''' in the results.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String )
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
		_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
	''' <summary>
	''' Empties the join's dictionary and this wrapper's caches together, so the next property read
	''' creates and stores a fresh condition. It is Protected, so only derived classes can call it.
	''' </summary>
	Protected Sub ClearJoinConditions()
		_joinparameter.JoinConditions.Clear()
		_Empresa_FvsUn_J = Nothing
		_Obra_FvsUn_J = Nothing
		_CodServico_FvsUn_J = Nothing
		_NumContServ_FvsUn_J = Nothing
		_Prod_FvsUn_J = Nothing
		_NumPer_FvsUn_J = Nothing
		_Anexos_FvsUn_J = Nothing
		_UsrAlt_FvsUn_J = Nothing
		_DataAlt_FvsUn_J = Nothing
		_Origem_FvsUn_J = Nothing
		_Aprovada_FvsUn_J = Nothing
		_UsrAprov_FvsUn_J = Nothing
		_DataAprov_FvsUn_J = Nothing
	End Sub
	
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		Dim myJoinConditionKey As String

		If FromJoinClause Is Nothing Then
			myJoinConditionKey = ColumnParameter.Name.Replace("@", "")
		Else
			myJoinConditionKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim myJoinCondition As JoinCondition
		If _joinparameter.JoinConditions.ContainsKey(myJoinConditionKey) Then
			myJoinCondition = _joinparameter.JoinConditions(myJoinConditionKey)
		Else
			' Unlike the tear-off conditions, the last argument here is Nothing instead of the
			' table name.
			myJoinCondition = New JoinCondition(myJoinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
			_joinparameter.AddJoinCondition(myJoinCondition)
		End If

		Return myJoinCondition
	End Function


		Private _joinparameter as JoinParameter
	End Class
#End Region	
	
#Region "Fields Methods"
	''' <summary>
	''' One MyFields per entity, passed slot by slot to GetField in every typed property.
	''' </summary>
	Private fields As MyFields = new MyFields()
	''' <summary>
	''' Holds one Field per column, with plain get and set properties and no logic of its own.
	''' </summary>
	Private class MyFields
		Public Property Empresa_FvsUn() As Field
			Get
				Return _Empresa_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Empresa_FvsUn = Value
			End Set
		End Property
		Private _Empresa_FvsUn As Field

		Public Property Obra_FvsUn() As Field
			Get
				Return _Obra_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Obra_FvsUn = Value
			End Set
		End Property
		Private _Obra_FvsUn As Field

		Public Property CodServico_FvsUn() As Field
			Get
				Return _CodServico_FvsUn
			End Get
			Set(ByVal Value As Field)
				_CodServico_FvsUn = Value
			End Set
		End Property
		Private _CodServico_FvsUn As Field

		Public Property NumContServ_FvsUn() As Field
			Get
				Return _NumContServ_FvsUn
			End Get
			Set(ByVal Value As Field)
				_NumContServ_FvsUn = Value
			End Set
		End Property
		Private _NumContServ_FvsUn As Field

		Public Property Prod_FvsUn() As Field
			Get
				Return _Prod_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Prod_FvsUn = Value
			End Set
		End Property
		Private _Prod_FvsUn As Field

		Public Property NumPer_FvsUn() As Field
			Get
				Return _NumPer_FvsUn
			End Get
			Set(ByVal Value As Field)
				_NumPer_FvsUn = Value
			End Set
		End Property
		Private _NumPer_FvsUn As Field

		Public Property Anexos_FvsUn() As Field
			Get
				Return _Anexos_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Anexos_FvsUn = Value
			End Set
		End Property
		Private _Anexos_FvsUn As Field

		Public Property UsrAlt_FvsUn() As Field
			Get
				Return _UsrAlt_FvsUn
			End Get
			Set(ByVal Value As Field)
				_UsrAlt_FvsUn = Value
			End Set
		End Property
		Private _UsrAlt_FvsUn As Field

		Public Property DataAlt_FvsUn() As Field
			Get
				Return _DataAlt_FvsUn
			End Get
			Set(ByVal Value As Field)
				_DataAlt_FvsUn = Value
			End Set
		End Property
		Private _DataAlt_FvsUn As Field

		Public Property Origem_FvsUn() As Field
			Get
				Return _Origem_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Origem_FvsUn = Value
			End Set
		End Property
		Private _Origem_FvsUn As Field

		Public Property Aprovada_FvsUn() As Field
			Get
				Return _Aprovada_FvsUn
			End Get
			Set(ByVal Value As Field)
				_Aprovada_FvsUn = Value
			End Set
		End Property
		Private _Aprovada_FvsUn As Field

		Public Property UsrAprov_FvsUn() As Field
			Get
				Return _UsrAprov_FvsUn
			End Get
			Set(ByVal Value As Field)
				_UsrAprov_FvsUn = Value
			End Set
		End Property
		Private _UsrAprov_FvsUn As Field

		Public Property DataAprov_FvsUn() As Field
			Get
				Return _DataAprov_FvsUn
			End Get
			Set(ByVal Value As Field)
				_DataAprov_FvsUn = Value
			End Set
		End Property
		Private _DataAprov_FvsUn As Field

	End Class
#End Region	
	''' <summary>
	''' The table name set here is the QuerySource used by every SQL statement built in this class
	''' and by the where-clause registration.
	''' </summary>
	Public Sub New() 
		MyBase.New()
		Me.QuerySource = "FVSUnidade"
	End Sub

	''' <summary>
	''' Only calls the base; the FVSUnidadeInfo overload below adds validation and the find-or-add
	''' logic.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row. The table name is not bracketed here, while LoadByPrimaryKey brackets it,
	''' and the parameter list passed is Nothing.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Arguments arrive in alphabetical key order, but the parameter list is filled in column
	''' order, and each value is paired with its Parameter object.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodServico_FvsUn As String, ByVal Empresa_FvsUn As Short, ByVal NumContServ_FvsUn As Integer, ByVal NumPer_FvsUn As Integer, ByVal Obra_FvsUn As String, ByVal Prod_FvsUn As Integer) As Boolean

		Dim parametros As ListDictionary = new ListDictionary()
		Dim sqlcmd As String = ""
	parametros.Add(Parameters.Empresa_FvsUn, Empresa_FvsUn)
	parametros.Add(Parameters.Obra_FvsUn, Obra_FvsUn)
	parametros.Add(Parameters.CodServico_FvsUn, CodServico_FvsUn)
	parametros.Add(Parameters.NumContServ_FvsUn, NumContServ_FvsUn)
	parametros.Add(Parameters.Prod_FvsUn, Prod_FvsUn)
	parametros.Add(Parameters.NumPer_FvsUn, NumPer_FvsUn)


		' The text returned for the six key parameters is placed ahead of the SELECT, in the same
		' way as the delete command.
		Dim sqlCriaParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' sqlcmd is still empty at this point, so this yields the parameter text followed by
		' SELECT * FROM [FVSUnidade] WHERE , and the next line appends the key condition.
		sqlcmd = sqlCriaParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sqlcmd

		sqlcmd &= GetWherePrimaryKey()

		' Returns whatever the base LoadFromSql reports after running the text with the six key
		' values.
		Return MyBase.LoadFromSql(sqlcmd, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

       ''' <summary>
       ''' Creates the COM column-name helper on first call and returns the same instance
       ''' afterwards.
       ''' </summary>
       Public Function ColumnNamesCOM() As FVSUnidadeColumnNames
           If tu Is Nothing Then
               tu = New FVSUnidadeColumnNames
           End If
           Return tu
       End Function

       Private tu As FVSUnidadeColumnNames

#Region "Funções Próprias"
    
#Region "Validações"

       ''' <summary>
       ''' The only check that Insert, Alter and the info AddNew run before changing data. The bare
       ''' Throw rethrows the exception with its original stack.
       ''' </summary>
       Private Sub ValidaDados(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)
           Try
               Me.ValidaDadosNotNull(objFVSUnidadeInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Receives the six key values before both Delete overloads. Its body is empty, so it throws
       ''' nothing and every key reaches the base Delete.
       ''' </summary>
       Private Sub ValidaDELETE(ByVal CodServico_FvsUn As String, ByVal Empresa_FvsUn As Short, ByVal NumContServ_FvsUn As Integer, ByVal NumPer_FvsUn As Integer, ByVal Obra_FvsUn As String, ByVal Prod_FvsUn As Integer)

       End Sub

       ''' <summary>
       ''' Gathers the names of the required fields that are missing into a comma-terminated list
       ''' and throws once with the whole list. For example, a missing Obra and a missing DataAlt
       ''' give "Obra_FvsUn,DataAlt_FvsUn,". The Short and Integer key fields are value types, so
       ''' they cannot be Nothing and are not checked.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)

           Dim Campo As String = ""
           Try

               If objFVSUnidadeInfo.Obra_FvsUn Is Nothing Then
                   Campo += "Obra_FvsUn,"
               End If
               If objFVSUnidadeInfo.CodServico_FvsUn Is Nothing Then
                   Campo += "CodServico_FvsUn,"
               End If
               If objFVSUnidadeInfo.UsrAlt_FvsUn Is Nothing Then
                   Campo += "UsrAlt_FvsUn,"
               End If
               ' DataAlt_FvsUn is a DateTime and can never be Nothing, so it counts as missing
               ' only when it equals the date that CDate produces from this text.
               If objFVSUnidadeInfo.DataAlt_FvsUn = CDate("#12:00:00 AM#") Then
                   Campo += "DataAlt_FvsUn,"
               End If

               ' An empty list means all four checks passed, and the method returns without
               ' throwing.
               If Campo <> "" Then
                   Throw New ExceptionValoresInvalidos("", Campo)
               End If

           Catch ex As Exception
               Throw
           End Try
       End Sub

#End Region

       ''' <summary>
       ''' Validates the info object, then chooses the row to write. When rows are loaded,
       ''' FindByPrimaryKey positions on the matching row and a new row is added only if none
       ''' matched. With no rows loaded, a row is always added. Every field is then copied onto the
       ''' current row, so the find must happen before the assignments.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)
           Try
               Me.ValidaDados(objFVSUnidadeInfo)
               ' Só podem haver registros únicos. Se já houver um registro, ele é atualizado ao invés de incluir um novo
               If MyBase.RowCount <> 0 Then
                   Me.FindByPrimaryKey(objFVSUnidadeInfo)
                   ' EOF after the find means no loaded row has this key.
                   If CType(Me.DefaultView, RecordsetClass).EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               ' The key fields are written even onto a found row. They hold the same values the
               ' find matched.
               Me.Empresa_FvsUn = objFVSUnidadeInfo.Empresa_FvsUn
               Me.Obra_FvsUn = objFVSUnidadeInfo.Obra_FvsUn
               Me.CodServico_FvsUn = objFVSUnidadeInfo.CodServico_FvsUn
               Me.NumContServ_FvsUn = objFVSUnidadeInfo.NumContServ_FvsUn
               Me.Prod_FvsUn = objFVSUnidadeInfo.Prod_FvsUn
               Me.NumPer_FvsUn = objFVSUnidadeInfo.NumPer_FvsUn
               ' The columns Anexos, Origem, UsrAprov and DataAprov carry their null state over
               ' from the info object. The remaining columns are copied as plain values.
               If objFVSUnidadeInfo.IsColumnNull(objFVSUnidadeInfo.ColumnNames().Anexos_FvsUn) Then
                   Me.SetColumnNull(objFVSUnidadeInfo.ColumnNames().Anexos_FvsUn)
               Else
                   Me.Anexos_FvsUn = objFVSUnidadeInfo.Anexos_FvsUn
               End If
               Me.UsrAlt_FvsUn = objFVSUnidadeInfo.UsrAlt_FvsUn
               Me.DataAlt_FvsUn = objFVSUnidadeInfo.DataAlt_FvsUn
               If objFVSUnidadeInfo.IsColumnNull(objFVSUnidadeInfo.ColumnNames().Origem_FvsUn) Then
                   Me.SetColumnNull(objFVSUnidadeInfo.ColumnNames().Origem_FvsUn)
               Else
                   Me.Origem_FvsUn = objFVSUnidadeInfo.Origem_FvsUn
               End If
               Me.Aprovada_FvsUn = objFVSUnidadeInfo.Aprovada_FvsUn
               If objFVSUnidadeInfo.IsColumnNull(objFVSUnidadeInfo.ColumnNames().UsrAprov_FvsUn) Then
                   Me.SetColumnNull(objFVSUnidadeInfo.ColumnNames().UsrAprov_FvsUn)
               Else
                   Me.UsrAprov_FvsUn = objFVSUnidadeInfo.UsrAprov_FvsUn
               End If
               If objFVSUnidadeInfo.IsColumnNull(objFVSUnidadeInfo.ColumnNames().DataAprov_FvsUn) Then
                   Me.SetColumnNull(objFVSUnidadeInfo.ColumnNames().DataAprov_FvsUn)
               Else
                   Me.DataAprov_FvsUn = objFVSUnidadeInfo.DataAprov_FvsUn
               End If

           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Validation runs first, so an info object that fails the checks never reaches the base
       ''' Insert.
       ''' </summary>
       Public Overloads Sub Insert(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)
           Try
               Me.ValidaDados(objFVSUnidadeInfo)
               MyBase.Insert(objFVSUnidadeInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Same validate-then-delegate order as Insert, applied to the base Alter.
       ''' </summary>
       Public Overloads Sub Alter(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)
           Try
               Me.ValidaDados(objFVSUnidadeInfo)
               MyBase.Alter(objFVSUnidadeInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Builds an info object holding only the six key values and passes it to the info overload.
       ''' The other fields keep their defaults, which only the key-based delete ignores.
       ''' </summary>
       Public Overloads Sub Delete(ByVal CodServico_FvsUn As String, ByVal Empresa_FvsUn As Short, ByVal NumContServ_FvsUn As Integer, ByVal NumPer_FvsUn As Integer, ByVal Obra_FvsUn As String, ByVal Prod_FvsUn As Integer)
           Try
               Me.ValidaDELETE(CodServico_FvsUn, Empresa_FvsUn, NumContServ_FvsUn, NumPer_FvsUn, Obra_FvsUn, Prod_FvsUn)
               Dim objFVSUnidadeInfo As New FVSUnidadeInfo()
               objFVSUnidadeInfo.Empresa_FvsUn = Empresa_FvsUn
               objFVSUnidadeInfo.Obra_FvsUn = Obra_FvsUn
               objFVSUnidadeInfo.CodServico_FvsUn = CodServico_FvsUn
               objFVSUnidadeInfo.NumContServ_FvsUn = NumContServ_FvsUn
               objFVSUnidadeInfo.Prod_FvsUn = Prod_FvsUn
               objFVSUnidadeInfo.NumPer_FvsUn = NumPer_FvsUn
               Me.Delete(objFVSUnidadeInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes through the base class and then keeps the loaded recordset in step. When rows are
       ''' loaded, it saves the cursor position and filter, finds the deleted key, removes that row
       ''' locally, accepts the change and restores the position and filter.
       ''' </summary>
       Public Overloads Sub Delete(ByVal objFVSUnidadeInfo As FVSUnidadeInfo)
           Dim dao As New FVSUnidade
           Try
               Me.ValidaDELETE(objFVSUnidadeInfo.CodServico_FvsUn, objFVSUnidadeInfo.Empresa_FvsUn, objFVSUnidadeInfo.NumContServ_FvsUn, objFVSUnidadeInfo.NumPer_FvsUn, objFVSUnidadeInfo.Obra_FvsUn, objFVSUnidadeInfo.Prod_FvsUn)
               MyBase.Delete(objFVSUnidadeInfo)
               If MyBase.RowCount <> 0 Then
                   MyBase.ArmazenarPosicaoEFiltro()
                   ' Only the key fields are copied, because FindByPrimaryKey needs nothing else.
                   Dim objFVSUnidade As New FVSUnidadeInfo
                   ' montagem da Pk
                   objFVSUnidade.Empresa_FvsUn = objFVSUnidadeInfo.Empresa_FvsUn
                   objFVSUnidade.Obra_FvsUn = objFVSUnidadeInfo.Obra_FvsUn
                   objFVSUnidade.CodServico_FvsUn = objFVSUnidadeInfo.CodServico_FvsUn
                   objFVSUnidade.NumContServ_FvsUn = objFVSUnidadeInfo.NumContServ_FvsUn
                   objFVSUnidade.Prod_FvsUn = objFVSUnidadeInfo.Prod_FvsUn
                   objFVSUnidade.NumPer_FvsUn = objFVSUnidadeInfo.NumPer_FvsUn
                   Me.FindByPrimaryKey(objFVSUnidade)
                   If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                       ' The row is removed from the recordset and the change is accepted for that
                       ' row only, which leaves the other pending changes untouched.
                       CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   ' Puts back the cursor position and filter saved before the find, so the caller
                   ' sees the same view as before the delete.
                   MyBase.RestaurarPosicaoFiltro()
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Copies the current row into a new FVSUnidadeInfo. For the four nullable columns, a null
       ''' column is simply not assigned, so the info keeps its own default for that field.
       ''' </summary>
       Public Function GetInfoData() As FVSUnidadeInfo

           Dim objFVSUnidadeInfo As New FVSUnidadeInfo

		' This is false when BOF or EOF is set, which means there is no current row. The
		' info is then returned with every field at its default.
		If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
			objFVSUnidadeInfo.Empresa_FvsUn = Me.Empresa_FvsUn
			objFVSUnidadeInfo.Obra_FvsUn = Me.Obra_FvsUn
			objFVSUnidadeInfo.CodServico_FvsUn = Me.CodServico_FvsUn
			objFVSUnidadeInfo.NumContServ_FvsUn = Me.NumContServ_FvsUn
			objFVSUnidadeInfo.Prod_FvsUn = Me.Prod_FvsUn
			objFVSUnidadeInfo.NumPer_FvsUn = Me.NumPer_FvsUn
			' IsColumnNull is checked first so that a null column is left unset on the info object
			' instead of being read through the typed getter.
			If Not MyBase.IsColumnNull(ColumnNames.Anexos_FvsUn) Then
				objFVSUnidadeInfo.Anexos_FvsUn = Me.Anexos_FvsUn
			End If
			objFVSUnidadeInfo.UsrAlt_FvsUn = Me.UsrAlt_FvsUn
			objFVSUnidadeInfo.DataAlt_FvsUn = Me.DataAlt_FvsUn
			If Not MyBase.IsColumnNull(ColumnNames.Origem_FvsUn) Then
				objFVSUnidadeInfo.Origem_FvsUn = Me.Origem_FvsUn
			End If
			objFVSUnidadeInfo.Aprovada_FvsUn = Me.Aprovada_FvsUn
			If Not MyBase.IsColumnNull(ColumnNames.UsrAprov_FvsUn) Then
				objFVSUnidadeInfo.UsrAprov_FvsUn = Me.UsrAprov_FvsUn
			End If
			If Not MyBase.IsColumnNull(ColumnNames.DataAprov_FvsUn) Then
				objFVSUnidadeInfo.DataAprov_FvsUn = Me.DataAprov_FvsUn
			End If

		End If

		' Returns the info object whether or not a row was current; with no current row it holds
		' only defaults.
		Return objFVSUnidadeInfo

	End Function
 
#End Region

End Class

#End If
