' Gives typed, row-by-row access to the VendaPlanejParametro table through an ADO-style recordset
' and builds the SQL used to read and change it. Query filters, aggregates and joins are
' registered on the entity's Query through nested clause objects, and each clause caches
' per-column parameters so that repeated reads reuse one entry. Insert, update and delete commands
' are assembled from the shared Parameters factory in a fixed column order, with the nine key
' columns first, and the key predicate text comes from GetWherePrimaryKey. The info-based AddNew,
' Insert and Alter check required columns before touching any data, while the two Delete overloads
' remove the row in the database first and then from the loaded rows. QuerySource is set in the
' constructor and names the table in every statement.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Encapsulates the 'VendaPlanejParametro' table
''' </summary>

Public MustInherit Class _VendaPlanejParametro
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Lazily builds equality filters for the query. Each column property returns the same
	''' WhereParameter until WhereClauseReset, so a column gets one filter entry however often
	''' it is read.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		''' <summary>
		''' The entity passed here is the one whose Query receives every filter. The nested tear-off
		''' reaches it through _clause._entity, which works because a nested class may read the
		''' private fields of its containing class.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The tear-off is created once and shared. Unlike the cached properties below, its
		''' members register a new filter on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off keeps no per-column state, so one instance serves every read. It is
				' built on first use and kept for as long as this clause exists, which is the life
				' of the entity.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property read creates a new equality WhereParameter and adds it to the entity's
		''' query at once. Reading the same property twice therefore adds two filters on that
		''' column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Only the back-reference is stored. Each property goes through it to the entity and
			''' its Query at the moment the property is read, so the tear-off never holds a stale
			''' query of its own.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_vpp() As WhereParameter
				Get
					' The WhereParameter pairs the column-name constant with a parameter newly
					' created by the Parameters factory, and it starts with the Equal operand. The
					' caller sets the value, and may change the operand, on the returned object
					' afterwards. Because the object is already in the query by then, those later
					' changes are what the query uses.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_vpp, Parameters.Num_vpp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so reading the property at all, even
					' just to inspect it, adds a filter. The filter is registered along with the
					' entity's QuerySource, which the constructor sets to the table name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vpp() As WhereParameter
				Get
					' The parameter behind this filter is created as SmallInt, which matches the
					' Int16 type of the typed Empresa_vpp property and of the Empresa_vpp
					' arguments of Delete and LoadByPrimaryKey.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vpp, Parameters.Empresa_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vpp() As WhereParameter
				Get
					' Obra_vpp is one of the two text key columns. Its parameter is a VarChar of
					' size 5, the same definition used for it in INSERT, UPDATE, DELETE and
					' LoadByPrimaryKey.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vpp, Parameters.Obra_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vpp() As WhereParameter
				Get
					' Mes_vpp is a key column held as DateTime. An Equal filter on it matches only
					' rows whose stored value equals the given date and time exactly, not just the
					' same month or day.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_vpp, Parameters.Mes_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_vpp, Parameters.Prod_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_vpp, Parameters.Contrato_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nven_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Nven_vpp, Parameters.Nven_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Plano_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Plano_vpp, Parameters.Plano_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVen_vpp() As WhereParameter
				Get
					' DataVen_vpp is the last of the nine key columns in parameter order. Like
					' Mes_vpp, an Equal filter here compares the full DateTime value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVen_vpp, Parameters.DataVen_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcela_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcela_vpp, Parameters.NumParcela_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_vpp() As WhereParameter
				Get
					' TipoPar_vpp is a required text column. Its parameter is a VarChar of size 3,
					' the smallest text size in this class.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPar_vpp, Parameters.TipoPar_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_vpp, Parameters.DataInicio_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataJuros_vpp, Parameters.DataJuros_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReaj_vpp, Parameters.DataReaj_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FixarData_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FixarData_vpp, Parameters.FixarData_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTipoParc_vpp() As WhereParameter
				Get
					' PorcTipoParc_vpp is a double column. An Equal filter matches only stored
					' values exactly equal to the one set, so a caller that wants a range changes
					' the operand on the returned parameter.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcTipoParc_vpp, Parameters.PorcTipoParc_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFreq_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFreq_vpp, Parameters.CodFreq_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PossuiReaj_vpp() As WhereParameter
				Get
					' PossuiReaj_vpp is a TinyInt column whose typed property is a Byte. The
					' filter value set on the returned parameter should fit that type.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PossuiReaj_vpp, Parameters.PossuiReaj_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcJuros_vpp, Parameters.PorcJuros_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortTipo_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AmortTipo_vpp, Parameters.AmortTipo_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIdx_vpp, Parameters.CodIdx_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtJurosComJuros_vpp, Parameters.DtJurosComJuros_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_vpp() As WhereParameter
				Get
					' DataSegJuros_vpp is one of the two columns that may hold null. In SQL an
					' equality test is never true for a null column, so an Equal filter here does
					' not select rows where it is null.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataSegJuros_vpp, Parameters.DataSegJuros_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_vpp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcSegJuros_vpp, Parameters.PorcSegJuros_vpp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor and never replaced, so every property of this tear-off
			''' writes into the same clause's entity.
			''' </summary>
			Private _clause as WhereClause
		End Class


		''' <summary>
		''' Only the first read registers a filter, and later reads return the same object.
		''' Changing its value or operand changes the one filter already in the query.
		''' </summary>
		Public ReadOnly Property Num_vpp() As WhereParameter 
			Get
				' Nothing here means no filter for this column has been registered through the
				' cached property since the last WhereClauseReset. The first read fills the field,
				' and the field is what makes later reads return the same registered object.
				If _Num_vpp_W Is Nothing Then
					' Going through TearOff keeps construction and registration in one place. The
					' cached property only decides whether that step runs.
					_Num_vpp_W = TearOff.Num_vpp
				End If
				Return _Num_vpp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vpp() As WhereParameter 
			Get
				If _Empresa_vpp_W Is Nothing Then
					_Empresa_vpp_W = TearOff.Empresa_vpp
				End If
				Return _Empresa_vpp_W
			End Get
		End Property

		Public ReadOnly Property Obra_vpp() As WhereParameter 
			Get
				If _Obra_vpp_W Is Nothing Then
					_Obra_vpp_W = TearOff.Obra_vpp
				End If
				Return _Obra_vpp_W
			End Get
		End Property

		Public ReadOnly Property Mes_vpp() As WhereParameter 
			Get
				If _Mes_vpp_W Is Nothing Then
					_Mes_vpp_W = TearOff.Mes_vpp
				End If
				Return _Mes_vpp_W
			End Get
		End Property

		Public ReadOnly Property Prod_vpp() As WhereParameter 
			Get
				If _Prod_vpp_W Is Nothing Then
					_Prod_vpp_W = TearOff.Prod_vpp
				End If
				Return _Prod_vpp_W
			End Get
		End Property

		Public ReadOnly Property Contrato_vpp() As WhereParameter 
			Get
				If _Contrato_vpp_W Is Nothing Then
					_Contrato_vpp_W = TearOff.Contrato_vpp
				End If
				Return _Contrato_vpp_W
			End Get
		End Property

		Public ReadOnly Property Nven_vpp() As WhereParameter 
			Get
				If _Nven_vpp_W Is Nothing Then
					_Nven_vpp_W = TearOff.Nven_vpp
				End If
				Return _Nven_vpp_W
			End Get
		End Property

		Public ReadOnly Property Plano_vpp() As WhereParameter 
			Get
				If _Plano_vpp_W Is Nothing Then
					_Plano_vpp_W = TearOff.Plano_vpp
				End If
				Return _Plano_vpp_W
			End Get
		End Property

		''' <summary>
		''' DataVen_vpp follows the same once-only rule as the other cached properties. A second
		''' condition on the same column needs the TearOff property, which registers a separate
		''' filter.
		''' </summary>
		Public ReadOnly Property DataVen_vpp() As WhereParameter 
			Get
				If _DataVen_vpp_W Is Nothing Then
					_DataVen_vpp_W = TearOff.DataVen_vpp
				End If
				Return _DataVen_vpp_W
			End Get
		End Property

		Public ReadOnly Property NumParcela_vpp() As WhereParameter 
			Get
				If _NumParcela_vpp_W Is Nothing Then
					_NumParcela_vpp_W = TearOff.NumParcela_vpp
				End If
				Return _NumParcela_vpp_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_vpp() As WhereParameter 
			Get
				If _TipoPar_vpp_W Is Nothing Then
					_TipoPar_vpp_W = TearOff.TipoPar_vpp
				End If
				Return _TipoPar_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_vpp() As WhereParameter 
			Get
				If _DataInicio_vpp_W Is Nothing Then
					_DataInicio_vpp_W = TearOff.DataInicio_vpp
				End If
				Return _DataInicio_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_vpp() As WhereParameter 
			Get
				If _DataJuros_vpp_W Is Nothing Then
					_DataJuros_vpp_W = TearOff.DataJuros_vpp
				End If
				Return _DataJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_vpp() As WhereParameter 
			Get
				If _DataReaj_vpp_W Is Nothing Then
					_DataReaj_vpp_W = TearOff.DataReaj_vpp
				End If
				Return _DataReaj_vpp_W
			End Get
		End Property

		Public ReadOnly Property FixarData_vpp() As WhereParameter 
			Get
				If _FixarData_vpp_W Is Nothing Then
					_FixarData_vpp_W = TearOff.FixarData_vpp
				End If
				Return _FixarData_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcTipoParc_vpp() As WhereParameter 
			Get
				If _PorcTipoParc_vpp_W Is Nothing Then
					_PorcTipoParc_vpp_W = TearOff.PorcTipoParc_vpp
				End If
				Return _PorcTipoParc_vpp_W
			End Get
		End Property

		Public ReadOnly Property CodFreq_vpp() As WhereParameter 
			Get
				If _CodFreq_vpp_W Is Nothing Then
					_CodFreq_vpp_W = TearOff.CodFreq_vpp
				End If
				Return _CodFreq_vpp_W
			End Get
		End Property

		Public ReadOnly Property PossuiReaj_vpp() As WhereParameter 
			Get
				If _PossuiReaj_vpp_W Is Nothing Then
					_PossuiReaj_vpp_W = TearOff.PossuiReaj_vpp
				End If
				Return _PossuiReaj_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_vpp() As WhereParameter 
			Get
				If _PorcJuros_vpp_W Is Nothing Then
					_PorcJuros_vpp_W = TearOff.PorcJuros_vpp
				End If
				Return _PorcJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property AmortTipo_vpp() As WhereParameter 
			Get
				If _AmortTipo_vpp_W Is Nothing Then
					_AmortTipo_vpp_W = TearOff.AmortTipo_vpp
				End If
				Return _AmortTipo_vpp_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_vpp() As WhereParameter 
			Get
				If _CodIdx_vpp_W Is Nothing Then
					_CodIdx_vpp_W = TearOff.CodIdx_vpp
				End If
				Return _CodIdx_vpp_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_vpp() As WhereParameter 
			Get
				If _DtJurosComJuros_vpp_W Is Nothing Then
					_DtJurosComJuros_vpp_W = TearOff.DtJurosComJuros_vpp
				End If
				Return _DtJurosComJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_vpp() As WhereParameter 
			Get
				If _DataSegJuros_vpp_W Is Nothing Then
					_DataSegJuros_vpp_W = TearOff.DataSegJuros_vpp
				End If
				Return _DataSegJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_vpp() As WhereParameter 
			Get
				If _PorcSegJuros_vpp_W Is Nothing Then
					_PorcSegJuros_vpp_W = TearOff.PorcSegJuros_vpp
				End If
				Return _PorcSegJuros_vpp_W
			End Get
		End Property


		''' <summary>
		''' Clears both the cached parameters and the query's filters, and both steps are
		''' needed. Flushing alone would leave the cache holding parameters that are no longer
		''' in the query, and the properties would not register them again.
		''' </summary>
		Public Sub WhereClauseReset()

		' All 24 cache fields are reset, so no column keeps a parameter from the previous query. A
		' column added to the class needs its own line here, or its cached property would keep
		' returning a parameter that the flush below has already removed.
		_Num_vpp_W = Nothing
		_Empresa_vpp_W = Nothing
		_Obra_vpp_W = Nothing
		_Mes_vpp_W = Nothing
		_Prod_vpp_W = Nothing
		_Contrato_vpp_W = Nothing
		_Nven_vpp_W = Nothing
		_Plano_vpp_W = Nothing
		_DataVen_vpp_W = Nothing
		_NumParcela_vpp_W = Nothing
		_TipoPar_vpp_W = Nothing
		_DataInicio_vpp_W = Nothing
		_DataJuros_vpp_W = Nothing
		_DataReaj_vpp_W = Nothing
		_FixarData_vpp_W = Nothing
		_PorcTipoParc_vpp_W = Nothing
		_CodFreq_vpp_W = Nothing
		_PossuiReaj_vpp_W = Nothing
		_PorcJuros_vpp_W = Nothing
		_AmortTipo_vpp_W = Nothing
		_CodIdx_vpp_W = Nothing
		_DtJurosComJuros_vpp_W = Nothing
		_DataSegJuros_vpp_W = Nothing
		_PorcSegJuros_vpp_W = Nothing
			' Filters added straight through TearOff are held by no field above. This flush is the
			' only step in the method that removes them.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' One cache field per column, named after it with a _W suffix. Nothing means no filter for
		''' that column is currently registered through the cached property.
		''' </summary>
		Private _Num_vpp_W As WhereParameter = Nothing
		Private _Empresa_vpp_W As WhereParameter = Nothing
		Private _Obra_vpp_W As WhereParameter = Nothing
		Private _Mes_vpp_W As WhereParameter = Nothing
		Private _Prod_vpp_W As WhereParameter = Nothing
		Private _Contrato_vpp_W As WhereParameter = Nothing
		Private _Nven_vpp_W As WhereParameter = Nothing
		Private _Plano_vpp_W As WhereParameter = Nothing
		Private _DataVen_vpp_W As WhereParameter = Nothing
		Private _NumParcela_vpp_W As WhereParameter = Nothing
		Private _TipoPar_vpp_W As WhereParameter = Nothing
		Private _DataInicio_vpp_W As WhereParameter = Nothing
		Private _DataJuros_vpp_W As WhereParameter = Nothing
		Private _DataReaj_vpp_W As WhereParameter = Nothing
		Private _FixarData_vpp_W As WhereParameter = Nothing
		Private _PorcTipoParc_vpp_W As WhereParameter = Nothing
		Private _CodFreq_vpp_W As WhereParameter = Nothing
		Private _PossuiReaj_vpp_W As WhereParameter = Nothing
		Private _PorcJuros_vpp_W As WhereParameter = Nothing
		Private _AmortTipo_vpp_W As WhereParameter = Nothing
		Private _CodIdx_vpp_W As WhereParameter = Nothing
		Private _DtJurosComJuros_vpp_W As WhereParameter = Nothing
		Private _DataSegJuros_vpp_W As WhereParameter = Nothing
		Private _PorcSegJuros_vpp_W As WhereParameter = Nothing

		''' <summary>
		''' Assigned only by the constructor. Every filter and the final flush go to this entity's
		''' Query.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created on first use and kept for the life of the entity, so filters accumulate until
	''' WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' The check on Nothing keeps one clause per entity, and with it one set of cached
			' parameters shared by every caller of Where.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	''' <summary>
	''' Stays Nothing until Where is first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing 
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Follows the WhereClause pattern for aggregates. The cached properties register one
	''' AggregateParameter per column until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		''' <summary>
		''' The entity passed here owns the Query that collects every aggregate. The tear-off
		''' reaches it through _clause._entity, as the where tear-off does.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Built once on first read, like the where tear-off, since it keeps no per-column
				' state of its own.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each read creates and registers a new AggregateParameter, so repeated reads add
		''' repeated aggregates for the same column.
		''' </summary>
		<ComVisible(False)>
		Public class TearOffAggregateParameter

			''' <summary>
			''' Only the back-reference is kept. The entity is looked up through it on each property
			''' read.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_vpp() As AggregateParameter
				Get
					' The AggregateParameter is built from the column-name constant and a fresh
					' parameter from the factory. Unlike WhereParameter, it takes no operand
					' argument here.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_vpp, Parameters.Num_vpp) 
					' Unlike AddWhereParemeter, AddAggregateParameter is called without the
					' QuerySource, so only the parameter itself is handed to the Query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vpp, Parameters.Empresa_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vpp, Parameters.Obra_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_vpp, Parameters.Mes_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_vpp, Parameters.Prod_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_vpp, Parameters.Contrato_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Nven_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nven_vpp, Parameters.Nven_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Plano_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Plano_vpp, Parameters.Plano_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVen_vpp() As AggregateParameter
				Get
					' An aggregate on DataVen_vpp is built like any other. The column's DateTime
					' type reaches the Query through the parameter, not through this property.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVen_vpp, Parameters.DataVen_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcela_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcela_vpp, Parameters.NumParcela_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPar_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPar_vpp, Parameters.TipoPar_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_vpp, Parameters.DataInicio_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataJuros_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataJuros_vpp, Parameters.DataJuros_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReaj_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReaj_vpp, Parameters.DataReaj_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FixarData_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FixarData_vpp, Parameters.FixarData_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcTipoParc_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcTipoParc_vpp, Parameters.PorcTipoParc_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFreq_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFreq_vpp, Parameters.CodFreq_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PossuiReaj_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PossuiReaj_vpp, Parameters.PossuiReaj_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcJuros_vpp() As AggregateParameter
				Get
					' PorcJuros_vpp is a double column. Its aggregate parameter carries the
					' adDouble definition with 18 and 6 from the factory.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcJuros_vpp, Parameters.PorcJuros_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AmortTipo_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AmortTipo_vpp, Parameters.AmortTipo_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIdx_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIdx_vpp, Parameters.CodIdx_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtJurosComJuros_vpp, Parameters.DtJurosComJuros_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataSegJuros_vpp, Parameters.DataSegJuros_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_vpp() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcSegJuros_vpp, Parameters.PorcSegJuros_vpp) 
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor and used only to reach the entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class


		''' <summary>
		''' Only the first read registers an aggregate, and later reads return the same
		''' parameter.
		''' </summary>
		Public ReadOnly Property Num_vpp() As AggregateParameter 
			Get
				' Nothing means no aggregate for this column since the last AggregateClauseReset.
				' After the first read, the field returns the same registered parameter.
				If _Num_vpp_W Is Nothing Then
					_Num_vpp_W = TearOff.Num_vpp
				End If
				Return _Num_vpp_W
			End Get
		End Property

		Public ReadOnly Property Empresa_vpp() As AggregateParameter 
			Get
				If _Empresa_vpp_W Is Nothing Then
					_Empresa_vpp_W = TearOff.Empresa_vpp
				End If
				Return _Empresa_vpp_W
			End Get
		End Property

		Public ReadOnly Property Obra_vpp() As AggregateParameter 
			Get
				If _Obra_vpp_W Is Nothing Then
					_Obra_vpp_W = TearOff.Obra_vpp
				End If
				Return _Obra_vpp_W
			End Get
		End Property

		Public ReadOnly Property Mes_vpp() As AggregateParameter 
			Get
				If _Mes_vpp_W Is Nothing Then
					_Mes_vpp_W = TearOff.Mes_vpp
				End If
				Return _Mes_vpp_W
			End Get
		End Property

		Public ReadOnly Property Prod_vpp() As AggregateParameter 
			Get
				If _Prod_vpp_W Is Nothing Then
					_Prod_vpp_W = TearOff.Prod_vpp
				End If
				Return _Prod_vpp_W
			End Get
		End Property

		Public ReadOnly Property Contrato_vpp() As AggregateParameter 
			Get
				If _Contrato_vpp_W Is Nothing Then
					_Contrato_vpp_W = TearOff.Contrato_vpp
				End If
				Return _Contrato_vpp_W
			End Get
		End Property

		Public ReadOnly Property Nven_vpp() As AggregateParameter 
			Get
				If _Nven_vpp_W Is Nothing Then
					_Nven_vpp_W = TearOff.Nven_vpp
				End If
				Return _Nven_vpp_W
			End Get
		End Property

		Public ReadOnly Property Plano_vpp() As AggregateParameter 
			Get
				If _Plano_vpp_W Is Nothing Then
					_Plano_vpp_W = TearOff.Plano_vpp
				End If
				Return _Plano_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataVen_vpp() As AggregateParameter 
			Get
				If _DataVen_vpp_W Is Nothing Then
					_DataVen_vpp_W = TearOff.DataVen_vpp
				End If
				Return _DataVen_vpp_W
			End Get
		End Property

		Public ReadOnly Property NumParcela_vpp() As AggregateParameter 
			Get
				If _NumParcela_vpp_W Is Nothing Then
					_NumParcela_vpp_W = TearOff.NumParcela_vpp
				End If
				Return _NumParcela_vpp_W
			End Get
		End Property

		Public ReadOnly Property TipoPar_vpp() As AggregateParameter 
			Get
				If _TipoPar_vpp_W Is Nothing Then
					_TipoPar_vpp_W = TearOff.TipoPar_vpp
				End If
				Return _TipoPar_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_vpp() As AggregateParameter 
			Get
				If _DataInicio_vpp_W Is Nothing Then
					_DataInicio_vpp_W = TearOff.DataInicio_vpp
				End If
				Return _DataInicio_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataJuros_vpp() As AggregateParameter 
			Get
				If _DataJuros_vpp_W Is Nothing Then
					_DataJuros_vpp_W = TearOff.DataJuros_vpp
				End If
				Return _DataJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataReaj_vpp() As AggregateParameter 
			Get
				If _DataReaj_vpp_W Is Nothing Then
					_DataReaj_vpp_W = TearOff.DataReaj_vpp
				End If
				Return _DataReaj_vpp_W
			End Get
		End Property

		Public ReadOnly Property FixarData_vpp() As AggregateParameter 
			Get
				If _FixarData_vpp_W Is Nothing Then
					_FixarData_vpp_W = TearOff.FixarData_vpp
				End If
				Return _FixarData_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcTipoParc_vpp() As AggregateParameter 
			Get
				If _PorcTipoParc_vpp_W Is Nothing Then
					_PorcTipoParc_vpp_W = TearOff.PorcTipoParc_vpp
				End If
				Return _PorcTipoParc_vpp_W
			End Get
		End Property

		Public ReadOnly Property CodFreq_vpp() As AggregateParameter 
			Get
				If _CodFreq_vpp_W Is Nothing Then
					_CodFreq_vpp_W = TearOff.CodFreq_vpp
				End If
				Return _CodFreq_vpp_W
			End Get
		End Property

		Public ReadOnly Property PossuiReaj_vpp() As AggregateParameter 
			Get
				If _PossuiReaj_vpp_W Is Nothing Then
					_PossuiReaj_vpp_W = TearOff.PossuiReaj_vpp
				End If
				Return _PossuiReaj_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcJuros_vpp() As AggregateParameter 
			Get
				If _PorcJuros_vpp_W Is Nothing Then
					_PorcJuros_vpp_W = TearOff.PorcJuros_vpp
				End If
				Return _PorcJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property AmortTipo_vpp() As AggregateParameter 
			Get
				If _AmortTipo_vpp_W Is Nothing Then
					_AmortTipo_vpp_W = TearOff.AmortTipo_vpp
				End If
				Return _AmortTipo_vpp_W
			End Get
		End Property

		Public ReadOnly Property CodIdx_vpp() As AggregateParameter 
			Get
				If _CodIdx_vpp_W Is Nothing Then
					_CodIdx_vpp_W = TearOff.CodIdx_vpp
				End If
				Return _CodIdx_vpp_W
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_vpp() As AggregateParameter 
			Get
				If _DtJurosComJuros_vpp_W Is Nothing Then
					_DtJurosComJuros_vpp_W = TearOff.DtJurosComJuros_vpp
				End If
				Return _DtJurosComJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_vpp() As AggregateParameter 
			Get
				If _DataSegJuros_vpp_W Is Nothing Then
					_DataSegJuros_vpp_W = TearOff.DataSegJuros_vpp
				End If
				Return _DataSegJuros_vpp_W
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_vpp() As AggregateParameter 
			Get
				If _PorcSegJuros_vpp_W Is Nothing Then
					_PorcSegJuros_vpp_W = TearOff.PorcSegJuros_vpp
				End If
				Return _PorcSegJuros_vpp_W
			End Get
		End Property


		''' <summary>
		''' Clears the cache together with the query's aggregates, for the same reason given in
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

	' All 24 cache fields are cleared before the flush, so no column hands back a parameter the
	' Query no longer holds.
	_Num_vpp_W = Nothing
	_Empresa_vpp_W = Nothing
	_Obra_vpp_W = Nothing
	_Mes_vpp_W = Nothing
	_Prod_vpp_W = Nothing
	_Contrato_vpp_W = Nothing
	_Nven_vpp_W = Nothing
	_Plano_vpp_W = Nothing
	_DataVen_vpp_W = Nothing
	_NumParcela_vpp_W = Nothing
	_TipoPar_vpp_W = Nothing
	_DataInicio_vpp_W = Nothing
	_DataJuros_vpp_W = Nothing
	_DataReaj_vpp_W = Nothing
	_FixarData_vpp_W = Nothing
	_PorcTipoParc_vpp_W = Nothing
	_CodFreq_vpp_W = Nothing
	_PossuiReaj_vpp_W = Nothing
	_PorcJuros_vpp_W = Nothing
	_AmortTipo_vpp_W = Nothing
	_CodIdx_vpp_W = Nothing
	_DtJurosComJuros_vpp_W = Nothing
	_DataSegJuros_vpp_W = Nothing
	_PorcSegJuros_vpp_W = Nothing
			' Aggregates registered directly through TearOff are not in any cache field. Only this
			' flush removes them.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

	''' <summary>
	''' These fields are separate from the WhereClause fields despite having the same names. Each
	''' clause keeps its own cache, so resetting one leaves the other intact.
	''' </summary>
	Private _Num_vpp_W As AggregateParameter = Nothing
	Private _Empresa_vpp_W As AggregateParameter = Nothing
	Private _Obra_vpp_W As AggregateParameter = Nothing
	Private _Mes_vpp_W As AggregateParameter = Nothing
	Private _Prod_vpp_W As AggregateParameter = Nothing
	Private _Contrato_vpp_W As AggregateParameter = Nothing
	Private _Nven_vpp_W As AggregateParameter = Nothing
	Private _Plano_vpp_W As AggregateParameter = Nothing
	Private _DataVen_vpp_W As AggregateParameter = Nothing
	Private _NumParcela_vpp_W As AggregateParameter = Nothing
	Private _TipoPar_vpp_W As AggregateParameter = Nothing
	Private _DataInicio_vpp_W As AggregateParameter = Nothing
	Private _DataJuros_vpp_W As AggregateParameter = Nothing
	Private _DataReaj_vpp_W As AggregateParameter = Nothing
	Private _FixarData_vpp_W As AggregateParameter = Nothing
	Private _PorcTipoParc_vpp_W As AggregateParameter = Nothing
	Private _CodFreq_vpp_W As AggregateParameter = Nothing
	Private _PossuiReaj_vpp_W As AggregateParameter = Nothing
	Private _PorcJuros_vpp_W As AggregateParameter = Nothing
	Private _AmortTipo_vpp_W As AggregateParameter = Nothing
	Private _CodIdx_vpp_W As AggregateParameter = Nothing
	Private _DtJurosComJuros_vpp_W As AggregateParameter = Nothing
	Private _DataSegJuros_vpp_W As AggregateParameter = Nothing
	Private _PorcSegJuros_vpp_W As AggregateParameter = Nothing

		''' <summary>
		''' Assigned once by the constructor. AggregateClauseReset flushes this entity's Query
		''' through it.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Created once per entity on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' One AggregateClause per entity, so aggregates and their cache persist across reads
			' of Aggregate until AggregateClauseReset.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Nothing until Aggregate is first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a parameterised INSERT covering every column. Column names are the parameter
	''' names with the "@" removed, so each parameter name must equal its column name. The
	''' placeholders bind by position, in the order CreateParameters appends the parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		' A fresh command on each call, so the parameters appended below never mix with those of
		' another command.
		Dim cmd As Command = New Command()
		Dim cols As New System.Text.StringBuilder
		Dim vals As New System.Text.StringBuilder

		' A text command: the SQL built below is sent as a statement with positional "?"
		' placeholders.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Must run before the loop, which reads the parameter names from cmd.Parameters to build
		' both lists.
		CreateParameters(cmd)  

		' A parameter named "@Obra_vpp" becomes the column "[Obra_vpp]" and adds one "?"
		' placeholder.
		For Each Parameter As Parameter In cmd.Parameters
			cols.Append("[")
			cols.Append(Parameter.Name.Replace("@",""))
			cols.Append("],")

			' One placeholder per parameter keeps the column list and the VALUES list the same
			' length, which positional binding depends on.
			vals.Append("?,")
		Next

		' Both builders end in a comma, which ToString(0, Length - 1) drops. Example with two
		' parameters: cols "[Num_vpp],[Empresa_vpp]," becomes "[Num_vpp],[Empresa_vpp]" and
		' vals "?,?," becomes "?,?". CreateParameters always adds 24 parameters, so neither
		' builder is empty here. With no parameters, Length - 1 would be -1 and ToString would
		' throw.
		cmd.CommandText = String.Format(
		"INSERT INTO [{0}] ({1}) VALUES ({2})  ", 
		Me.QuerySource, 
		cols.ToString(0, (cols.Length - 1)), 
		vals.ToString(0, (vals.Length - 1)))

		' The command is only built here, not executed.
		Return cmd
	End Function

	''' <summary>
	''' Uses the full 24-parameter set. The statement text comes from GetSQLUpdate, which
	''' receives the parameters in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' A new command per call with the text command type, as in GetInsertCommand.
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The parameters go in first because GetSQLUpdate builds the statement from the collection
		' it receives.
		CreateParameters(cmd) 
		' The text is built after all 24 parameters are present, so it can cover every column, key
		' columns included.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Builds the DELETE by key. Only the nine key parameters are appended, in the same order
	''' as the first nine in CreateParameters. The WHERE text comes from GetWherePrimaryKey, so
	''' it has to name the same columns as GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
           Dim Where As New StringBuilder

        ' The nine key parameters appended next are the only ones this command carries. Non-key
        ' columns are not needed, because the row is found by key alone.
        Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_vpp)
		cmd.Parameters.Append(Parameters.Empresa_vpp)
		cmd.Parameters.Append(Parameters.Obra_vpp)
		cmd.Parameters.Append(Parameters.Mes_vpp)
		cmd.Parameters.Append(Parameters.Prod_vpp)
		cmd.Parameters.Append(Parameters.Contrato_vpp)
		cmd.Parameters.Append(Parameters.Nven_vpp)
		cmd.Parameters.Append(Parameters.Plano_vpp)
		' DataVen_vpp closes the key block, in the same place it takes in CreateParameters.
		cmd.Parameters.Append(Parameters.DataVen_vpp)

           ' The command text starts with the parameter declarations built from cmd, and the
           ' DELETE is appended after them. The key parameters must therefore be appended before
           ' this line runs.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

           ' Example: with QuerySource set to VendaPlanejParametro, the text is the parameter
           ' declarations, then DELETE FROM [VendaPlanejParametro] WHERE, then the key predicate
           ' from GetWherePrimaryKey. The brackets make the table name a quoted identifier.
           cmd.CommandText += _
           "DELETE FROM [" & _
            Me.QuerySource & _
           "] WHERE " & _
           GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends all 24 column parameters in a fixed order that the INSERT column list and the
	''' UPDATE text both depend on. The nine key columns come first, in the same order
	''' GetDeleteCommand uses. Adding or moving a column here shifts every positional "?"
	''' binding.
	''' </summary>
	private Sub CreateParameters(ByVal cmd As Command) 

		' Num_vpp opens both the full list and the key block, so it is also the first column in
		' the INSERT column list.
		cmd.Parameters.Append(Parameters.Num_vpp)
		cmd.Parameters.Append(Parameters.Empresa_vpp)
		cmd.Parameters.Append(Parameters.Obra_vpp)
		cmd.Parameters.Append(Parameters.Mes_vpp)
		cmd.Parameters.Append(Parameters.Prod_vpp)
		cmd.Parameters.Append(Parameters.Contrato_vpp)
		cmd.Parameters.Append(Parameters.Nven_vpp)
		cmd.Parameters.Append(Parameters.Plano_vpp)
		cmd.Parameters.Append(Parameters.DataVen_vpp)
		' The 15 non-key columns start here. They appear only in INSERT and UPDATE, never in the
		' DELETE command.
		cmd.Parameters.Append(Parameters.NumParcela_vpp)
		cmd.Parameters.Append(Parameters.TipoPar_vpp)
		cmd.Parameters.Append(Parameters.DataInicio_vpp)
		cmd.Parameters.Append(Parameters.DataJuros_vpp)
		cmd.Parameters.Append(Parameters.DataReaj_vpp)
		cmd.Parameters.Append(Parameters.FixarData_vpp)
		cmd.Parameters.Append(Parameters.PorcTipoParc_vpp)
		cmd.Parameters.Append(Parameters.CodFreq_vpp)
		cmd.Parameters.Append(Parameters.PossuiReaj_vpp)
		cmd.Parameters.Append(Parameters.PorcJuros_vpp)
		cmd.Parameters.Append(Parameters.AmortTipo_vpp)
		cmd.Parameters.Append(Parameters.CodIdx_vpp)
		cmd.Parameters.Append(Parameters.DtJurosComJuros_vpp)
		' DataSegJuros_vpp and PorcSegJuros_vpp, the two columns that may be null, come last in
		' the list.
		cmd.Parameters.Append(Parameters.DataSegJuros_vpp)
		cmd.Parameters.Append(Parameters.PorcSegJuros_vpp)

	End Sub


	''' <summary>
	''' Lists the nine key columns alphabetically. GetDeleteCommand and LoadByPrimaryKey append
	''' the same nine parameters in a different order, with Num_vpp first. Anything that pairs
	''' these names with parameters by position has to allow for the two orders.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()

		' Nine names, matching the nine key parameters appended by GetDeleteCommand and
		' LoadByPrimaryKey. Adding a key column means changing all three places together.
		Return New String() {"Contrato_vpp", "DataVen_vpp", "Empresa_vpp", "Mes_vpp", "Num_vpp", "Nven_vpp", "Obra_vpp", "Plano_vpp", "Prod_vpp"}

	End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. It
	''' always starts from the first row, so the cost grows with Index.
	''' </summary>
	Public Sub Item(Index As Integer) 
		 ' Loop counter shared by both stepping loops. Its value after a loop is not used.
		 Dim adonetIndex As Integer

		 ' An Index at or past RowCount steps RowCount - 1 times and leaves the cursor on the
		 ' last row. Example: RowCount 5 and Index 7 give four MoveNext calls and end on the
		 ' last row.
		 If Index >= Me.RowCount Then
			' With no rows loaded, Index 0 also lands here, since 0 >= 0. The loop below then runs
			' from 0 to -2, which is zero times, so only Rewind is called.
			Me.Rewind()

			' The upper bound RowCount - 2 yields RowCount - 1 moves, which from the first row
			' reaches the last one.
			For adonetIndex = 0 to Me.RowCount - 2
				Me.MoveNext()
			Next 

			Exit Sub

		 End If

		 ' Zero and negative indexes both land on the first row.
		 If Index <= 0 Then
			 Me.Rewind()
			 Exit Sub
		 End If

		 ' Rewinding first makes the result independent of where the cursor was before the call.
		 Me.Rewind()

		 ' Example: Index 2 rewinds and moves twice, ending on the third row.
		 For adonetIndex = 0 To Index - 1
			' Index moves from the first row reach zero-based row Index. Only 0 < Index < RowCount
			' reaches this point, so the last move stays inside the rows.
			Me.MoveNext()
		 Next 

	End Sub	

	''' <summary>
	''' Created on first read and handed to the query once through SetJoins. Later reads return
	''' the same proxy, so the query and this property share one list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins runs only inside this branch, so the Query is handed the proxy exactly once
			' per entity.
			If _joins Is Nothing Then

				_joins = new JoinsProxy()
				Query.SetJoins(_joins)

			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' Nothing until Joins is first read.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. Conditions are keyed by column name in JoinConditions, so
	''' reading a column again returns the existing condition rather than adding another.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		''' <summary>
		''' The JoinParameter holds the conditions and result columns. This wrapper adds only the
		''' tear-off and a per-wrapper cache of conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Unlike the where and aggregate tear-offs, this one is given the
					' JoinParameter itself, since join conditions live there rather than in an
					' entity's Query.
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of joined-table columns to return.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties that same list of result columns. Join conditions are left as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join. Conditions already cached in the properties
		''' below are set back to Nothing with them.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is cleared before the cache fields, and both steps are needed. A
			' cached condition left behind would still be returned by the properties below
			' although it is no longer in JoinConditions.
			_joinparameter.JoinConditions.Clear()
			_Num_vpp_J = Nothing
			_Empresa_vpp_J = Nothing
			_Obra_vpp_J = Nothing
			_Mes_vpp_J = Nothing
			_Prod_vpp_J = Nothing
			_Contrato_vpp_J = Nothing
			_Nven_vpp_J = Nothing
			_Plano_vpp_J = Nothing
			_DataVen_vpp_J = Nothing
			_NumParcela_vpp_J = Nothing
			_TipoPar_vpp_J = Nothing
			_DataInicio_vpp_J = Nothing
			_DataJuros_vpp_J = Nothing
			_DataReaj_vpp_J = Nothing
			_FixarData_vpp_J = Nothing
			_PorcTipoParc_vpp_J = Nothing
			_CodFreq_vpp_J = Nothing
			_PossuiReaj_vpp_J = Nothing
			_PorcJuros_vpp_J = Nothing
			_AmortTipo_vpp_J = Nothing
			_CodIdx_vpp_J = Nothing
			_DtJurosComJuros_vpp_J = Nothing
			_DataSegJuros_vpp_J = Nothing
			_PorcSegJuros_vpp_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String

			' The key string decides reuse, so the same column reached through different aliases
			' yields separate conditions.
			If FromJoinClause Is Nothing Then
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' When the key already exists, the stored condition is returned as it is. The Operand
			' argument is then ignored, so a second call cannot change the operand.
			If _joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
				condicao = _joinparameter.JoinConditions(nomeColuna)
			Else
				' A new condition always starts with an empty value and the given operand.
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Conditions made here pass Nothing as the last constructor argument, where the
				' tear-off properties pass the table name.
				_joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' Unlike the where and aggregate tear-offs, these reuse any existing condition for the
		''' column, so repeated reads do not add duplicates. New conditions are tagged with this
		''' table's name.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			''' <summary>
			''' Stores the JoinParameter whose JoinConditions dictionary every property checks and
			''' fills.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					' The lookup uses the bare column name. A condition added through
					' AddJoinCondition with a FromJoinClause is stored under an
					' alias-qualified key, so it is not found here.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Num_vpp)
					Else
						' A missing condition is created with the Equal operand and an empty
						' value, then added so that the next lookup by the same bare name finds
						' it.
						condicao = New JoinCondition(ColumnNames.Num_vpp, Parameters.Num_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Empresa_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Empresa_vpp)
					Else
						' Empresa_vpp follows the same lookup-or-create rule. Its condition
						' carries the SmallInt parameter from the factory.
						condicao = New JoinCondition(ColumnNames.Empresa_vpp, Parameters.Empresa_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Obra_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Obra_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Obra_vpp, Parameters.Obra_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Mes_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Mes_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Mes_vpp, Parameters.Mes_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Prod_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Prod_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Prod_vpp, Parameters.Prod_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Contrato_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Contrato_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Contrato_vpp, Parameters.Contrato_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Nven_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Nven_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Nven_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Nven_vpp, Parameters.Nven_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Plano_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Plano_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.Plano_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.Plano_vpp, Parameters.Plano_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataVen_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataVen_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DataVen_vpp)
					Else
						' DataVen_vpp is a key column. Its condition, once created, is the one
						' every later read of this property returns for the same JoinParameter.
						condicao = New JoinCondition(ColumnNames.DataVen_vpp, Parameters.DataVen_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumParcela_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcela_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.NumParcela_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.NumParcela_vpp, Parameters.NumParcela_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property TipoPar_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPar_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.TipoPar_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.TipoPar_vpp, Parameters.TipoPar_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataInicio_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DataInicio_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.DataInicio_vpp, Parameters.DataInicio_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataJuros_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataJuros_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DataJuros_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.DataJuros_vpp, Parameters.DataJuros_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataReaj_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataReaj_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DataReaj_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.DataReaj_vpp, Parameters.DataReaj_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property FixarData_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.FixarData_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.FixarData_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.FixarData_vpp, Parameters.FixarData_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PorcTipoParc_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcTipoParc_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.PorcTipoParc_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.PorcTipoParc_vpp, Parameters.PorcTipoParc_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodFreq_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodFreq_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.CodFreq_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.CodFreq_vpp, Parameters.CodFreq_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PossuiReaj_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PossuiReaj_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.PossuiReaj_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.PossuiReaj_vpp, Parameters.PossuiReaj_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PorcJuros_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcJuros_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.PorcJuros_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.PorcJuros_vpp, Parameters.PorcJuros_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property AmortTipo_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.AmortTipo_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.AmortTipo_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.AmortTipo_vpp, Parameters.AmortTipo_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodIdx_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodIdx_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.CodIdx_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.CodIdx_vpp, Parameters.CodIdx_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DtJurosComJuros_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DtJurosComJuros_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DtJurosComJuros_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.DtJurosComJuros_vpp, Parameters.DtJurosComJuros_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataSegJuros_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataSegJuros_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.DataSegJuros_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.DataSegJuros_vpp, Parameters.DataSegJuros_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property PorcSegJuros_vpp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.PorcSegJuros_vpp) Then
						condicao = _clause.JoinConditions(ColumnNames.PorcSegJuros_vpp)
					Else
						condicao = New JoinCondition(ColumnNames.PorcSegJuros_vpp, Parameters.PorcSegJuros_vpp, "", WhereParameter.Operand.Equal, False, Nothing, "VendaPlanejParametro")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor. All conditions are read from and added to this
			''' JoinParameter.
			''' </summary>
			Private _clause As JoinParameter
		End Class


		''' <summary>
		''' Cached per JoinClause instance. The tear-off already avoids duplicates, so this
		''' cache only saves the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Num_vpp() As JoinCondition
			Get
				' Nothing until the first read or after ClearJoinConditions. Then the tear-off's
				' dictionary lookup runs once and its result is kept.
				If _Num_vpp_J Is Nothing Then
					_Num_vpp_J = TearOff.Num_vpp
				End If
				Return _Num_vpp_J
			End Get
		End Property

		Public ReadOnly Property Empresa_vpp() As JoinCondition
			Get
				If _Empresa_vpp_J Is Nothing Then
					_Empresa_vpp_J = TearOff.Empresa_vpp
				End If
				Return _Empresa_vpp_J
			End Get
		End Property

		Public ReadOnly Property Obra_vpp() As JoinCondition
			Get
				If _Obra_vpp_J Is Nothing Then
					_Obra_vpp_J = TearOff.Obra_vpp
				End If
				Return _Obra_vpp_J
			End Get
		End Property

		Public ReadOnly Property Mes_vpp() As JoinCondition
			Get
				If _Mes_vpp_J Is Nothing Then
					_Mes_vpp_J = TearOff.Mes_vpp
				End If
				Return _Mes_vpp_J
			End Get
		End Property

		Public ReadOnly Property Prod_vpp() As JoinCondition
			Get
				If _Prod_vpp_J Is Nothing Then
					_Prod_vpp_J = TearOff.Prod_vpp
				End If
				Return _Prod_vpp_J
			End Get
		End Property

		Public ReadOnly Property Contrato_vpp() As JoinCondition
			Get
				If _Contrato_vpp_J Is Nothing Then
					_Contrato_vpp_J = TearOff.Contrato_vpp
				End If
				Return _Contrato_vpp_J
			End Get
		End Property

		Public ReadOnly Property Nven_vpp() As JoinCondition
			Get
				If _Nven_vpp_J Is Nothing Then
					_Nven_vpp_J = TearOff.Nven_vpp
				End If
				Return _Nven_vpp_J
			End Get
		End Property

		Public ReadOnly Property Plano_vpp() As JoinCondition
			Get
				If _Plano_vpp_J Is Nothing Then
					_Plano_vpp_J = TearOff.Plano_vpp
				End If
				Return _Plano_vpp_J
			End Get
		End Property

		Public ReadOnly Property DataVen_vpp() As JoinCondition
			Get
				If _DataVen_vpp_J Is Nothing Then
					_DataVen_vpp_J = TearOff.DataVen_vpp
				End If
				Return _DataVen_vpp_J
			End Get
		End Property

		Public ReadOnly Property NumParcela_vpp() As JoinCondition
			Get
				If _NumParcela_vpp_J Is Nothing Then
					_NumParcela_vpp_J = TearOff.NumParcela_vpp
				End If
				Return _NumParcela_vpp_J
			End Get
		End Property

		Public ReadOnly Property TipoPar_vpp() As JoinCondition
			Get
				If _TipoPar_vpp_J Is Nothing Then
					_TipoPar_vpp_J = TearOff.TipoPar_vpp
				End If
				Return _TipoPar_vpp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_vpp() As JoinCondition
			Get
				If _DataInicio_vpp_J Is Nothing Then
					_DataInicio_vpp_J = TearOff.DataInicio_vpp
				End If
				Return _DataInicio_vpp_J
			End Get
		End Property

		Public ReadOnly Property DataJuros_vpp() As JoinCondition
			Get
				If _DataJuros_vpp_J Is Nothing Then
					_DataJuros_vpp_J = TearOff.DataJuros_vpp
				End If
				Return _DataJuros_vpp_J
			End Get
		End Property

		Public ReadOnly Property DataReaj_vpp() As JoinCondition
			Get
				If _DataReaj_vpp_J Is Nothing Then
					_DataReaj_vpp_J = TearOff.DataReaj_vpp
				End If
				Return _DataReaj_vpp_J
			End Get
		End Property

		Public ReadOnly Property FixarData_vpp() As JoinCondition
			Get
				If _FixarData_vpp_J Is Nothing Then
					_FixarData_vpp_J = TearOff.FixarData_vpp
				End If
				Return _FixarData_vpp_J
			End Get
		End Property

		Public ReadOnly Property PorcTipoParc_vpp() As JoinCondition
			Get
				If _PorcTipoParc_vpp_J Is Nothing Then
					_PorcTipoParc_vpp_J = TearOff.PorcTipoParc_vpp
				End If
				Return _PorcTipoParc_vpp_J
			End Get
		End Property

		Public ReadOnly Property CodFreq_vpp() As JoinCondition
			Get
				If _CodFreq_vpp_J Is Nothing Then
					_CodFreq_vpp_J = TearOff.CodFreq_vpp
				End If
				Return _CodFreq_vpp_J
			End Get
		End Property

		Public ReadOnly Property PossuiReaj_vpp() As JoinCondition
			Get
				If _PossuiReaj_vpp_J Is Nothing Then
					_PossuiReaj_vpp_J = TearOff.PossuiReaj_vpp
				End If
				Return _PossuiReaj_vpp_J
			End Get
		End Property

		Public ReadOnly Property PorcJuros_vpp() As JoinCondition
			Get
				If _PorcJuros_vpp_J Is Nothing Then
					_PorcJuros_vpp_J = TearOff.PorcJuros_vpp
				End If
				Return _PorcJuros_vpp_J
			End Get
		End Property

		Public ReadOnly Property AmortTipo_vpp() As JoinCondition
			Get
				If _AmortTipo_vpp_J Is Nothing Then
					_AmortTipo_vpp_J = TearOff.AmortTipo_vpp
				End If
				Return _AmortTipo_vpp_J
			End Get
		End Property

		Public ReadOnly Property CodIdx_vpp() As JoinCondition
			Get
				If _CodIdx_vpp_J Is Nothing Then
					_CodIdx_vpp_J = TearOff.CodIdx_vpp
				End If
				Return _CodIdx_vpp_J
			End Get
		End Property

		Public ReadOnly Property DtJurosComJuros_vpp() As JoinCondition
			Get
				If _DtJurosComJuros_vpp_J Is Nothing Then
					_DtJurosComJuros_vpp_J = TearOff.DtJurosComJuros_vpp
				End If
				Return _DtJurosComJuros_vpp_J
			End Get
		End Property

		Public ReadOnly Property DataSegJuros_vpp() As JoinCondition
			Get
				If _DataSegJuros_vpp_J Is Nothing Then
					_DataSegJuros_vpp_J = TearOff.DataSegJuros_vpp
				End If
				Return _DataSegJuros_vpp_J
			End Get
		End Property

		Public ReadOnly Property PorcSegJuros_vpp() As JoinCondition
			Get
				If _PorcSegJuros_vpp_J Is Nothing Then
					_PorcSegJuros_vpp_J = TearOff.PorcSegJuros_vpp
				End If
				Return _PorcSegJuros_vpp_J
			End Get
		End Property


		''' <summary>
		''' One cache field per column with a _J suffix. Because JoinsProxy builds a new JoinClause
		''' on each lookup, these fields start empty for every wrapper.
		''' </summary>
		Private _Num_vpp_J As JoinCondition = Nothing
		Private _Empresa_vpp_J As JoinCondition = Nothing
		Private _Obra_vpp_J As JoinCondition = Nothing
		Private _Mes_vpp_J As JoinCondition = Nothing
		Private _Prod_vpp_J As JoinCondition = Nothing
		Private _Contrato_vpp_J As JoinCondition = Nothing
		Private _Nven_vpp_J As JoinCondition = Nothing
		Private _Plano_vpp_J As JoinCondition = Nothing
		Private _DataVen_vpp_J As JoinCondition = Nothing
		Private _NumParcela_vpp_J As JoinCondition = Nothing
		Private _TipoPar_vpp_J As JoinCondition = Nothing
		Private _DataInicio_vpp_J As JoinCondition = Nothing
		Private _DataJuros_vpp_J As JoinCondition = Nothing
		Private _DataReaj_vpp_J As JoinCondition = Nothing
		Private _FixarData_vpp_J As JoinCondition = Nothing
		Private _PorcTipoParc_vpp_J As JoinCondition = Nothing
		Private _CodFreq_vpp_J As JoinCondition = Nothing
		Private _PossuiReaj_vpp_J As JoinCondition = Nothing
		Private _PorcJuros_vpp_J As JoinCondition = Nothing
		Private _AmortTipo_vpp_J As JoinCondition = Nothing
		Private _CodIdx_vpp_J As JoinCondition = Nothing
		Private _DtJurosComJuros_vpp_J As JoinCondition = Nothing
		Private _DataSegJuros_vpp_J As JoinCondition = Nothing
		Private _PorcSegJuros_vpp_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join, the same object stored in the JoinsProxy list. Conditions added
		''' through any wrapper for the same alias end up here.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Indexed by alias. An unknown alias returns Nothing instead of throwing.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Shadows the base indexer, so indexing the proxy by alias returns a JoinClause wrapper
		''' instead of the raw JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim clausula As JoinClause
				' Contains is checked first so that an unknown alias yields Nothing. Callers must
				' test the result before reading its properties.
				If MyBase.Contains(JoinedAlias) Then
					' Each lookup wraps the stored JoinParameter in a new JoinClause, so the
					' cached properties of the wrapper start empty every time. The conditions
					' themselves live in the JoinParameter, and the key lookups there stop
					' them from being duplicated.
					clausula = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' Returning Nothing here, instead of letting the base indexer run, is what
					' makes a missing alias fail quietly.
					clausula = Nothing
				End If
				Return clausula
			End Get
		End Property
	End Class
#End Region

	''' <summary>
	''' The single validation step used by AddNew, Insert and Alter. It runs only the not-null
	''' check.
	''' </summary>
	Private Sub ValidaDados(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		Try
			ValidaDadosNotNull(objVendaPlanejParametroInfo)

		Catch ex As Exception
			' Throw without an argument rethrows the same exception with its stack trace
			' unchanged. The same holds for every such catch block in this class.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Contrato_vpp As System.Int32, ByVal DataVen_vpp As System.DateTime, ByVal Empresa_vpp As System.Int16, ByVal Mes_vpp As System.DateTime, ByVal Num_vpp As System.Int32, ByVal Nven_vpp As System.Int32, ByVal Obra_vpp As System.String, ByVal Plano_vpp As System.String, ByVal Prod_vpp As System.Int32)

	End Sub


	''' <summary>
	''' Collects the names of every missing required column into one comma-separated list and
	''' throws once, so the caller sees all of them together. Example: missing Obra_vpp and
	''' CodIdx_vpp give "Obra_vpp,CodIdx_vpp,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		' Starts empty. Each missing column appends its name and a comma, and an empty string at
		' the end means nothing was missing.
		Dim stValores As String = ""

		Try

			' String columns count as missing only when Nothing, so an empty string passes.
			If objVendaPlanejParametroInfo.Obra_vpp Is Nothing Then
				' Obra_vpp is a key column. Nothing is reported here, but an empty string is
				' accepted.
				stValores += "Obra_vpp,"
			End If

			' Date columns cannot be Nothing, so they are reported missing when they compare
			' equal to the midnight literal. Numeric columns are not checked at all.
			' DataSegJuros_vpp and PorcSegJuros_vpp are left out because they may be null.
			If objVendaPlanejParametroInfo.Mes_vpp = "#12:00:00 AM#" Then
				stValores += "Mes_vpp,"
			End If

			' Plano_vpp, the other text key column, follows the same rule as Obra_vpp.
			If objVendaPlanejParametroInfo.Plano_vpp Is Nothing Then
				stValores += "Plano_vpp,"
			End If

			' DataVen_vpp is a date key column. It is checked with the same midnight comparison as
			' Mes_vpp.
			If objVendaPlanejParametroInfo.DataVen_vpp = "#12:00:00 AM#" Then
				stValores += "DataVen_vpp,"
			End If

			' TipoPar_vpp, CodFreq_vpp and CodIdx_vpp are non-key text columns checked the same
			' way, so only Nothing marks them as missing.
			If objVendaPlanejParametroInfo.TipoPar_vpp Is Nothing Then
				stValores += "TipoPar_vpp,"
			End If

			If objVendaPlanejParametroInfo.DataInicio_vpp = "#12:00:00 AM#" Then
				stValores += "DataInicio_vpp,"
			End If

			If objVendaPlanejParametroInfo.DataJuros_vpp = "#12:00:00 AM#" Then
				stValores += "DataJuros_vpp,"
			End If

			If objVendaPlanejParametroInfo.DataReaj_vpp = "#12:00:00 AM#" Then
				stValores += "DataReaj_vpp,"
			End If

			If objVendaPlanejParametroInfo.CodFreq_vpp Is Nothing Then
				stValores += "CodFreq_vpp,"
			End If

			If objVendaPlanejParametroInfo.CodIdx_vpp Is Nothing Then
				stValores += "CodIdx_vpp,"
			End If

			' An empty list means every checked column is present, and nothing is thrown.
			If stValores <> "" Then
				' The collected list goes in the second argument, and the first is passed empty.
				Throw New ExceptionValoresInvalidos("", stValores)
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies an info object into the loaded rows. Validation runs first, so an info missing a
	''' required value throws before any row is added or changed.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		Try
			' Validation runs before any cursor move or row add, so an invalid info leaves both
			' the rows and the position untouched.
			ValidaDados(objVendaPlanejParametroInfo)

			'Alimentar VendaPlanejParametro (Pai)
			If Me.RowCount <> 0 Then
				' When rows are loaded, a new row is added only if no loaded row has the same
				' key. If one is found, no row is added, and the assignments below go to the
				' view's current row after the search. When no rows are loaded, a new row is
				' always added.
				FindByPrimaryKey(objVendaPlanejParametroInfo)
				' FindByPrimaryKey moves DefaultView. EOF after it means no loaded row has this
				' key, and only then is a row added.
				If Me.DefaultView.EOF Then MyBase.AddNew()
			Else
				MyBase.AddNew()
			End If

			' From here on, the typed setters write the current row. When an existing row was
			' found, its key columns receive the same values and its other columns are overwritten
			' with the info's values.
			Num_vpp = objVendaPlanejParametroInfo.Num_vpp
			Empresa_vpp = objVendaPlanejParametroInfo.Empresa_vpp
			Obra_vpp = objVendaPlanejParametroInfo.Obra_vpp
			Mes_vpp = objVendaPlanejParametroInfo.Mes_vpp
			Prod_vpp = objVendaPlanejParametroInfo.Prod_vpp
			Contrato_vpp = objVendaPlanejParametroInfo.Contrato_vpp
			Nven_vpp = objVendaPlanejParametroInfo.Nven_vpp
			Plano_vpp = objVendaPlanejParametroInfo.Plano_vpp
			DataVen_vpp = objVendaPlanejParametroInfo.DataVen_vpp
			NumParcela_vpp = objVendaPlanejParametroInfo.NumParcela_vpp
			TipoPar_vpp = objVendaPlanejParametroInfo.TipoPar_vpp
			DataInicio_vpp = objVendaPlanejParametroInfo.DataInicio_vpp
			DataJuros_vpp = objVendaPlanejParametroInfo.DataJuros_vpp
			DataReaj_vpp = objVendaPlanejParametroInfo.DataReaj_vpp
			FixarData_vpp = objVendaPlanejParametroInfo.FixarData_vpp
			PorcTipoParc_vpp = objVendaPlanejParametroInfo.PorcTipoParc_vpp
			CodFreq_vpp = objVendaPlanejParametroInfo.CodFreq_vpp
			PossuiReaj_vpp = objVendaPlanejParametroInfo.PossuiReaj_vpp
			PorcJuros_vpp = objVendaPlanejParametroInfo.PorcJuros_vpp
			AmortTipo_vpp = objVendaPlanejParametroInfo.AmortTipo_vpp
			CodIdx_vpp = objVendaPlanejParametroInfo.CodIdx_vpp
			DtJurosComJuros_vpp = objVendaPlanejParametroInfo.DtJurosComJuros_vpp
			' The two optional columns are stored as null when the info marks them null, since
			' the typed properties only take non-null values.
			If objVendaPlanejParametroInfo.IsColumnNull(objVendaPlanejParametroInfo.ColumnNames().DataSegJuros_vpp) Then
				' SetColumnNull receives the name from the info's ColumnNames. That name must
				' equal the one this entity uses for the column, or the wrong column, or none,
				' would be set to null.
				Me.SetColumnNull(objVendaPlanejParametroInfo.ColumnNames().DataSegJuros_vpp)
			Else
				DataSegJuros_vpp = objVendaPlanejParametroInfo.DataSegJuros_vpp
			End If
			If objVendaPlanejParametroInfo.IsColumnNull(objVendaPlanejParametroInfo.ColumnNames().PorcSegJuros_vpp) Then
				Me.SetColumnNull(objVendaPlanejParametroInfo.ColumnNames().PorcSegJuros_vpp)
			Else
				PorcSegJuros_vpp = objVendaPlanejParametroInfo.PorcSegJuros_vpp
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before passing the info to the base Insert, so every insert made through this
	''' overload has its required columns checked.
	''' </summary>
	Public Overloads Sub Insert(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		Try
			ValidaDados(objVendaPlanejParametroInfo)
			' The info is cast to Info to reach the base overload, and the base Insert does the
			' writing.
			MyBase.Insert(CType(objVendaPlanejParametroInfo, Info))

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works like Insert: validation first, then the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		Try
			ValidaDados(objVendaPlanejParametroInfo)
			' The same cast as in Insert reaches the base Alter after validation.
			MyBase.Alter(CType(objVendaPlanejParametroInfo, Info))

		Catch ex As Exception
			Throw
		End Try
	End Sub

       ''' <summary>
       ''' Builds an info holding only the nine key columns and hands it to the info overload. The
       ''' other columns stay at their defaults.
       ''' </summary>
       Public Overloads Sub Delete(ByVal Contrato_vpp As System.Int32, ByVal DataVen_vpp As System.DateTime, ByVal Empresa_vpp As System.Int16, ByVal Mes_vpp As System.DateTime, ByVal Num_vpp As System.Int32, ByVal Nven_vpp As System.Int32, ByVal Obra_vpp As System.String, ByVal Plano_vpp As System.String, ByVal Prod_vpp As System.Int32)

           Try
               ValidaDELETE(Contrato_vpp, DataVen_vpp, Empresa_vpp, Mes_vpp, Num_vpp, Nven_vpp, Obra_vpp, Plano_vpp, Prod_vpp)

               ' Only the nine key columns are set, and ValidaDados is not called, so missing
               ' non-key values do not block the delete.
               Dim objVendaPlanejParametroInfo As VendaPlanejParametroInfo = New VendaPlanejParametroInfo()

			' The assignments follow the CreateParameters key order, while the arguments arrive in
			' the alphabetical order of GetPrimaryKeyFields. Each one is matched by name, so the
			' two orders do not conflict.
			objVendaPlanejParametroInfo.Num_vpp = Num_vpp
			objVendaPlanejParametroInfo.Empresa_vpp = Empresa_vpp
			objVendaPlanejParametroInfo.Obra_vpp = Obra_vpp
			objVendaPlanejParametroInfo.Mes_vpp = Mes_vpp
			objVendaPlanejParametroInfo.Prod_vpp = Prod_vpp
			objVendaPlanejParametroInfo.Contrato_vpp = Contrato_vpp
			objVendaPlanejParametroInfo.Nven_vpp = Nven_vpp
			objVendaPlanejParametroInfo.Plano_vpp = Plano_vpp
			objVendaPlanejParametroInfo.DataVen_vpp = DataVen_vpp


               ' Calls the info overload, which deletes in the database and then removes the
               ' loaded row.
               Delete(objVendaPlanejParametroInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Deletes the row in the database through the base class, then removes the matching row
       ''' from the loaded rows too.
       ''' </summary>
       Public Overloads Sub Delete(ByVal objVendaPlanejParametroInfo As VendaPlanejParametroInfo)

		Dim dado As New VendaPlanejParametro

		Try

			ValidaDELETE(objVendaPlanejParametroInfo.Contrato_vpp, objVendaPlanejParametroInfo.DataVen_vpp, objVendaPlanejParametroInfo.Empresa_vpp, objVendaPlanejParametroInfo.Mes_vpp, objVendaPlanejParametroInfo.Num_vpp, objVendaPlanejParametroInfo.Nven_vpp, objVendaPlanejParametroInfo.Obra_vpp, objVendaPlanejParametroInfo.Plano_vpp, objVendaPlanejParametroInfo.Prod_vpp)

			' The database delete runs before the local search. If it throws, the catch rethrows
			' and the loaded rows and cursor stay as they were.
			MyBase.Delete(CType(objVendaPlanejParametroInfo, Info))

			' The local copy is searched only when rows are loaded. Position and filter are
			' saved first because FindByPrimaryKey moves the cursor. They are restored
			' afterwards whether or not a row was found.
			If Me.RowCount() <> 0  Then
				ArmazenarPosicaoEFiltro()
				' The search uses a separate info that holds only the nine key columns.
				Dim objChaveInfo As New VendaPlanejParametroInfo()
				objChaveInfo.Num_vpp = objVendaPlanejParametroInfo.Num_vpp
				objChaveInfo.Empresa_vpp = objVendaPlanejParametroInfo.Empresa_vpp
				objChaveInfo.Obra_vpp = objVendaPlanejParametroInfo.Obra_vpp
				objChaveInfo.Mes_vpp = objVendaPlanejParametroInfo.Mes_vpp
				objChaveInfo.Prod_vpp = objVendaPlanejParametroInfo.Prod_vpp
				objChaveInfo.Contrato_vpp = objVendaPlanejParametroInfo.Contrato_vpp
				objChaveInfo.Nven_vpp = objVendaPlanejParametroInfo.Nven_vpp
				objChaveInfo.Plano_vpp = objVendaPlanejParametroInfo.Plano_vpp
				objChaveInfo.DataVen_vpp = objVendaPlanejParametroInfo.DataVen_vpp
				' The search runs against the loaded rows and leaves DefaultView either on the
				' match or at EOF.
				FindByPrimaryKey(objChaveInfo)
				' No match leaves the loaded rows unchanged. The database row is still gone, since
				' the base Delete already ran.
				If Not Me.DefaultView.EOF Then
					' Deletes the loaded row and accepts the change for that row only, so the
					' local state matches the deletion already made in the database.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Reached only on the normal path. If a step between ArmazenarPosicaoEFiltro and
				' this line throws, the catch rethrows and the saved position and filter are not
				' restored.
				RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Returns the current row as a new info object. Changing the info afterwards does not
	''' touch the row.
	''' </summary>
	Public Function GetInfoData() as VendaPlanejParametroInfo
		' A new info is built on each call, so two calls return separate objects.
		Dim objVendaPlanejParametroInfo As New VendaPlanejParametroInfo

		' Fields are read only when neither EOF nor BOF is set, that is, when there is a
		' current row. Otherwise the returned info holds only defaults.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF _
		Then

			'Chaves
			objVendaPlanejParametroInfo.Num_vpp = Num_vpp
			objVendaPlanejParametroInfo.Empresa_vpp = Empresa_vpp
			objVendaPlanejParametroInfo.Obra_vpp = Obra_vpp
			objVendaPlanejParametroInfo.Mes_vpp = Mes_vpp
			objVendaPlanejParametroInfo.Prod_vpp = Prod_vpp
			objVendaPlanejParametroInfo.Contrato_vpp = Contrato_vpp
			objVendaPlanejParametroInfo.Nven_vpp = Nven_vpp
			objVendaPlanejParametroInfo.Plano_vpp = Plano_vpp
			objVendaPlanejParametroInfo.DataVen_vpp = DataVen_vpp

			' The non-key columns follow, read with the typed getters, which do no null check.
			objVendaPlanejParametroInfo.NumParcela_vpp = NumParcela_vpp
			objVendaPlanejParametroInfo.TipoPar_vpp = TipoPar_vpp
			objVendaPlanejParametroInfo.DataInicio_vpp = DataInicio_vpp
			objVendaPlanejParametroInfo.DataJuros_vpp = DataJuros_vpp
			objVendaPlanejParametroInfo.DataReaj_vpp = DataReaj_vpp
			objVendaPlanejParametroInfo.FixarData_vpp = FixarData_vpp
			objVendaPlanejParametroInfo.PorcTipoParc_vpp = PorcTipoParc_vpp
			objVendaPlanejParametroInfo.CodFreq_vpp = CodFreq_vpp
			objVendaPlanejParametroInfo.PossuiReaj_vpp = PossuiReaj_vpp
			objVendaPlanejParametroInfo.PorcJuros_vpp = PorcJuros_vpp
			objVendaPlanejParametroInfo.AmortTipo_vpp = AmortTipo_vpp
			objVendaPlanejParametroInfo.CodIdx_vpp = CodIdx_vpp
			objVendaPlanejParametroInfo.DtJurosComJuros_vpp = DtJurosComJuros_vpp
			' The two optional columns are copied only when not null. Otherwise the info keeps
			' its defaults for them.
			If Not IsColumnNull("DataSegJuros_vpp") Then
				' IsColumnNull is checked by literal column name here, while AddNew uses the
				' info's ColumnNames. Both give the same text.
				objVendaPlanejParametroInfo.DataSegJuros_vpp = DataSegJuros_vpp
			End If
			If Not IsColumnNull("PorcSegJuros_vpp") Then
				objVendaPlanejParametroInfo.PorcSegJuros_vpp = PorcSegJuros_vpp
			End If

		End If

		Return	objVendaPlanejParametroInfo	
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read, and nothing is cached in this
	''' class, so each command or paramList gets its own call. The names carry the "@" that
	''' GetInsertCommand and AddJoinCondition strip off to get the column name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public class Parameters 

		''' <summary>
		''' Shared, so no entity instance is needed. Each read builds a new parameter through
		''' CriaADODBAParameter.
		''' </summary>
		Public Shared ReadOnly Property Num_vpp As UAUADODB.Parameter
			Get
				' Numeric and date parameters are created with size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_vpp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_vpp As UAUADODB.Parameter
			Get
				' SmallInt pairs with the Int16 type of the Empresa_vpp property and of the Delete
				' and LoadByPrimaryKey arguments.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_vpp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_vpp As UAUADODB.Parameter
			Get
				' 5 is the VarChar size for this key column. Plano_vpp uses 6, TipoPar_vpp
				' uses 3, and CodFreq_vpp and CodIdx_vpp use 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_vpp", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Mes_vpp As UAUADODB.Parameter
			Get
				' Mes_vpp is a key column of type DateTime, and Delete and LoadByPrimaryKey take
				' it as DateTime too.
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Prod_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_vpp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_vpp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Nven_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Nven_vpp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Plano_vpp As UAUADODB.Parameter
			Get
				' Plano_vpp is a text key column with VarChar size 6, one more than Obra_vpp.
				Return UAUADODBUtil.CriaADODBAParameter("@Plano_vpp", SqlDbType.VarChar, 6)
			End Get
		End Property
		Public Shared ReadOnly Property DataVen_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataVen_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcela_vpp As UAUADODB.Parameter
			Get
				' NumParcela_vpp is SmallInt, matching its Int16 typed property.
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcela_vpp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoPar_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPar_vpp", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property DataInicio_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataJuros_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataJuros_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataReaj_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataReaj_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property FixarData_vpp As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte type of the FixarData_vpp property. PossuiReaj_vpp,
				' AmortTipo_vpp and DtJurosComJuros_vpp use the same pairing.
				Return UAUADODBUtil.CriaADODBAParameter("@FixarData_vpp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcTipoParc_vpp As UAUADODB.Parameter
			Get
				' The three adDouble parameters use another overload, with 18 and a short
				' argument. PorcSegJuros_vpp passes 15 where the other two pass 6.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcTipoParc_vpp", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		Public Shared ReadOnly Property CodFreq_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodFreq_vpp", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property PossuiReaj_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PossuiReaj_vpp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcJuros_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcJuros_vpp", DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property
		Public Shared ReadOnly Property AmortTipo_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AmortTipo_vpp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CodIdx_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIdx_vpp", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property DtJurosComJuros_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_vpp", SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataSegJuros_vpp As UAUADODB.Parameter
			Get
				' DataSegJuros_vpp may be null in the row, yet its parameter is created exactly
				' like the parameters of the required date columns.
				Return UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_vpp", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property PorcSegJuros_vpp As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_vpp", DataTypeEnum.adDouble, 18, CShort(15))
			End Get
		End Property
	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' A COM-visible copy of the column names, reached through ColumnNamesCOM. Its values must
	''' stay identical to the constants in ColumnNames.
	''' </summary>
	<ComClass()>
	Public Class VendaPlanejParametroColumnNames

		''' <summary>
		''' Returns the same text as the ColumnNames constant of the same name. COM clients reach it
		''' through ColumnNamesCOM.
		''' </summary>
		Public ReadOnly Property Num_vpp As String 
			Get
				Return "Num_vpp"
			End Get
		End Property	
		Public ReadOnly Property Empresa_vpp As String 
			Get
				Return "Empresa_vpp"
			End Get
		End Property	
		Public ReadOnly Property Obra_vpp As String 
			Get
				Return "Obra_vpp"
			End Get
		End Property	
		Public ReadOnly Property Mes_vpp As String 
			Get
				Return "Mes_vpp"
			End Get
		End Property	
		Public ReadOnly Property Prod_vpp As String 
			Get
				Return "Prod_vpp"
			End Get
		End Property	
		Public ReadOnly Property Contrato_vpp As String 
			Get
				Return "Contrato_vpp"
			End Get
		End Property	
		Public ReadOnly Property Nven_vpp As String 
			Get
				Return "Nven_vpp"
			End Get
		End Property	
		Public ReadOnly Property Plano_vpp As String 
			Get
				Return "Plano_vpp"
			End Get
		End Property	
		Public ReadOnly Property DataVen_vpp As String 
			Get
				Return "DataVen_vpp"
			End Get
		End Property	
		Public ReadOnly Property NumParcela_vpp As String 
			Get
				Return "NumParcela_vpp"
			End Get
		End Property	
		Public ReadOnly Property TipoPar_vpp As String 
			Get
				Return "TipoPar_vpp"
			End Get
		End Property	
		Public ReadOnly Property DataInicio_vpp As String 
			Get
				Return "DataInicio_vpp"
			End Get
		End Property	
		Public ReadOnly Property DataJuros_vpp As String 
			Get
				Return "DataJuros_vpp"
			End Get
		End Property	
		Public ReadOnly Property DataReaj_vpp As String 
			Get
				Return "DataReaj_vpp"
			End Get
		End Property	
		Public ReadOnly Property FixarData_vpp As String 
			Get
				Return "FixarData_vpp"
			End Get
		End Property	
		Public ReadOnly Property PorcTipoParc_vpp As String 
			Get
				Return "PorcTipoParc_vpp"
			End Get
		End Property	
		Public ReadOnly Property CodFreq_vpp As String 
			Get
				Return "CodFreq_vpp"
			End Get
		End Property	
		Public ReadOnly Property PossuiReaj_vpp As String 
			Get
				Return "PossuiReaj_vpp"
			End Get
		End Property	
		Public ReadOnly Property PorcJuros_vpp As String 
			Get
				Return "PorcJuros_vpp"
			End Get
		End Property	
		Public ReadOnly Property AmortTipo_vpp As String 
			Get
				Return "AmortTipo_vpp"
			End Get
		End Property	
		Public ReadOnly Property CodIdx_vpp As String 
			Get
				Return "CodIdx_vpp"
			End Get
		End Property	
		Public ReadOnly Property DtJurosComJuros_vpp As String 
			Get
				Return "DtJurosComJuros_vpp"
			End Get
		End Property	
		Public ReadOnly Property DataSegJuros_vpp As String 
			Get
				Return "DataSegJuros_vpp"
			End Get
		End Property	
		Public ReadOnly Property PorcSegJuros_vpp As String 
			Get
				' The last COM name, matching the last constant in ColumnNames and the last
				' parameter in CreateParameters.
				Return "PorcSegJuros_vpp"
			End Get
		End Property	
	End Class

	''' <summary>
	''' Constants for .NET callers. They also serve as keys for WhereParameter,
	''' AggregateParameter, JoinConditions and IsColumnNull, so renaming one breaks the lookups
	''' that use it.
	''' </summary>
	<ComVisible(False)> _  
	Public Class ColumnNames	

		Public Const Num_vpp As String = "Num_vpp"
		Public Const Empresa_vpp As String = "Empresa_vpp"
		Public Const Obra_vpp As String = "Obra_vpp"
		Public Const Mes_vpp As String = "Mes_vpp"
		Public Const Prod_vpp As String = "Prod_vpp"
		Public Const Contrato_vpp As String = "Contrato_vpp"
		Public Const Nven_vpp As String = "Nven_vpp"
		Public Const Plano_vpp As String = "Plano_vpp"
		Public Const DataVen_vpp As String = "DataVen_vpp"
		Public Const NumParcela_vpp As String = "NumParcela_vpp"
		Public Const TipoPar_vpp As String = "TipoPar_vpp"
		Public Const DataInicio_vpp As String = "DataInicio_vpp"
		Public Const DataJuros_vpp As String = "DataJuros_vpp"
		Public Const DataReaj_vpp As String = "DataReaj_vpp"
		Public Const FixarData_vpp As String = "FixarData_vpp"
		Public Const PorcTipoParc_vpp As String = "PorcTipoParc_vpp"
		Public Const CodFreq_vpp As String = "CodFreq_vpp"
		Public Const PossuiReaj_vpp As String = "PossuiReaj_vpp"
		Public Const PorcJuros_vpp As String = "PorcJuros_vpp"
		Public Const AmortTipo_vpp As String = "AmortTipo_vpp"
		Public Const CodIdx_vpp As String = "CodIdx_vpp"
		Public Const DtJurosComJuros_vpp As String = "DtJurosComJuros_vpp"
		Public Const DataSegJuros_vpp As String = "DataSegJuros_vpp"
		Public Const PorcSegJuros_vpp As String = "PorcSegJuros_vpp"
	End Class
	#End Region	

	''' <summary>
	''' Typed access to the current row. Every read and write goes through GetField, passing the
	''' slot in fields together with the column name.
	''' </summary>
	Public Overridable Property Num_vpp As System.Int32
		Get
			' GetField receives the field slot and the column name, and GetInteger then turns what
			' it returns into an Int32.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_vpp, ColumnNames.Num_vpp))
		End Get
		Set(ByVal Value As System.Int32)
			' The setter goes through the same GetField call as the getter, so reads and writes
			' reach the same slot.
			MyBase.SetInteger(MyBase.GetField(fields.Num_vpp, ColumnNames.Num_vpp), Value)
		End Set
	End Property

	Public Overridable Property Empresa_vpp As System.Int16
		Get
			' GetShort reads the column as Int16, the same width as its SmallInt parameter.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vpp, ColumnNames.Empresa_vpp))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vpp, ColumnNames.Empresa_vpp), Value)
		End Set
	End Property

	Public Overridable Property Obra_vpp As System.String
		Get
			' For a value that may be null, s_Obra_vpp checks IsColumnNull before reading.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vpp, ColumnNames.Obra_vpp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vpp, ColumnNames.Obra_vpp), Value)
		End Set
	End Property

	Public Overridable Property Mes_vpp As System.DateTime
		Get
			' Date columns are read through GetDateTime. The s_ properties give the text form.
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_vpp, ColumnNames.Mes_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_vpp, ColumnNames.Mes_vpp), Value)
		End Set
	End Property

	Public Overridable Property Prod_vpp As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_vpp, ColumnNames.Prod_vpp))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Prod_vpp, ColumnNames.Prod_vpp), Value)
		End Set
	End Property

	Public Overridable Property Contrato_vpp As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_vpp, ColumnNames.Contrato_vpp))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_vpp, ColumnNames.Contrato_vpp), Value)
		End Set
	End Property

	Public Overridable Property Nven_vpp As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Nven_vpp, ColumnNames.Nven_vpp))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Nven_vpp, ColumnNames.Nven_vpp), Value)
		End Set
	End Property

	Public Overridable Property Plano_vpp As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Plano_vpp, ColumnNames.Plano_vpp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.Plano_vpp, ColumnNames.Plano_vpp), Value)
		End Set
	End Property

	Public Overridable Property DataVen_vpp As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataVen_vpp, ColumnNames.DataVen_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataVen_vpp, ColumnNames.DataVen_vpp), Value)
		End Set
	End Property

	Public Overridable Property NumParcela_vpp As System.Int16
		Get
			' NumParcela_vpp is also read with GetShort. It is a non-key column, unlike
			' Empresa_vpp.
			Return MyBase.GetShort(MyBase.GetField(fields.NumParcela_vpp, ColumnNames.NumParcela_vpp))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumParcela_vpp, ColumnNames.NumParcela_vpp), Value)
		End Set
	End Property

	Public Overridable Property TipoPar_vpp As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoPar_vpp, ColumnNames.TipoPar_vpp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.TipoPar_vpp, ColumnNames.TipoPar_vpp), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_vpp As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_vpp, ColumnNames.DataInicio_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_vpp, ColumnNames.DataInicio_vpp), Value)
		End Set
	End Property

	Public Overridable Property DataJuros_vpp As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataJuros_vpp, ColumnNames.DataJuros_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataJuros_vpp, ColumnNames.DataJuros_vpp), Value)
		End Set
	End Property

	Public Overridable Property DataReaj_vpp As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataReaj_vpp, ColumnNames.DataReaj_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataReaj_vpp, ColumnNames.DataReaj_vpp), Value)
		End Set
	End Property

	Public Overridable Property FixarData_vpp As System.Byte
		Get
			' Byte columns use GetByte and SetByte, matching their TinyInt parameters.
			Return MyBase.GetByte(MyBase.GetField(fields.FixarData_vpp, ColumnNames.FixarData_vpp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.FixarData_vpp, ColumnNames.FixarData_vpp), Value)
		End Set
	End Property

	Public Overridable Property PorcTipoParc_vpp As System.Double
		Get
			' Double columns use GetDouble and SetDouble, matching the adDouble parameters.
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcTipoParc_vpp, ColumnNames.PorcTipoParc_vpp))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcTipoParc_vpp, ColumnNames.PorcTipoParc_vpp), Value)
		End Set
	End Property

	Public Overridable Property CodFreq_vpp As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodFreq_vpp, ColumnNames.CodFreq_vpp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodFreq_vpp, ColumnNames.CodFreq_vpp), Value)
		End Set
	End Property

	Public Overridable Property PossuiReaj_vpp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.PossuiReaj_vpp, ColumnNames.PossuiReaj_vpp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.PossuiReaj_vpp, ColumnNames.PossuiReaj_vpp), Value)
		End Set
	End Property

	Public Overridable Property PorcJuros_vpp As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcJuros_vpp, ColumnNames.PorcJuros_vpp))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcJuros_vpp, ColumnNames.PorcJuros_vpp), Value)
		End Set
	End Property

	Public Overridable Property AmortTipo_vpp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AmortTipo_vpp, ColumnNames.AmortTipo_vpp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.AmortTipo_vpp, ColumnNames.AmortTipo_vpp), Value)
		End Set
	End Property

	Public Overridable Property CodIdx_vpp As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIdx_vpp, ColumnNames.CodIdx_vpp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodIdx_vpp, ColumnNames.CodIdx_vpp), Value)
		End Set
	End Property

	Public Overridable Property DtJurosComJuros_vpp As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.DtJurosComJuros_vpp, ColumnNames.DtJurosComJuros_vpp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.DtJurosComJuros_vpp, ColumnNames.DtJurosComJuros_vpp), Value)
		End Set
	End Property

	''' <summary>
	''' This getter has no null check. Callers that may meet a null use s_DataSegJuros_vpp or
	''' IsColumnNull first, as AddNew and GetInfoData do.
	''' </summary>
	Public Overridable Property DataSegJuros_vpp As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataSegJuros_vpp, ColumnNames.DataSegJuros_vpp))
		End Get
		Set(ByVal Value As System.DateTime)
			' Writing a value here replaces any null in the column. Putting null back needs
			' SetColumnNull or an empty s_DataSegJuros_vpp.
			MyBase.SetDateTime(MyBase.GetField(fields.DataSegJuros_vpp, ColumnNames.DataSegJuros_vpp), Value)
		End Set
	End Property

	''' <summary>
	''' Like DataSegJuros_vpp, this column may be null and its getter does no null check, so callers
	''' use s_PorcSegJuros_vpp or IsColumnNull first.
	''' </summary>
	Public Overridable Property PorcSegJuros_vpp As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcSegJuros_vpp, ColumnNames.PorcSegJuros_vpp))
		End Get
		Set(ByVal Value As System.Double)
			MyBase.SetDouble(MyBase.GetField(fields.PorcSegJuros_vpp, ColumnNames.PorcSegJuros_vpp), Value)
		End Set
	End Property


	''' <summary>
	''' A null column reads as String.Empty. Writing String.Empty stores null instead of
	''' parsing, so empty text and null map to each other in both directions.
	''' </summary>
	Public Overridable Property s_Num_vpp As String
		Get
			' The null check comes first, so a null column returns String.Empty without reading
			' the field.
			If Me.IsColumnNull(ColumnNames.Num_vpp) Then
				Return String.Empty
			Else
				' Non-null values go through GetIntegerAsString on the same field slot as the
				' typed property.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_vpp, ColumnNames.Num_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				' Empty text stores null, even on a key column like Num_vpp.
				Me.SetColumnNull(ColumnNames.Num_vpp)
			Else
				' Non-empty text is converted by SetIntegerAsString and written through the
				' typed property.
				Me.Num_vpp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_vpp) Then
				Return String.Empty
			Else
				' Int16 columns convert to text through GetShortAsString.
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vpp, ColumnNames.Empresa_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_vpp)
			Else
				Me.Empresa_vpp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vpp, ColumnNames.Obra_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_vpp)
			Else
				' Because empty text becomes null, this setter cannot store an empty Obra_vpp.
				' Only the typed Obra_vpp setter can, and ValidaDadosNotNull accepts such a value.
				Me.Obra_vpp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The empty-to-null rule also covers the date columns, including key columns like this
	''' one.
	''' </summary>
	Public Overridable Property s_Mes_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Mes_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_vpp, ColumnNames.Mes_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Mes_vpp)
			Else
				' Non-empty text goes through SetDateTimeAsString and then the typed Mes_vpp
				' setter.
				Me.Mes_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Prod_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_vpp, ColumnNames.Prod_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Prod_vpp)
			Else
				Me.Prod_vpp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_vpp, ColumnNames.Contrato_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_vpp)
			Else
				Me.Contrato_vpp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Nven_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Nven_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Nven_vpp, ColumnNames.Nven_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Nven_vpp)
			Else
				Me.Nven_vpp = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Plano_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Plano_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Plano_vpp, ColumnNames.Plano_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Plano_vpp)
			Else
				' Plano_vpp follows the Obra_vpp rule: an empty string reaches the column only
				' through the typed setter.
				Me.Plano_vpp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataVen_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataVen_vpp) Then
				Return String.Empty
			Else
				' The second date key column, read and written with the same helpers as s_Mes_vpp.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVen_vpp, ColumnNames.DataVen_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataVen_vpp)
			Else
				Me.DataVen_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumParcela_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.NumParcela_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParcela_vpp, ColumnNames.NumParcela_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumParcela_vpp)
			Else
				Me.NumParcela_vpp = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoPar_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoPar_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPar_vpp, ColumnNames.TipoPar_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoPar_vpp)
			Else
				Me.TipoPar_vpp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_vpp, ColumnNames.DataInicio_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataInicio_vpp)
			Else
				Me.DataInicio_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataJuros_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataJuros_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataJuros_vpp, ColumnNames.DataJuros_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataJuros_vpp)
			Else
				Me.DataJuros_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataReaj_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataReaj_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReaj_vpp, ColumnNames.DataReaj_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataReaj_vpp)
			Else
				Me.DataReaj_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_FixarData_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.FixarData_vpp) Then
				Return String.Empty
			Else
				' Byte text round-trips through GetByteAsString and SetByteAsString.
				Return MyBase.GetByteAsString(MyBase.GetField(fields.FixarData_vpp, ColumnNames.FixarData_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.FixarData_vpp)
			Else
				Me.FixarData_vpp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcTipoParc_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcTipoParc_vpp) Then
				Return String.Empty
			Else
				' Double text uses GetDoubleAsString and SetDoubleAsString.
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcTipoParc_vpp, ColumnNames.PorcTipoParc_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcTipoParc_vpp)
			Else
				Me.PorcTipoParc_vpp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodFreq_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.CodFreq_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFreq_vpp, ColumnNames.CodFreq_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodFreq_vpp)
			Else
				Me.CodFreq_vpp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PossuiReaj_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.PossuiReaj_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.PossuiReaj_vpp, ColumnNames.PossuiReaj_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PossuiReaj_vpp)
			Else
				Me.PossuiReaj_vpp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcJuros_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcJuros_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcJuros_vpp, ColumnNames.PorcJuros_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcJuros_vpp)
			Else
				Me.PorcJuros_vpp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_AmortTipo_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.AmortTipo_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AmortTipo_vpp, ColumnNames.AmortTipo_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.AmortTipo_vpp)
			Else
				Me.AmortTipo_vpp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIdx_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.CodIdx_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIdx_vpp, ColumnNames.CodIdx_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodIdx_vpp)
			Else
				Me.CodIdx_vpp = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtJurosComJuros_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DtJurosComJuros_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.DtJurosComJuros_vpp, ColumnNames.DtJurosComJuros_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DtJurosComJuros_vpp)
			Else
				Me.DtJurosComJuros_vpp = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataSegJuros_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataSegJuros_vpp) Then
				Return String.Empty
			Else
				' An optional date column. Here the null-to-empty mapping is the usual way to read
				' it without an error on null.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataSegJuros_vpp, ColumnNames.DataSegJuros_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataSegJuros_vpp)
			Else
				' Empty text is one way to put null into this optional column. SetColumnNull is
				' the other.
				Me.DataSegJuros_vpp = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_PorcSegJuros_vpp As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcSegJuros_vpp) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSegJuros_vpp, ColumnNames.PorcSegJuros_vpp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcSegJuros_vpp)
			Else
				' Non-empty text fills the optional PorcSegJuros_vpp column through its typed
				' setter.
				Me.PorcSegJuros_vpp = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds one Field slot per column. Each slot is passed to GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields
			''' <summary>
			''' One Field slot per column, declared as auto-properties.
			''' </summary>
			Public Property Num_vpp As Field
			Public Property Empresa_vpp As Field
			Public Property Obra_vpp As Field
			Public Property Mes_vpp As Field
			Public Property Prod_vpp As Field
			Public Property Contrato_vpp As Field
			Public Property Nven_vpp As Field
			Public Property Plano_vpp As Field
			Public Property DataVen_vpp As Field
			Public Property NumParcela_vpp As Field
			Public Property TipoPar_vpp As Field
			Public Property DataInicio_vpp As Field
			Public Property DataJuros_vpp As Field
			Public Property DataReaj_vpp As Field
			Public Property FixarData_vpp As Field
			Public Property PorcTipoParc_vpp As Field
			Public Property CodFreq_vpp As Field
			Public Property PossuiReaj_vpp As Field
			Public Property PorcJuros_vpp As Field
			Public Property AmortTipo_vpp As Field
			Public Property CodIdx_vpp As Field
			Public Property DtJurosComJuros_vpp As Field
			Public Property DataSegJuros_vpp As Field
			Public Property PorcSegJuros_vpp As Field

	End Class
	''' <summary>
	''' One MyFields per entity. Every typed and s_ property passes the matching slot to GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Every statement in this class is built from QuerySource, so it is set before anything
	''' else runs.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "VendaPlanejParametro"
	End Sub
	''' <summary>
	''' Only forwards to the base AddNew. The info overload is the one that validates and fills
	''' the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	''' <summary>
	''' Loads every row with no filter and a null parameter list. Unlike the other statements in
	''' this class, the table name here is not bracketed.
	''' </summary>
	Public Function LoadAll() As Boolean

		' No parameters are needed, because the SELECT has no filter.
		Dim paramList As ListDictionary = Nothing


		' The statement is SELECT * FROM followed by QuerySource, for example SELECT * FROM
		' VendaPlanejParametro. The Boolean result comes straight from LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the rows matching one full key. The arguments follow the alphabetical order of
	''' GetPrimaryKeyFields. paramList is filled in the column order used by CreateParameters.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Contrato_vpp As Integer, ByVal DataVen_vpp As DateTime, ByVal Empresa_vpp As Short, ByVal Mes_vpp As DateTime, ByVal Num_vpp As Integer, ByVal Nven_vpp As Integer, ByVal Obra_vpp As String, ByVal Plano_vpp As String, ByVal Prod_vpp As Integer) As Boolean

		' A ListDictionary keyed by parameter object, holding the argument value for each.
		Dim paramList As ListDictionary = new ListDictionary()

		Dim wherePrimaryKey As String = ""

		' Nine entries, one per key column, each paired with the method argument of the same name.
		paramList.Add(_VendaPlanejParametro.Parameters.Num_vpp, Num_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Empresa_vpp, Empresa_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Obra_vpp, Obra_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Mes_vpp, Mes_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Prod_vpp, Prod_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Contrato_vpp, Contrato_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Nven_vpp, Nven_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.Plano_vpp, Plano_vpp)
		paramList.Add(_VendaPlanejParametro.Parameters.DataVen_vpp, DataVen_vpp)
           ' The SQL starts with the parameter declarations built from paramList and ends with an
           ' open "WHERE ". GetWherePrimaryKey supplies the rest below.
           Dim strParameterDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList) & _
   "SELECT * FROM [" & Me.QuerySource & "] WHERE "

		' GetWherePrimaryKey supplies the predicate appended after WHERE. It must name the same
		' nine columns as paramList.
		wherePrimaryKey = GetWherePrimaryKey()

		' The declarations, the SELECT and the predicate are sent as one text command together
		' with paramList. The Boolean result comes from LoadFromSql.
		return MyBase.LoadFromSql(strParameterDeclaration + wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private avn As VendaPlanejParametroColumnNames
	''' <summary>
	''' Returns one shared VendaPlanejParametroColumnNames per entity, so COM callers read the same
	''' instance each time.
	''' </summary>
	Public Function ColumnNamesCOM() As VendaPlanejParametroColumnNames
		If avn Is Nothing Then
			avn = new VendaPlanejParametroColumnNames()
		End If
		Return avn
	End Function

End Class
