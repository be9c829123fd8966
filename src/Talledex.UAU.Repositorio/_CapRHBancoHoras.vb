' Typed data-access entity for the CapRHBancoHoras table, built on SqlClientEntity: the
' constructor sets the table name as QuerySource, and every load, insert, update and delete
' command built here targets that table. Callers filter through Where, summarise through Aggregate
' and link other tables through Joins. Each of these lazily creates one clause object per entity,
' and the clause's column properties register a parameter with the shared Query. Typed and s_
' string properties read and write the current row's twelve columns, and the s_ forms map an empty
' string to a null column. The Info-based methods validate a CapRHBancoHorasInfo, delegate to the
' base class and keep the locally loaded rows in step, while GetInfoData copies the current row
' back out into an Info object.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract entity base whose two-column key is NumCapRh_CapRhBH followed by NumSeq_CapRhBH.
''' GetPrimaryKeyFields, LoadByPrimaryKey and GetDeleteCommand all keep that same order.
''' </summary>
MustInherit Public Class _CapRHBancoHoras
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Holds the WHERE conditions for one entity. Each column property hands back one cached
	''' WhereParameter, so reading Where.X several times registers the condition with the query only
	''' once.
	''' </summary>
	<ComVisible(false)> Public Class WhereClause

		''' <summary>
		''' The entity is kept so that tear-off properties can reach its Query and QuerySource when
		''' they register conditions.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created on first use and reused afterwards; it shares this clause and
		''' therefore the same entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	#Region "TearOff's class"

		''' <summary>
		''' Every read of a tear-off property builds a new equality WhereParameter and adds it to
		''' the entity's Query, unlike the cached properties on WhereClause. Reading NumSeq_CapRhBH
		''' twice here therefore yields two separate conditions on that column, which is how one
		''' column gets more than one test.
		''' </summary>
		<ComVisible(false)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumSeq_CapRhBH() as WhereParameter
				Get
					' The condition pairs the column-name constant with the parameter from
					' Parameters for the same column, and its operand starts as Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSeq_CapRhBH, Parameters.NumSeq_CapRhBH, WhereParameter.Operand.Equal)
					' Registration passes QuerySource, the table name set in the entity
					' constructor, so the condition is attached to the CapRHBancoHoras source.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRh_CapRhBH() as WhereParameter
				Get
					' This is the same pattern applied to NumCapRh_CapRhBH, the first of the two
					' key columns.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRh_CapRhBH, Parameters.NumCapRh_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_CapRhBH() as WhereParameter
				Get
					' The DataFolha_CapRhBH condition is paired with a DateTime parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_CapRhBH, Parameters.DataFolha_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBhs_CapRhBH() as WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumBhs_CapRhBH, Parameters.NumBhs_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLanc_CapRhBH() as WhereParameter
				Get
					' TipoLanc_CapRhBH uses a TinyInt parameter, matching the Byte type of the
					' entity's typed property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLanc_CapRhBH, Parameters.TipoLanc_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quantidade_CapRhBH() as WhereParameter
				Get
					' Quantidade_CapRhBH is the only column whose parameter is built with the ADO
					' adDouble type instead of a SqlDbType.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quantidade_CapRhBH, Parameters.Quantidade_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusBanco_CapRhBH() as WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusBanco_CapRhBH, Parameters.StatusBanco_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_CapRhBH() as WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_CapRhBH, Parameters.Anexos_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CapRhBH() as WhereParameter
				Get
					' UsrAlt_CapRhBH pairs with a VarChar parameter of size 8.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CapRhBH, Parameters.UsrAlt_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CapRhBH() as WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CapRhBH, Parameters.DataAlt_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HorasLanc_CapRhBH() as WhereParameter
				Get
					' HorasLanc_CapRhBH uses an Int parameter while MinutosLanc_CapRhBH below uses
					' TinyInt, in line with the Integer and Byte typed properties.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.HorasLanc_CapRhBH, Parameters.HorasLanc_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MinutosLanc_CapRhBH() as WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.MinutosLanc_CapRhBH, Parameters.MinutosLanc_CapRhBH, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This back-reference gives each tear-off property access to the clause's private
			''' _entity field.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
	#End Region	'TearOff's class

		''' <summary>
		''' The first read delegates to TearOff, which creates and registers the condition. Later
		''' reads return the cached object without registering again, until WhereClauseReset clears
		''' the cache.
		''' </summary>
		Public ReadOnly Property NumSeq_CapRhBH As WhereParameter
			Get
				If _NumSeq_CapRhBH_W Is Nothing Then
					_NumSeq_CapRhBH_W = TearOff.NumSeq_CapRhBH
				End If
				Return _NumSeq_CapRhBH_W
			End Get
		End Property

		''' <summary>
		''' Nothing means that no condition has been registered for this column through the cached
		''' property since the last reset.
		''' </summary>
		Dim _NumSeq_CapRhBH_W As WhereParameter = Nothing		

		''' <summary>
		''' This is the same cached pattern for the NumCapRh_CapRhBH key column.
		''' </summary>
		Public ReadOnly Property NumCapRh_CapRhBH As WhereParameter
			Get
				If _NumCapRh_CapRhBH_W Is Nothing Then
					_NumCapRh_CapRhBH_W = TearOff.NumCapRh_CapRhBH
				End If
				Return _NumCapRh_CapRhBH_W
			End Get
		End Property

		Dim _NumCapRh_CapRhBH_W As WhereParameter = Nothing		

		''' <summary>
		''' This is the cached DataFolha_CapRhBH condition, registered on first read only.
		''' </summary>
		Public ReadOnly Property DataFolha_CapRhBH As WhereParameter
			Get
				If _DataFolha_CapRhBH_W Is Nothing Then
					_DataFolha_CapRhBH_W = TearOff.DataFolha_CapRhBH
				End If
				Return _DataFolha_CapRhBH_W
			End Get
		End Property

		Dim _DataFolha_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property NumBhs_CapRhBH As WhereParameter
			Get
				If _NumBhs_CapRhBH_W Is Nothing Then
					_NumBhs_CapRhBH_W = TearOff.NumBhs_CapRhBH
				End If
				Return _NumBhs_CapRhBH_W
			End Get
		End Property

		Dim _NumBhs_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property TipoLanc_CapRhBH As WhereParameter
			Get
				If _TipoLanc_CapRhBH_W Is Nothing Then
					_TipoLanc_CapRhBH_W = TearOff.TipoLanc_CapRhBH
				End If
				Return _TipoLanc_CapRhBH_W
			End Get
		End Property

		Dim _TipoLanc_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property Quantidade_CapRhBH As WhereParameter
			Get
				If _Quantidade_CapRhBH_W Is Nothing Then
					_Quantidade_CapRhBH_W = TearOff.Quantidade_CapRhBH
				End If
				Return _Quantidade_CapRhBH_W
			End Get
		End Property

		Dim _Quantidade_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property StatusBanco_CapRhBH As WhereParameter
			Get
				If _StatusBanco_CapRhBH_W Is Nothing Then
					_StatusBanco_CapRhBH_W = TearOff.StatusBanco_CapRhBH
				End If
				Return _StatusBanco_CapRhBH_W
			End Get
		End Property

		Dim _StatusBanco_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property Anexos_CapRhBH As WhereParameter
			Get
				If _Anexos_CapRhBH_W Is Nothing Then
					_Anexos_CapRhBH_W = TearOff.Anexos_CapRhBH
				End If
				Return _Anexos_CapRhBH_W
			End Get
		End Property

		Dim _Anexos_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property UsrAlt_CapRhBH As WhereParameter
			Get
				If _UsrAlt_CapRhBH_W Is Nothing Then
					_UsrAlt_CapRhBH_W = TearOff.UsrAlt_CapRhBH
				End If
				Return _UsrAlt_CapRhBH_W
			End Get
		End Property

		Dim _UsrAlt_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property DataAlt_CapRhBH As WhereParameter
			Get
				If _DataAlt_CapRhBH_W Is Nothing Then
					_DataAlt_CapRhBH_W = TearOff.DataAlt_CapRhBH
				End If
				Return _DataAlt_CapRhBH_W
			End Get
		End Property

		Dim _DataAlt_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property HorasLanc_CapRhBH As WhereParameter
			Get
				If _HorasLanc_CapRhBH_W Is Nothing Then
					_HorasLanc_CapRhBH_W = TearOff.HorasLanc_CapRhBH
				End If
				Return _HorasLanc_CapRhBH_W
			End Get
		End Property

		Dim _HorasLanc_CapRhBH_W As WhereParameter = Nothing		

		Public ReadOnly Property MinutosLanc_CapRhBH As WhereParameter
			Get
				If _MinutosLanc_CapRhBH_W Is Nothing Then
					_MinutosLanc_CapRhBH_W = TearOff.MinutosLanc_CapRhBH
				End If
				Return _MinutosLanc_CapRhBH_W
			End Get
		End Property

		Dim _MinutosLanc_CapRhBH_W As WhereParameter = Nothing		

		''' <summary>
		''' Both halves are needed. Nulling the caches alone would leave the old conditions in the
		''' query. Flushing alone would leave the properties returning parameters that were flushed
		''' from the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumSeq_CapRhBH_W = Nothing
			_NumCapRh_CapRhBH_W = Nothing
			_DataFolha_CapRhBH_W = Nothing
			_NumBhs_CapRhBH_W = Nothing
			_TipoLanc_CapRhBH_W = Nothing
			_Quantidade_CapRhBH_W = Nothing
			_StatusBanco_CapRhBH_W = Nothing
			_Anexos_CapRhBH_W = Nothing
			_UsrAlt_CapRhBH_W = Nothing
			_DataAlt_CapRhBH_W = Nothing
			_HorasLanc_CapRhBH_W = Nothing
			_MinutosLanc_CapRhBH_W = Nothing
			' The flush runs after the caches are cleared, so the next read of any column property
			' registers a new condition.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Only one WhereClause exists per entity, created lazily, so its per-column caches persist
	''' across separate reads of Where.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' This field stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing		
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Builds the aggregate list with the same two-layer design as WhereClause. Tear-off reads
	''' always add a new AggregateParameter, while the cached properties add one per column until
	''' AggregateClauseReset.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' The tear-off is created once and reused, and it is bound to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each property builds an AggregateParameter from the column-name constant and the
		''' matching parameter, then appends it to the entity's Query.
		''' </summary>
		<ComVisible(false)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumSeq_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSeq_CapRhBH, Parameters.NumSeq_CapRhBH)
					' Unlike the where tear-off, no QuerySource is passed when the aggregate is
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumCapRh_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRh_CapRhBH, Parameters.NumCapRh_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataFolha_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_CapRhBH, Parameters.DataFolha_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumBhs_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumBhs_CapRhBH, Parameters.NumBhs_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoLanc_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLanc_CapRhBH, Parameters.TipoLanc_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Quantidade_CapRhBH() As AggregateParameter
				Get
					' Quantidade_CapRhBH aggregates are paired with the adDouble parameter, which
					' is built differently from the other columns' parameters.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quantidade_CapRhBH, Parameters.Quantidade_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property StatusBanco_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusBanco_CapRhBH, Parameters.StatusBanco_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_CapRhBH, Parameters.Anexos_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property UsrAlt_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CapRhBH, Parameters.UsrAlt_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataAlt_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CapRhBH, Parameters.DataAlt_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HorasLanc_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HorasLanc_CapRhBH, Parameters.HorasLanc_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property MinutosLanc_CapRhBH() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MinutosLanc_CapRhBH, Parameters.MinutosLanc_CapRhBH)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This back-reference lets tear-off properties reach the clause's private _entity
			''' field.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	' AggregateParameter TearOff's

		''' <summary>
		''' The first read registers the aggregate through TearOff, and later reads return the
		''' cached object without adding another entry.
		''' </summary>
		Public ReadOnly Property NumSeq_CapRhBH As AggregateParameter
			Get
				If _NumSeq_CapRhBH_W Is Nothing Then
					_NumSeq_CapRhBH_W = TearOff.NumSeq_CapRhBH
				End If
				Return _NumSeq_CapRhBH_W
			End Get
		End Property

		''' <summary>
		''' Nothing means that no aggregate for this column has been added through the cached
		''' property since the last reset.
		''' </summary>
		Dim _NumSeq_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property NumCapRh_CapRhBH As AggregateParameter
			Get
				If _NumCapRh_CapRhBH_W Is Nothing Then
					_NumCapRh_CapRhBH_W = TearOff.NumCapRh_CapRhBH
				End If
				Return _NumCapRh_CapRhBH_W
			End Get
		End Property

		Dim _NumCapRh_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property DataFolha_CapRhBH As AggregateParameter
			Get
				If _DataFolha_CapRhBH_W Is Nothing Then
					_DataFolha_CapRhBH_W = TearOff.DataFolha_CapRhBH
				End If
				Return _DataFolha_CapRhBH_W
			End Get
		End Property

		Dim _DataFolha_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property NumBhs_CapRhBH As AggregateParameter
			Get
				If _NumBhs_CapRhBH_W Is Nothing Then
					_NumBhs_CapRhBH_W = TearOff.NumBhs_CapRhBH
				End If
				Return _NumBhs_CapRhBH_W
			End Get
		End Property

		Dim _NumBhs_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property TipoLanc_CapRhBH As AggregateParameter
			Get
				If _TipoLanc_CapRhBH_W Is Nothing Then
					_TipoLanc_CapRhBH_W = TearOff.TipoLanc_CapRhBH
				End If
				Return _TipoLanc_CapRhBH_W
			End Get
		End Property

		Dim _TipoLanc_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property Quantidade_CapRhBH As AggregateParameter
			Get
				If _Quantidade_CapRhBH_W Is Nothing Then
					_Quantidade_CapRhBH_W = TearOff.Quantidade_CapRhBH
				End If
				Return _Quantidade_CapRhBH_W
			End Get
		End Property

		Dim _Quantidade_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property StatusBanco_CapRhBH As AggregateParameter
			Get
				If _StatusBanco_CapRhBH_W Is Nothing Then
					_StatusBanco_CapRhBH_W = TearOff.StatusBanco_CapRhBH
				End If
				Return _StatusBanco_CapRhBH_W
			End Get
		End Property

		Dim _StatusBanco_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property Anexos_CapRhBH As AggregateParameter
			Get
				If _Anexos_CapRhBH_W Is Nothing Then
					_Anexos_CapRhBH_W = TearOff.Anexos_CapRhBH
				End If
				Return _Anexos_CapRhBH_W
			End Get
		End Property

		Dim _Anexos_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property UsrAlt_CapRhBH As AggregateParameter
			Get
				If _UsrAlt_CapRhBH_W Is Nothing Then
					_UsrAlt_CapRhBH_W = TearOff.UsrAlt_CapRhBH
				End If
				Return _UsrAlt_CapRhBH_W
			End Get
		End Property

		Dim _UsrAlt_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property DataAlt_CapRhBH As AggregateParameter
			Get
				If _DataAlt_CapRhBH_W Is Nothing Then
					_DataAlt_CapRhBH_W = TearOff.DataAlt_CapRhBH
				End If
				Return _DataAlt_CapRhBH_W
			End Get
		End Property

		Dim _DataAlt_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property HorasLanc_CapRhBH As AggregateParameter
			Get
				If _HorasLanc_CapRhBH_W Is Nothing Then
					_HorasLanc_CapRhBH_W = TearOff.HorasLanc_CapRhBH
				End If
				Return _HorasLanc_CapRhBH_W
			End Get
		End Property

		Dim _HorasLanc_CapRhBH_W As AggregateParameter = Nothing

		Public ReadOnly Property MinutosLanc_CapRhBH As AggregateParameter
			Get
				If _MinutosLanc_CapRhBH_W Is Nothing Then
					_MinutosLanc_CapRhBH_W = TearOff.MinutosLanc_CapRhBH
				End If
				Return _MinutosLanc_CapRhBH_W
			End Get
		End Property

		Dim _MinutosLanc_CapRhBH_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the twelve caches and then flushes the query's aggregate list. Doing only one of
		''' these would leave cached aggregates out of step with the query.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumSeq_CapRhBH_W = Nothing
			_NumCapRh_CapRhBH_W = Nothing
			_DataFolha_CapRhBH_W = Nothing
			_NumBhs_CapRhBH_W = Nothing
			_TipoLanc_CapRhBH_W = Nothing
			_Quantidade_CapRhBH_W = Nothing
			_StatusBanco_CapRhBH_W = Nothing
			_Anexos_CapRhBH_W = Nothing
			_UsrAlt_CapRhBH_W = Nothing
			_DataAlt_CapRhBH_W = Nothing
			_HorasLanc_CapRhBH_W = Nothing
			_MinutosLanc_CapRhBH_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause is created lazily per entity, so its caches survive between reads of
	''' Aggregate.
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

#Region "Fields Methods"	

	''' <summary>
	''' One holder per entity instance stores a Field slot for each column. Every typed property
	''' passes its slot to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' This field is created only when ColumnNamesCOM is first called.
	''' </summary>
	Private fw As CapRHBancoHorasColumnNames

	''' <summary>
	''' QuerySource must be set here because LoadAll, LoadByPrimaryKey, the three command builders
	''' and the where tear-offs all read it as the table name.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "CapRHBancoHoras"
	End Sub

	''' <summary>
	''' Overloads lets this parameterless form coexist with the Info-taking AddNew further down.
	''' That overload adds validation and a key lookup, whereas this one simply forwards to the base
	''' class.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row and column of the table, and the Boolean result comes directly from
	''' LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' The key values travel as parameters rather than in the SQL text. The list is ordered
	''' NumCapRh_CapRhBH and then NumSeq_CapRhBH, matching GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRh_CapRhBH As Integer, ByVal NumSeq_CapRhBH As Integer) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		listParameters.Add(_CapRHBancoHoras.Parameters.NumCapRh_CapRhBH,NumCapRh_CapRhBH )
		listParameters.Add(_CapRHBancoHoras.Parameters.NumSeq_CapRhBH,NumSeq_CapRhBH )

		' CriaDeclaracaoParametros turns the parameter list into text that is placed before the
		' SELECT. The SELECT is appended while wherePrimaryKey is still empty, so at this point
		' the text ends in "WHERE ".
		Dim wherePks As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		wherePks += "SELECT * FROM [" & Me.QuerySource &"] WHERE " & wherePrimaryKey
		
		' The key condition from GetWherePrimaryKey is joined on only in the LoadFromSql call,
		' giving the declarations, then "SELECT * FROM [CapRHBancoHoras] WHERE ", then the key
		' condition.
		wherePrimaryKey = Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(wherePks + wherePrimaryKey, listParameters)
	End Function

	''' <summary>
	''' Returns one lazily created COM-visible column-name object per entity, so repeated calls give
	''' back the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As CapRHBancoHorasColumnNames
		If fw Is Nothing Then
			fw = New CapRHBancoHorasColumnNames()
		End If
		Return fw
	End Function

	''' <summary>
	''' The typed properties act on the current row. GetField resolves the column from the Field
	''' slot and the name, and GetInteger and SetInteger convert the value.
	''' </summary>
	Public Overridable Property NumSeq_CapRhBH() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumSeq_CapRhBH, "NumSeq_CapRhBH"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumSeq_CapRhBH, "NumSeq_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property NumCapRh_CapRhBH() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRh_CapRhBH, "NumCapRh_CapRhBH"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRh_CapRhBH, "NumCapRh_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' DataFolha_CapRhBH is read and written as a DateTime through GetDateTime and SetDateTime.
	''' </summary>
	Public Overridable Property DataFolha_CapRhBH() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_CapRhBH, "DataFolha_CapRhBH"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_CapRhBH, "DataFolha_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property NumBhs_CapRhBH() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumBhs_CapRhBH, "NumBhs_CapRhBH"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumBhs_CapRhBH, "NumBhs_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' TipoLanc_CapRhBH is a Byte, the same as StatusBanco, Anexos and MinutosLanc, and matches
	''' their TinyInt parameters.
	''' </summary>
	Public Overridable Property TipoLanc_CapRhBH() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoLanc_CapRhBH, "TipoLanc_CapRhBH"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoLanc_CapRhBH, "TipoLanc_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' Quantidade_CapRhBH is a Double, matching the adDouble parameter used in commands and
	''' conditions.
	''' </summary>
	Public Overridable Property Quantidade_CapRhBH() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Quantidade_CapRhBH, "Quantidade_CapRhBH"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Quantidade_CapRhBH, "Quantidade_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property StatusBanco_CapRhBH() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.StatusBanco_CapRhBH, "StatusBanco_CapRhBH"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.StatusBanco_CapRhBH, "StatusBanco_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_CapRhBH() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_CapRhBH, "Anexos_CapRhBH"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_CapRhBH, "Anexos_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' UsrAlt_CapRhBH is the only String column, and its parameter is a VarChar of size 8.
	''' </summary>
	Public Overridable Property UsrAlt_CapRhBH() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CapRhBH, "UsrAlt_CapRhBH"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_CapRhBH, "UsrAlt_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_CapRhBH() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CapRhBH, "DataAlt_CapRhBH"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CapRhBH, "DataAlt_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' Hours are stored as an Integer while MinutosLanc_CapRhBH below is a Byte, so a minutes value
	''' above 255 cannot be held there.
	''' </summary>
	Public Overridable Property HorasLanc_CapRhBH() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.HorasLanc_CapRhBH, "HorasLanc_CapRhBH"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.HorasLanc_CapRhBH, "HorasLanc_CapRhBH"), Value)
		End Set
	End Property

	Public Overridable Property MinutosLanc_CapRhBH() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.MinutosLanc_CapRhBH, "MinutosLanc_CapRhBH"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.MinutosLanc_CapRhBH, "MinutosLanc_CapRhBH"), Value)
		End Set
	End Property

	''' <summary>
	''' These string wrappers serve text binding. A null column reads as String.Empty instead of
	''' passing through GetIntegerAsString.
	''' </summary>
	Public Overridable Property s_NumSeq_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("NumSeq_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSeq_CapRhBH, "NumSeq_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			' Writing String.Empty nulls the column. Any other text goes through
			' SetIntegerAsString and then the typed setter, so "42" is stored as the result of
			' SetIntegerAsString("42").
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumSeq_CapRhBH")
			Else
				Me.NumSeq_CapRhBH = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRh_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("NumCapRh_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRh_CapRhBH, "NumCapRh_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCapRh_CapRhBH")
			Else
				Me.NumCapRh_CapRhBH = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' This is the date form of the wrapper: a null column reads as empty, and a non-empty string
	''' is parsed with SetDateTimeAsString before the DateTime setter stores it.
	''' </summary>
	Public Overridable Property s_DataFolha_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("DataFolha_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_CapRhBH, "DataFolha_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataFolha_CapRhBH")
			Else
				Me.DataFolha_CapRhBH = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumBhs_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("NumBhs_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBhs_CapRhBH, "NumBhs_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumBhs_CapRhBH")
			Else
				Me.NumBhs_CapRhBH = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoLanc_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("TipoLanc_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoLanc_CapRhBH, "TipoLanc_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoLanc_CapRhBH")
			Else
				Me.TipoLanc_CapRhBH = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Quantidade_CapRhBH can be null in the row, which is why AddNew and GetInfoData test it
	''' before copying.
	''' </summary>
	Public Overridable Property s_Quantidade_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("Quantidade_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Quantidade_CapRhBH, "Quantidade_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Quantidade_CapRhBH")
			Else
				Me.Quantidade_CapRhBH = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_StatusBanco_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("StatusBanco_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.StatusBanco_CapRhBH, "StatusBanco_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("StatusBanco_CapRhBH")
			Else
				Me.StatusBanco_CapRhBH = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Anexos_CapRhBH is the other column whose null state AddNew and GetInfoData carry across
	''' separately.
	''' </summary>
	Public Overridable Property s_Anexos_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("Anexos_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_CapRhBH, "Anexos_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Anexos_CapRhBH")
			Else
				Me.Anexos_CapRhBH = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("UsrAlt_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CapRhBH, "UsrAlt_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			' Because an empty string means null here, a blank user value cannot be stored through
			' this property and always becomes a null column.
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrAlt_CapRhBH")
			Else
				Me.UsrAlt_CapRhBH = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("DataAlt_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CapRhBH, "DataAlt_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAlt_CapRhBH")
			Else
				Me.DataAlt_CapRhBH = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_HorasLanc_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("HorasLanc_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.HorasLanc_CapRhBH, "HorasLanc_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("HorasLanc_CapRhBH")
			Else
				Me.HorasLanc_CapRhBH = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Non-empty text is parsed with SetByteAsString, so the minutes value must fit a Byte.
	''' </summary>
	Public Overridable Property s_MinutosLanc_CapRhBH() As String
		Get
			If MyBase.IsColumnNull("MinutosLanc_CapRhBH") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.MinutosLanc_CapRhBH, "MinutosLanc_CapRhBH"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("MinutosLanc_CapRhBH")
			Else
				Me.MinutosLanc_CapRhBH = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The constants equal the database column names. They serve as WhereParameter and
	''' JoinCondition column names, JoinConditions lookup keys and primary-key field names, so
	''' renaming one changes all of these together.
	''' </summary>
	<ComVisible(false)>Public Class ColumnNames		 
		Public Const NumSeq_CapRhBH as String = "NumSeq_CapRhBH" 
		Public Const NumCapRh_CapRhBH as String = "NumCapRh_CapRhBH" 
		Public Const DataFolha_CapRhBH as String = "DataFolha_CapRhBH" 
		Public Const NumBhs_CapRhBH as String = "NumBhs_CapRhBH" 
		Public Const TipoLanc_CapRhBH as String = "TipoLanc_CapRhBH" 
		Public Const Quantidade_CapRhBH as String = "Quantidade_CapRhBH" 
		Public Const StatusBanco_CapRhBH as String = "StatusBanco_CapRhBH" 
		Public Const Anexos_CapRhBH as String = "Anexos_CapRhBH" 
		Public Const UsrAlt_CapRhBH as String = "UsrAlt_CapRhBH" 
		Public Const DataAlt_CapRhBH as String = "DataAlt_CapRhBH" 
		Public Const HorasLanc_CapRhBH as String = "HorasLanc_CapRhBH" 
		Public Const MinutosLanc_CapRhBH as String = "MinutosLanc_CapRhBH" 
		
	End Class
	
	''' <summary>
	''' ColumnNames is ComVisible(false) and holds only constants, so this ComClass repeats the same
	''' names as instance properties for COM callers; ColumnNamesCOM hands out an instance.
	''' </summary>
	<ComClass()> Public Class CapRHBancoHorasColumnNames
					 
		Public ReadOnly Property NumSeq_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.NumSeq_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property NumCapRh_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.NumCapRh_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property DataFolha_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.DataFolha_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property NumBhs_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.NumBhs_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property TipoLanc_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.TipoLanc_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property Quantidade_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.Quantidade_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property StatusBanco_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.StatusBanco_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property Anexos_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.Anexos_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property UsrAlt_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.UsrAlt_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property DataAlt_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.DataAlt_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property HorasLanc_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.HorasLanc_CapRhBH
			End Get
		End Property
					 
		Public ReadOnly Property MinutosLanc_CapRhBH() As String
			Get
				Return _CapRHBancoHoras.ColumnNames.MinutosLanc_CapRhBH
			End Get
		End Property
		
	End Class
								
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, so each command or condition receives
	''' the result of its own call. Every name is the column name with an "@" prefix, which
	''' GetInsertCommand and AddJoinCondition strip back off.
	''' </summary>
	<ComVisible(false)>Public Class Parameters 
				
		Public Shared ReadOnly Property NumSeq_CapRhBH() As UAUADODB.Parameter
			Get
				' The key column parameters are Int with size 0, as are NumBhs_CapRhBH and
				' HorasLanc_CapRhBH.
				Return UAUADODBUtil.CriaADODBAParameter("@NumSeq_CapRhBH", SqlDbType.Int, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property NumCapRh_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRh_CapRhBH", SqlDbType.Int, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property DataFolha_CapRhBH() As UAUADODB.Parameter
			Get
				' Both date columns use DateTime parameters with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_CapRhBH", SqlDbType.DateTime, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property NumBhs_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBhs_CapRhBH", SqlDbType.Int, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property TipoLanc_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoLanc_CapRhBH", SqlDbType.TinyInt, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property Quantidade_CapRhBH() As UAUADODB.Parameter
			Get
				' This parameter is built with the ADO adDouble type and the two further arguments
				' 18 and 6, whereas every other column uses a SqlDbType.
				Return UAUADODBUtil.CriaADODBAParameter("@Quantidade_CapRhBH", DataTypeEnum.adDouble, 18 , 6 )
			End Get
		End Property
				
		Public Shared ReadOnly Property StatusBanco_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@StatusBanco_CapRhBH", SqlDbType.TinyInt, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property Anexos_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_CapRhBH", SqlDbType.TinyInt, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property UsrAlt_CapRhBH() As UAUADODB.Parameter
			Get
				' Size 8 here applies to the VarChar UsrAlt_CapRhBH parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRhBH", SqlDbType.VarChar, 8 )
			End Get
		End Property
				
		Public Shared ReadOnly Property DataAlt_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRhBH", SqlDbType.DateTime, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property HorasLanc_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@HorasLanc_CapRhBH", SqlDbType.Int, 0 )
			End Get
		End Property
				
		Public Shared ReadOnly Property MinutosLanc_CapRhBH() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MinutosLanc_CapRhBH", SqlDbType.TinyInt, 0 )
			End Get
		End Property
								
	End Class

	''' <summary>
	''' A plain get/set holder with one Field slot per column, used only through GetField in the
	''' typed properties.
	''' </summary>
	Private Class MyFields

		Private _NumSeq_CapRhBH As UAUADODB.Field
		Private _NumCapRh_CapRhBH As UAUADODB.Field
		Private _DataFolha_CapRhBH As UAUADODB.Field
		Private _NumBhs_CapRhBH As UAUADODB.Field
		Private _TipoLanc_CapRhBH As UAUADODB.Field
		Private _Quantidade_CapRhBH As UAUADODB.Field
		Private _StatusBanco_CapRhBH As UAUADODB.Field
		Private _Anexos_CapRhBH As UAUADODB.Field
		Private _UsrAlt_CapRhBH As UAUADODB.Field
		Private _DataAlt_CapRhBH As UAUADODB.Field
		Private _HorasLanc_CapRhBH As UAUADODB.Field
		Private _MinutosLanc_CapRhBH As UAUADODB.Field

		Public Property NumSeq_CapRhBH() As UAUADODB.Field
			Get
				Return _NumSeq_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumSeq_CapRhBH = Value
			End Set
		End Property

		Public Property NumCapRh_CapRhBH() As UAUADODB.Field
			Get
				Return _NumCapRh_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRh_CapRhBH = Value
			End Set
		End Property

		Public Property DataFolha_CapRhBH() As UAUADODB.Field
			Get
				Return _DataFolha_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFolha_CapRhBH = Value
			End Set
		End Property

		Public Property NumBhs_CapRhBH() As UAUADODB.Field
			Get
				Return _NumBhs_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumBhs_CapRhBH = Value
			End Set
		End Property

		Public Property TipoLanc_CapRhBH() As UAUADODB.Field
			Get
				Return _TipoLanc_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoLanc_CapRhBH = Value
			End Set
		End Property

		Public Property Quantidade_CapRhBH() As UAUADODB.Field
			Get
				Return _Quantidade_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Quantidade_CapRhBH = Value
			End Set
		End Property

		Public Property StatusBanco_CapRhBH() As UAUADODB.Field
			Get
				Return _StatusBanco_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusBanco_CapRhBH = Value
			End Set
		End Property

		Public Property Anexos_CapRhBH() As UAUADODB.Field
			Get
				Return _Anexos_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_CapRhBH = Value
			End Set
		End Property

		Public Property UsrAlt_CapRhBH() As UAUADODB.Field
			Get
				Return _UsrAlt_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_CapRhBH = Value
			End Set
		End Property

		Public Property DataAlt_CapRhBH() As UAUADODB.Field
			Get
				Return _DataAlt_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_CapRhBH = Value
			End Set
		End Property

		Public Property HorasLanc_CapRhBH() As UAUADODB.Field
			Get
				Return _HorasLanc_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_HorasLanc_CapRhBH = Value
			End Set
		End Property

		Public Property MinutosLanc_CapRhBH() As UAUADODB.Field
			Get
				Return _MinutosLanc_CapRhBH
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MinutosLanc_CapRhBH = Value
			End Set
		End Property

	End Class
#End Region	

#Region "Join Clause"

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. It exposes this table's columns as join
	''' conditions and forwards result-column requests to that parameter.
	''' </summary>
	<ComVisible(false)> Public Class JoinClause

	#Region "TearOff's class"

		''' <summary>
		''' Join conditions are keyed by column name in JoinConditions, so a tear-off read reuses an
		''' existing condition. Each read of a where tear-off, by contrast, adds a new one.
		''' </summary>
		<ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumSeq_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					' The lookup key is the bare column name. Conditions that AddJoinCondition
					' creates with a joined alias use a bracketed key such as
					' [alias].[NumSeq_CapRhBH] and are not matched here.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.NumSeq_CapRhBH),JoinCondition)
					Else
						' A new condition is an equality on the column with the CapRHBancoHoras
						' table name as its last argument, and it is added to the owning
						' JoinParameter.
						where = New JoinCondition(ColumnNames.NumSeq_CapRhBH, Parameters.NumSeq_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumCapRh_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRh_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.NumCapRh_CapRhBH),JoinCondition)
					Else
						' The same lookup-or-create applies to the NumCapRh_CapRhBH key column.
						where = New JoinCondition(ColumnNames.NumCapRh_CapRhBH, Parameters.NumCapRh_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataFolha_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.DataFolha_CapRhBH),JoinCondition)
					Else
						' DataFolha_CapRhBH joins use the DateTime parameter.
						where = New JoinCondition(ColumnNames.DataFolha_CapRhBH, Parameters.DataFolha_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumBhs_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumBhs_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.NumBhs_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.NumBhs_CapRhBH, Parameters.NumBhs_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property TipoLanc_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoLanc_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.TipoLanc_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.TipoLanc_CapRhBH, Parameters.TipoLanc_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Quantidade_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.Quantidade_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.Quantidade_CapRhBH),JoinCondition)
					Else
						' A Quantidade_CapRhBH join carries the adDouble parameter.
						where = New JoinCondition(ColumnNames.Quantidade_CapRhBH, Parameters.Quantidade_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property StatusBanco_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.StatusBanco_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.StatusBanco_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.StatusBanco_CapRhBH, Parameters.StatusBanco_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property Anexos_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.Anexos_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.Anexos_CapRhBH, Parameters.Anexos_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property UsrAlt_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.UsrAlt_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_CapRhBH, Parameters.UsrAlt_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataAlt_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.DataAlt_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.DataAlt_CapRhBH, Parameters.DataAlt_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property HorasLanc_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.HorasLanc_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.HorasLanc_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.HorasLanc_CapRhBH, Parameters.HorasLanc_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property
	
			Public ReadOnly Property MinutosLanc_CapRhBH() As JoinCondition
				Get
					Dim where As JoinCondition 
					If _clause.JoinConditions.ContainsKey(ColumnNames.MinutosLanc_CapRhBH) Then
						where = CType(Me._clause.JoinConditions(ColumnNames.MinutosLanc_CapRhBH),JoinCondition)
					Else
						where = New JoinCondition(ColumnNames.MinutosLanc_CapRhBH, Parameters.MinutosLanc_CapRhBH,"",WhereParameter.Operand.Equal,False,nothing,"CapRHBancoHoras")
						Me._clause.AddJoinCondition(where)
					End If
				
					Return where
				End Get
			End Property

			''' <summary>
			''' Holds the JoinParameter itself rather than the JoinClause, so conditions land
			''' directly in its JoinConditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class
	#End Region	' TearOff's

		''' <summary>
		''' Every JoinClause built by JoinsProxy gets the stored JoinParameter for its alias.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		''' <summary>
		''' The tear-off is created once per JoinClause on the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
			
		''' <summary>
		''' The column name is handed to the JoinParameter as a result column taken from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)			
		End Sub

		''' <summary>
		''' Clears only the result-column list; the join conditions are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub		

		''' <summary>
		''' Clearing the cached _J fields together with the dictionary keeps the properties from
		''' returning conditions that are no longer in JoinConditions. This method is Protected, so
		''' only subclasses can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumSeq_CapRhBH_J = Nothing
			Me._NumCapRh_CapRhBH_J = Nothing
			Me._DataFolha_CapRhBH_J = Nothing
			Me._NumBhs_CapRhBH_J = Nothing
			Me._TipoLanc_CapRhBH_J = Nothing
			Me._Quantidade_CapRhBH_J = Nothing
			Me._StatusBanco_CapRhBH_J = Nothing
			Me._Anexos_CapRhBH_J = Nothing
			Me._UsrAlt_CapRhBH_J = Nothing
			Me._DataAlt_CapRhBH_J = Nothing
			Me._HorasLanc_CapRhBH_J = Nothing
			Me._MinutosLanc_CapRhBH_J = Nothing
		End Sub

		Public Overloads Function AddJoinCondition( _
				ByVal FromJoinClause As JoinClause _
				, ByVal ColumnParameter As UAUADODB.Parameter _
				, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
			) As JoinCondition
			
			Dim columnNameStr As string
			If (FromJoinClause Is Nothing) Then
				columnNameStr = ColumnParameter.Name.Replace("@","")
			Else
				columnNameStr = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			Dim condition As JoinCondition
			' An existing condition under that key is returned as it is, so the Operand argument
			' takes effect only when the condition is first created.
			If (Me._joinparameter.JoinConditions.ContainsKey(columnNameStr)) Then
				condition = CType(Me._joinparameter.JoinConditions(columnNameStr),JoinCondition)		
			Else
				' Unlike the tear-off conditions, this one is created with Nothing as its last
				' argument instead of the table name.
				condition = New JoinCondition(columnNameStr, ColumnParameter, "", Operand, false, Nothing, Nothing)		
				Me._joinparameter.AddJoinCondition(condition)
			End If
			
			Return condition
		End Function
		
		''' <summary>
		''' The first read fetches or creates the condition through TearOff, and later reads on this
		''' JoinClause return the cached object.
		''' </summary>
		Public ReadOnly Property NumSeq_CapRhBH() As JoinCondition
			Get
				If _NumSeq_CapRhBH_J Is Nothing Then
					_NumSeq_CapRhBH_J = TearOff.NumSeq_CapRhBH
				End If
				Return _NumSeq_CapRhBH_J
			End Get
		End Property
		''' <summary>
		''' This field is cleared by ClearJoinConditions along with the other eleven.
		''' </summary>
		Private _NumSeq_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property NumCapRh_CapRhBH() As JoinCondition
			Get
				If _NumCapRh_CapRhBH_J Is Nothing Then
					_NumCapRh_CapRhBH_J = TearOff.NumCapRh_CapRhBH
				End If
				Return _NumCapRh_CapRhBH_J
			End Get
		End Property
		Private _NumCapRh_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property DataFolha_CapRhBH() As JoinCondition
			Get
				If _DataFolha_CapRhBH_J Is Nothing Then
					_DataFolha_CapRhBH_J = TearOff.DataFolha_CapRhBH
				End If
				Return _DataFolha_CapRhBH_J
			End Get
		End Property
		Private _DataFolha_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property NumBhs_CapRhBH() As JoinCondition
			Get
				If _NumBhs_CapRhBH_J Is Nothing Then
					_NumBhs_CapRhBH_J = TearOff.NumBhs_CapRhBH
				End If
				Return _NumBhs_CapRhBH_J
			End Get
		End Property
		Private _NumBhs_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property TipoLanc_CapRhBH() As JoinCondition
			Get
				If _TipoLanc_CapRhBH_J Is Nothing Then
					_TipoLanc_CapRhBH_J = TearOff.TipoLanc_CapRhBH
				End If
				Return _TipoLanc_CapRhBH_J
			End Get
		End Property
		Private _TipoLanc_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property Quantidade_CapRhBH() As JoinCondition
			Get
				If _Quantidade_CapRhBH_J Is Nothing Then
					_Quantidade_CapRhBH_J = TearOff.Quantidade_CapRhBH
				End If
				Return _Quantidade_CapRhBH_J
			End Get
		End Property
		Private _Quantidade_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property StatusBanco_CapRhBH() As JoinCondition
			Get
				If _StatusBanco_CapRhBH_J Is Nothing Then
					_StatusBanco_CapRhBH_J = TearOff.StatusBanco_CapRhBH
				End If
				Return _StatusBanco_CapRhBH_J
			End Get
		End Property
		Private _StatusBanco_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property Anexos_CapRhBH() As JoinCondition
			Get
				If _Anexos_CapRhBH_J Is Nothing Then
					_Anexos_CapRhBH_J = TearOff.Anexos_CapRhBH
				End If
				Return _Anexos_CapRhBH_J
			End Get
		End Property
		Private _Anexos_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property UsrAlt_CapRhBH() As JoinCondition
			Get
				If _UsrAlt_CapRhBH_J Is Nothing Then
					_UsrAlt_CapRhBH_J = TearOff.UsrAlt_CapRhBH
				End If
				Return _UsrAlt_CapRhBH_J
			End Get
		End Property
		Private _UsrAlt_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property DataAlt_CapRhBH() As JoinCondition
			Get
				If _DataAlt_CapRhBH_J Is Nothing Then
					_DataAlt_CapRhBH_J = TearOff.DataAlt_CapRhBH
				End If
				Return _DataAlt_CapRhBH_J
			End Get
		End Property
		Private _DataAlt_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property HorasLanc_CapRhBH() As JoinCondition
			Get
				If _HorasLanc_CapRhBH_J Is Nothing Then
					_HorasLanc_CapRhBH_J = TearOff.HorasLanc_CapRhBH
				End If
				Return _HorasLanc_CapRhBH_J
			End Get
		End Property
		Private _HorasLanc_CapRhBH_J As JoinCondition = Nothing		
	
		Public ReadOnly Property MinutosLanc_CapRhBH() As JoinCondition
			Get
				If _MinutosLanc_CapRhBH_J Is Nothing Then
					_MinutosLanc_CapRhBH_J = TearOff.MinutosLanc_CapRhBH
				End If
				Return _MinutosLanc_CapRhBH_J
			End Get
		End Property
		Private _MinutosLanc_CapRhBH_J As JoinCondition = Nothing		
	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Indexing by alias returns a new JoinClause on every lookup, so its _J caches do not survive
	''' between indexer calls. Earlier conditions are still found, because the tear-off looks them
	''' up in JoinConditions.
	''' </summary>
	<ComVisible(false)>Public Class JoinsProxy
		Inherits ListJoinsParameter
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An unknown alias gives Nothing instead of an exception, so callers must check
				' the result before use.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' The proxy is created once and passed to Query.SetJoins on first access, and later reads
	''' return the same proxy without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(CType(_joins,ListJoinsParameter))
			End If	
		
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing	
#End Region	

#Region "Custom Methods"

	#Region "通用方法 - 仅供框架使用"

	''' <summary>
	''' Only the not-null check runs, and any exception it throws propagates unchanged to the
	''' caller.
	''' </summary>
	Private Sub ValidaDados (ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		Try
			Me.ValidaDadosNotNull(objCapRHBancoHorasInfo) 
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE (ByVal NumCapRh_CapRhBH As Integer, ByVal NumSeq_CapRhBH As Integer )
	End Sub

	''' <summary>
	''' Collects the names of unset required columns into one comma-terminated list and throws
	''' ExceptionValoresInvalidos once. For example, missing UsrAlt and DataAlt give
	''' "UsrAlt_CapRhBH,DataAlt_CapRhBH,". The dates count as unset when they compare equal to the
	''' literal "#12:00:00 AM#", and the user counts as unset when it is Nothing.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		Dim strColumsNotNull As String = ""
		Try
			If objCapRHBancoHorasInfo.DataFolha_CapRhBH = "#12:00:00 AM#" Then
				strColumsNotNull = strColumsNotNull & "DataFolha_CapRhBH,"
			End If
			If objCapRHBancoHorasInfo.UsrAlt_CapRhBH Is Nothing Then
				strColumsNotNull = strColumsNotNull & "UsrAlt_CapRhBH,"
			End If
			If objCapRHBancoHorasInfo.DataAlt_CapRhBH = "#12:00:00 AM#" Then
				strColumsNotNull = strColumsNotNull & "DataAlt_CapRhBH,"
			End If
	
			If Not strColumsNotNull = "" Then
				Throw New ExceptionValoresInvalidos("", strColumsNotNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#Region "作废函数"

	''' <summary>
	''' 添加一条新记录,事实上AddNew有框架有提供过
	''' 但是，该方法不会检查是否主键存在重复数据
	''' <remarks>作废此函数。此函数仅作保留。</remarks>
	''' </summary>
	 Public Overloads Sub AddNew(ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		' Reuses a loaded row with the same key instead of adding a duplicate. When rows exist and
		' FindByPrimaryKey leaves the view off EOF, the found row becomes current and is
		' overwritten below; otherwise a new row is added.
		Try
			Me.ValidaDados(objCapRHBancoHorasInfo) 
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objCapRHBancoHorasInfo)	
				If Me.DefaultView.EOF Then
					MyBase.AddNew()		
				End If
			Else
				MyBase.AddNew()	
			End If	
			' All twelve columns are written to the current row, including the two key columns, so
			' a reused row is fully replaced by the Info values.
			Me.NumSeq_CapRhBH = objCapRHBancoHorasInfo.NumSeq_CapRhBH
			Me.NumCapRh_CapRhBH = objCapRHBancoHorasInfo.NumCapRh_CapRhBH
			Me.DataFolha_CapRhBH = objCapRHBancoHorasInfo.DataFolha_CapRhBH
			Me.NumBhs_CapRhBH = objCapRHBancoHorasInfo.NumBhs_CapRhBH
			Me.TipoLanc_CapRhBH = objCapRHBancoHorasInfo.TipoLanc_CapRhBH
			' Quantidade and Anexos are the only columns whose null state is carried across; the
			' other ten columns are assigned directly.
			If objCapRHBancoHorasInfo.IsColumnNull(objCapRHBancoHorasInfo.ColumnNames().Quantidade_CapRhBH) then
				MyBase.SetColumnNull(objCapRHBancoHorasInfo.ColumnNames().Quantidade_CapRhBH) 
			Else
				Me.Quantidade_CapRhBH = objCapRHBancoHorasInfo.Quantidade_CapRhBH
			End If
			Me.StatusBanco_CapRhBH = objCapRHBancoHorasInfo.StatusBanco_CapRhBH
			If objCapRHBancoHorasInfo.IsColumnNull(objCapRHBancoHorasInfo.ColumnNames().Anexos_CapRhBH) then
				MyBase.SetColumnNull(objCapRHBancoHorasInfo.ColumnNames().Anexos_CapRhBH) 
			Else
				Me.Anexos_CapRhBH = objCapRHBancoHorasInfo.Anexos_CapRhBH
			End If
			Me.UsrAlt_CapRhBH = objCapRHBancoHorasInfo.UsrAlt_CapRhBH
			Me.DataAlt_CapRhBH = objCapRHBancoHorasInfo.DataAlt_CapRhBH
			Me.HorasLanc_CapRhBH = objCapRHBancoHorasInfo.HorasLanc_CapRhBH
			Me.MinutosLanc_CapRhBH = objCapRHBancoHorasInfo.MinutosLanc_CapRhBH
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' 添加一条新记录。在添加一条新记录前，若已存在主键相同的记录，则不会插入数据。
	''' <remarks>作废此函数。此函数仅作保留。</remarks>
	''' </summary>
	Public Sub Insert(ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		' Validation runs before the base Insert, so an Info that is missing DataFolha, UsrAlt or
		' DataAlt never reaches it.
		Try
			Me.ValidaDados(objCapRHBancoHorasInfo) 
			MyBase.Insert(objCapRHBancoHorasInfo)   
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' 更新一条数据。
	''' <remarks>作废此函数。此函数仅作保留。</remarks>
	''' </summary> 	
	Public Sub Alter(ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		' Applies the same validation before the base Alter is given the Info.
		Try
			Me.ValidaDados(objCapRHBancoHorasInfo)
			MyBase.Alter(objCapRHBancoHorasInfo)    
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' 请尽量多使用带有Info的同名函数，该函数仅作保留
	''' <remarks>作废此函数。此函数仅作保留。</remarks>
	''' </summary>
	Public Sub Delete(ByVal NumCapRh_CapRhBH As Integer, ByVal NumSeq_CapRhBH As Integer) 
		' The Info built here carries only the two key columns before it is passed to the Info
		' overload of Delete.
		Try
			Me.ValidaDELETE(NumCapRh_CapRhBH, NumSeq_CapRhBH) 
			Dim objCapRHBancoHorasInfo As New CapRHBancoHorasInfo
			objCapRHBancoHorasInfo.NumCapRh_CapRhBH = NumCapRh_CapRhBH
			objCapRHBancoHorasInfo.NumSeq_CapRhBH = NumSeq_CapRhBH
			Delete(objCapRHBancoHorasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' 删除一条数据。
	''' <remarks>删除数据前，无论是保存的存储过程还是Update的SQL代码，都应该主键为条件</remarks>	
	''' <remarks>作废此函数。此函数仅作保留。</remarks> 	
	''' </summary> 	
	Public Sub Delete(ByVal objCapRHBancoHorasInfo As CapRHBancoHorasInfo)
		Dim objCapRHBancoHoras As New CapRHBancoHoras()
		Try
			Me.ValidaDELETE(objCapRHBancoHorasInfo.NumCapRh_CapRhBH, objCapRHBancoHorasInfo.NumSeq_CapRhBH) 
			' After the base delete, the matching row is also removed from the locally loaded rows
			' so that they stay in step. This step is skipped when nothing is loaded.
			MyBase.Delete(objCapRHBancoHorasInfo) 	
			
			If MyBase.RowCount <> 0 Then
				' Position and filter are saved first because FindByPrimaryKey repositions the
				' view, and RestaurarPosicaoFiltro puts them back afterwards.
				MyBase.ArmazenarPosicaoEFiltro()	
				Dim objCapRHBancoHorasInfo_TEMP As New CapRHBancoHorasInfo 
				objCapRHBancoHorasInfo_TEMP.NumCapRh_CapRhBH = objCapRHBancoHorasInfo.NumCapRh_CapRhBH
				objCapRHBancoHorasInfo_TEMP.NumSeq_CapRhBH = objCapRHBancoHorasInfo.NumSeq_CapRhBH
				' The lookup uses a separate Info holding only the two key values taken from the
				' argument.
				MyBase.FindByPrimaryKey(objCapRHBancoHorasInfo_TEMP)
				If Not Me.DefaultView.EOF Then
					' Only the current row is deleted and accepted, so pending changes on other
					' loaded rows are left as they are.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)  
					Me.AcceptChanges(AffectEnum.adAffectCurrent)  
				End If
				MyBase.RestaurarPosicaoFiltro() 
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	#End Region

	''' <summary>
	''' 获得CapRHBancoHorasInfo数值
	''' </summary>
	''' <returns></returns>
	Public Function GetInfoData() As CapRHBancoHorasInfo
		Dim objCapRHBancoHorasInfo As New CapRHBancoHorasInfo
		' With no current row, EOF or BOF is true, so a blank info object is returned.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			objCapRHBancoHorasInfo.NumSeq_CapRhBH = Me.NumSeq_CapRhBH
			objCapRHBancoHorasInfo.NumCapRh_CapRhBH = Me.NumCapRh_CapRhBH
			objCapRHBancoHorasInfo.DataFolha_CapRhBH = Me.DataFolha_CapRhBH
			objCapRHBancoHorasInfo.NumBhs_CapRhBH = Me.NumBhs_CapRhBH
			objCapRHBancoHorasInfo.TipoLanc_CapRhBH = Me.TipoLanc_CapRhBH
			' Quantidade and Anexos are copied only when they are not null, so a null column
			' leaves the Info's own default value in place.
			If Not MyBase.IsColumnNull("Quantidade_CapRhBH") Then
				objCapRHBancoHorasInfo.Quantidade_CapRhBH = Me.Quantidade_CapRhBH
			End If
			objCapRHBancoHorasInfo.StatusBanco_CapRhBH = Me.StatusBanco_CapRhBH
			If Not MyBase.IsColumnNull("Anexos_CapRhBH") Then
				objCapRHBancoHorasInfo.Anexos_CapRhBH = Me.Anexos_CapRhBH
			End If
			objCapRHBancoHorasInfo.UsrAlt_CapRhBH = Me.UsrAlt_CapRhBH
			objCapRHBancoHorasInfo.DataAlt_CapRhBH = Me.DataAlt_CapRhBH
			objCapRHBancoHorasInfo.HorasLanc_CapRhBH = Me.HorasLanc_CapRhBH
			objCapRHBancoHorasInfo.MinutosLanc_CapRhBH = Me.MinutosLanc_CapRhBH
		End If
		Return objCapRHBancoHorasInfo
	End Function

	#End Region

#End Region	

#Region "Insert, Update, Delete Overrides"
	''' <summary>
	''' Used internally to get the corresponding Insert Command based
	''' on the type of database that we're running against.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' The column list and the placeholders both come from the parameters appended by
		' CreateParameters. The positional "?" placeholders therefore follow the append order.
		Dim cmd As UAUADODB.Command  = new UAUADODB.CommandClass()
		Dim sbFields As New StringBuilder
		Dim sbValues As New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		' Each parameter contributes "[Column]," to the field list and "?," to the values list,
		' using its name with the "@" removed.
		For Each param As UAUADODB.Parameter In cmd.Parameters
               sbFields.Append("[")
               sbFields.Append(param.Name.Replace("@", ""))
               sbFields.Append("],")
               sbValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. With the twelve
		' parameters the result is "INSERT INTO [CapRHBancoHoras]
		' ([NumSeq_CapRhBH],[NumCapRh_CapRhBH],…) VALUES (?,?,…)" with twelve placeholders.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Used internally to get the corresponding Update Command based
	''' on the type of database that we're running against.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The update uses the same twelve parameters in the same order as the insert, and
		' GetSQLUpdate builds the statement text from that collection.
		CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Used internally to get the corresponding Delete Command based
	''' on the type of database that we're running against.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sbWhere As New StringBuilder()
		Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the two key parameters are appended, in the NumCapRh then NumSeq order that
		' GetPrimaryKeyFields returns.
		cmd.Parameters.Append(Parameters.NumCapRh_CapRhBH)
		cmd.Parameters.Append(Parameters.NumSeq_CapRhBH)
		' Declarations generated from the command's parameters come first, and the DELETE with the
		' key condition from GetWherePrimaryKey is appended after them.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd

	End Function

	''' <summary>
	''' This append order fixes the column order of the INSERT and the parameter order seen by
	''' GetSQLUpdate, so any new column must be added here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumSeq_CapRhBH)
		cmd.Parameters.Append(Parameters.NumCapRh_CapRhBH)
		cmd.Parameters.Append(Parameters.DataFolha_CapRhBH)
		cmd.Parameters.Append(Parameters.NumBhs_CapRhBH)
		cmd.Parameters.Append(Parameters.TipoLanc_CapRhBH)
		cmd.Parameters.Append(Parameters.Quantidade_CapRhBH)
		cmd.Parameters.Append(Parameters.StatusBanco_CapRhBH)
		cmd.Parameters.Append(Parameters.Anexos_CapRhBH)
		cmd.Parameters.Append(Parameters.UsrAlt_CapRhBH)
		cmd.Parameters.Append(Parameters.DataAlt_CapRhBH)
		cmd.Parameters.Append(Parameters.HorasLanc_CapRhBH)
		cmd.Parameters.Append(Parameters.MinutosLanc_CapRhBH)

	End Sub	
#End Region	

	''' <summary>
	''' The key order is NumCapRh_CapRhBH then NumSeq_CapRhBH, the same order used when key
	''' parameters are appended for loads and deletes.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
		Return New String() {ColumnNames.NumCapRh_CapRhBH, ColumnNames.NumSeq_CapRhBH}
	End Function	

	''' <summary>
	''' 此函数就是传统ADO的Move函数，作用是把记录指针，从当前位置向后（正）移动count。
	''' 为了兼容.net，修改函数名称为MoveNext，其不仅效果与Move跟一致, 而且更直观，建议使用MoveNext以替代Item
	''' <remarks>建议使用MoveNext以替代本函数</remarks>
	''' </summary>
	Public Shadows Sub Item(ByVal Index As Integer)
		' An index at or past RowCount moves through every row and leaves the cursor on the
		' last row. For example, with 5 rows and Index 7, Rewind is followed by 4 MoveNext
		' calls.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With a RowCount of 0 or 1 this loop runs from 0 To -2 or 0 To -1 and makes no calls,
			' leaving the cursor where Rewind put it.
			For i As Integer = 0 To Me.RowCount-2
				Me.MoveNext()
			Next
			Exit Sub
		End If

		' Zero or a negative Index leaves the cursor on the first row. Any other Index makes that
		' many MoveNext calls after Rewind, so Index 2 lands on the third row.
		If Index <= 0 Then 
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub

End Class
